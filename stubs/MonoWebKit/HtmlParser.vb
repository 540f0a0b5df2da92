' Stands in for the WebBrowser engine (Mono's libgluezilla/gecko engine, which Debian does not ship,
' so Mono's WebBrowser does nothing): a forgiving HTML tree builder (no script, no CSS) and the
' inner text IE gives. Elements keep their span of the page source, so OuterHtml and InnerHtml
' give back the page's own markup, the way the result-page parsers read it.
Namespace Mono.WebKit

    Friend Module HtmlParser

        Private Function WordSet(ByVal words As String) As HashSet(Of String)
            Return New HashSet(Of String)(words.Split(" "c))
        End Function

        Private ReadOnly VoidTags As HashSet(Of String) = WordSet("area base basefont br col embed frame hr img input isindex keygen link meta param source track wbr")
        Private ReadOnly RawTextTags As HashSet(Of String) = WordSet("script style textarea title xmp")
        Private ReadOnly ClosesParagraph As HashSet(Of String) = WordSet("address article aside blockquote center dir div dl fieldset footer form h1 h2 h3 h4 h5 h6 header hr menu nav ol p pre section table ul li dd dt")
        Private ReadOnly HeadTags As HashSet(Of String) = WordSet("base link meta script style title noscript")
        Private ReadOnly InlineTags As HashSet(Of String) = WordSet("a abbr b big cite code em font i kbd label nobr s samp small span strike strong sub sup tt u var")
        Private ReadOnly AttributePattern As New Regex("\G\s*([^\s=/>""']+|""[^""]*""|'[^']*')(?:\s*=\s*(""[^""]*""|'[^']*'|[^\s>]*))?", RegexOptions.Compiled)

        Public Function IsVoid(ByVal tagName As String) As Boolean
            Return VoidTags.Contains(tagName)
        End Function

        Private Function IsElement(ByVal node As DomNode, ByVal ParamArray names() As String) As Boolean
            Return TypeOf node Is DomElement AndAlso Array.IndexOf(names, CType(node, DomElement).elementName) >= 0
        End Function

        Public Function Parse(ByVal browser As BrowserEngine, ByVal source As String, ByVal url As String) As DomDocument
            Dim document As New DomDocument(browser, url, source)
            Build(document, document, source)
            ' Every page gets an <html> holding a <body>, as a browser gives it.
            Dim html As DomElement = CType(document.childList.Find(Function(node) IsElement(node, "html")), DomElement)
            If html Is Nothing Then
                html = New DomElement(document, "html")
                Adopt(document, html, Function(node) True)
                document.Add(html)
            End If
            Dim body As DomElement = CType(html.childList.Find(Function(node) IsElement(node, "body", "frameset")), DomElement)
            If body Is Nothing Then
                body = New DomElement(document, "body")
                ' No <head> element is ever created here. On a page without one, Adopt moves the
                ' title, meta and other top-level nodes into the new body, whereas a browser
                ' always builds a head and puts those nodes in it.
                Adopt(html, body, Function(node) Not IsElement(node, "head"))
                html.Add(body)
            End If
            document.rootElement = html
            document.bodyElement = body
            Return document
        End Function

        Public Function ParseFragment(ByVal document As DomDocument, ByVal html As String) As List(Of DomNode)
            Dim holder As New DomElement(document, "div")
            Build(document, holder, html)
            Return holder.childList
        End Function

        Private Sub Adopt(ByVal source As DomNode, ByVal target As DomElement, ByVal which As Predicate(Of DomNode))
            For Each node As DomNode In source.childList.FindAll(which)
                source.childList.Remove(node)
                target.Add(node)
            Next
        End Sub

        ' Ends the open elements from index on, at position endAt of the source.
        Private Sub CloseFrom(ByVal openElements As List(Of DomElement), ByVal index As Integer, ByVal endAt As Integer)
            For position As Integer = openElements.Count - 1 To index Step -1
                openElements(position).innerEnd = endAt
                openElements(position).sourceEnd = endAt
                openElements.RemoveAt(position)
            Next
        End Sub

        Private Function Current(ByVal top As DomNode, ByVal openElements As List(Of DomElement)) As DomNode
            Return If(openElements.Count > 0, openElements(openElements.Count - 1), top)
        End Function

        Private Sub AddText(ByVal document As DomDocument, ByVal top As DomNode, ByVal openElements As List(Of DomElement), ByVal text As String)
            If text.Length = 0 OrElse (openElements.Count = 0 AndAlso top Is document AndAlso Trim(text).Length = 0) Then Return
            Current(top, openElements).Add(New DomText(document, WebUtility.HtmlDecode(text)))
        End Sub

        Private Function NameEnd(ByVal source As String, ByVal position As Integer) As Integer
            Do While position < source.Length AndAlso (Char.IsLetterOrDigit(source(position)) OrElse source(position) = ":"c OrElse source(position) = "-"c)
                position += 1
            Loop
            Return position
        End Function

        Private Sub Build(ByVal document As DomDocument, ByVal top As DomNode, ByVal source As String)
            Dim openElements As New List(Of DomElement)
            Dim position As Integer = 0
            Dim length As Integer = source.Length
            Do While position < length
                Dim tagStart As Integer = source.IndexOf("<"c, position)
                If tagStart < 0 Then
                    AddText(document, top, openElements, source.Substring(position))
                    Exit Do
                End If
                AddText(document, top, openElements, source.Substring(position, tagStart - position))
                position = tagStart
                If String.CompareOrdinal(source, position, "<!--", 0, 4) = 0 Then
                    Dim commentEnd As Integer = source.IndexOf("-->", position + 4, StringComparison.Ordinal)
                    position = If(commentEnd < 0, length, commentEnd + 3)
                ElseIf position + 1 < length AndAlso (source(position + 1) = "!"c OrElse source(position + 1) = "?"c) Then
                    Dim declarationEnd As Integer = source.IndexOf(">"c, position)
                    position = If(declarationEnd < 0, length, declarationEnd + 1)
                ElseIf position + 2 < length AndAlso source(position + 1) = "/"c AndAlso Char.IsLetter(source(position + 2)) Then
                    ' An end tag closes its element and any left open inside it.
                    Dim nameStop As Integer = NameEnd(source, position + 2)
                    Dim tagName As String = LCase(source.Substring(position + 2, nameStop - position - 2))
                    Dim closeAt As Integer = source.IndexOf(">"c, nameStop)
                    Dim tagEnd As Integer = If(closeAt < 0, length, closeAt + 1)
                    Dim index As Integer = openElements.FindLastIndex(Function(element) element.elementName = tagName)
                    ' An end tag with no open element of its name is dropped whole. An HTML
                    ' browser instead turns a stray </p> into an empty paragraph and a stray </br>
                    ' into a line break.
                    If index >= 0 Then
                        Dim element As DomElement = openElements(index)
                        CloseFrom(openElements, index, position)
                        element.sourceEnd = tagEnd
                    End If
                    position = tagEnd
                ElseIf position + 1 < length AndAlso Char.IsLetter(source(position + 1)) Then
                    position = StartTag(document, top, openElements, source, position)
                Else
                    AddText(document, top, openElements, "<")
                    position += 1
                End If
            Loop
            CloseFrom(openElements, 0, length)
        End Sub

        ' Reads the start tag at tagStart with its attributes (and the raw text of script, style,
        ' title …) and gives the position after it.
        Private Function StartTag(ByVal document As DomDocument, ByVal top As DomNode, ByVal openElements As List(Of DomElement), ByVal source As String, ByVal tagStart As Integer) As Integer
            Dim length As Integer = source.Length
            Dim position As Integer = NameEnd(source, tagStart + 1)
            Dim tagName As String = LCase(source.Substring(tagStart + 1, position - tagStart - 1))
            Dim element As New DomElement(document, tagName)
            element.sourceText = source
            element.sourceStart = tagStart
            Dim found As Match = AttributePattern.Match(source, position)
            Do While found.Success AndAlso found.Length > 0
                Dim attributeName As String = LCase(found.Groups(1).Value.Trim(""""c, "'"c))
                Dim attributeValue As String = If(found.Groups(2).Success, found.Groups(2).Value, "")
                If attributeValue.Length >= 2 AndAlso (attributeValue(0) = """"c OrElse attributeValue(0) = "'"c) AndAlso attributeValue(attributeValue.Length - 1) = attributeValue(0) Then
                    attributeValue = attributeValue.Substring(1, attributeValue.Length - 2)
                End If
                If Not element.attributeList.Exists(attributeName) Then element.attributeList.Add(New DomAttribute(document, attributeName, WebUtility.HtmlDecode(attributeValue)))
                position = found.Index + found.Length
                found = AttributePattern.Match(source, position)
            Loop
            Dim closeAt As Integer = source.IndexOf(">"c, position)
            Dim tagEnd As Integer = If(closeAt < 0, length, closeAt + 1)
            ' Here a "/>" ending closes any element, even a non-void one such as <div/>. An HTML
            ' browser ignores that slash on non-void elements and leaves the element open.
            Dim selfClosing As Boolean = closeAt > 0 AndAlso source(closeAt - 1) = "/"c
            CloseImplied(openElements, tagName, tagStart)
            Current(top, openElements).Add(element)
            element.innerStart = tagEnd
            If VoidTags.Contains(tagName) OrElse selfClosing Then
                element.innerEnd = tagEnd
                element.sourceEnd = tagEnd
            ElseIf RawTextTags.Contains(tagName) Then
                ' The raw text ends at the first "</" followed by the tag name in any case, even
                ' when more name characters follow, as in "</scripts". A browser ends it only
                ' where that name is followed by white space, "/" or ">".
                Dim rawEnd As Integer = source.IndexOf("</" & tagName, tagEnd, StringComparison.OrdinalIgnoreCase)
                If rawEnd < 0 Then rawEnd = length
                Dim raw As String = source.Substring(tagEnd, rawEnd - tagEnd)
                element.Add(New DomText(document, If(tagName = "script" OrElse tagName = "style", raw, WebUtility.HtmlDecode(raw))))
                element.innerEnd = rawEnd
                Dim endClose As Integer = If(rawEnd < length, source.IndexOf(">"c, rawEnd), -1)
                element.sourceEnd = If(endClose < 0, length, endClose + 1)
                tagEnd = element.sourceEnd
            Else
                openElements.Add(element)
            End If
            Return tagEnd
        End Function

        ' The index of the innermost open element named in targets, unless one named in stops comes first.
        Private Function FindOpen(ByVal openElements As List(Of DomElement), ByVal targets As String, ByVal stops As String) As Integer
            For index As Integer = openElements.Count - 1 To 0 Step -1
                Dim name As String = " " & openElements(index).elementName & " "
                If InStr(" " & targets & " ", name) > 0 Then Return index
                If InStr(" " & stops & " ", name) > 0 Then Return -1
            Next
            Return -1
        End Function

        ' The few implied end tags that matter for result pages (p, li, td/tr, option, nested a, head).
        Private Sub CloseImplied(ByVal openElements As List(Of DomElement), ByVal tagName As String, ByVal endAt As Integer)
            If ClosesParagraph.Contains(tagName) Then
                For index As Integer = openElements.Count - 1 To 0 Step -1
                    If openElements(index).elementName = "p" Then
                        CloseFrom(openElements, index, endAt)
                        Exit For
                    End If
                    If Not InlineTags.Contains(openElements(index).elementName) Then Exit For
                Next
            End If
            Dim closing As Integer
            Select Case tagName
                Case "li" : closing = FindOpen(openElements, "li", "ul ol menu dir table")
                Case "dt", "dd" : closing = FindOpen(openElements, "dt dd", "dl table")
                Case "tr" : closing = FindOpen(openElements, "tr", "table")
                Case "td", "th" : closing = FindOpen(openElements, "td th", "tr table")
                Case "thead", "tbody", "tfoot" : closing = FindOpen(openElements, "thead tbody tfoot", "table")
                Case "option" : closing = FindOpen(openElements, "option", "select")
                Case "a" : closing = FindOpen(openElements, "a", "td th table div")
                Case Else : closing = If(HeadTags.Contains(tagName), -1, FindOpen(openElements, "head", ""))
            End Select
            If closing >= 0 Then CloseFrom(openElements, closing, endAt)
        End Sub

    End Module

    ' The inner text as IE gives it: white space collapsed, CRLF at <br> and between blocks, a blank
    ' line around a paragraph, none at the start or the end.
    Friend Module InnerTextRenderer

        Private ReadOnly SkippedTags As New HashSet(Of String)("script style head title noscript template".Split(" "c))
        Private ReadOnly BlockTags As New HashSet(Of String)(("address article aside blockquote body caption center dd dir div dl dt fieldset figure footer form " &
            "h1 h2 h3 h4 h5 h6 header hr html li menu nav ol p pre section table tr ul").Split(" "c))

        Public Function Render(ByVal element As DomElement) As String
            Dim text As New StringBuilder()
            Walk(element, text, False, 0)
            Return Regex.Replace(text.ToString(), "[ \t]*\r\n[ \t]*", vbCrLf).Trim()
        End Function

        Private Function LastChar(ByVal text As StringBuilder) As Char
            Return If(text.Length = 0, ControlChars.Lf, text(text.Length - 1))
        End Function

        ' Writes the line breaks the blocks before asked for (only once some text stands before them).
        Private Sub WriteBreaks(ByVal text As StringBuilder, ByRef pendingBreaks As Integer)
            Do While text.Length > 0 AndAlso text(text.Length - 1) = " "c
                text.Length -= 1
            Loop
            If text.Length > 0 Then text.Append(Replace(Space(pendingBreaks), " ", vbCrLf))
            pendingBreaks = 0
        End Sub

        Private Sub Walk(ByVal node As DomNode, ByVal text As StringBuilder, ByVal preformatted As Boolean, ByRef pendingBreaks As Integer)
            For Each child As DomNode In node.childList
                Dim element As DomElement = TryCast(child, DomElement)
                If element Is Nothing Then
                    Dim words As String = If(child.Value, "")
                    If Not preformatted Then
                        ' &nbsp; is kept through the collapsing of white space.
                        words = Regex.Replace(words.Replace(ChrW(160), ChrW(1)), "\s+", " ")
                        If words = " " AndAlso pendingBreaks > 0 Then Continue For
                        If pendingBreaks > 0 Then WriteBreaks(text, pendingBreaks)
                        If words.StartsWith(" ") AndAlso (LastChar(text) = " "c OrElse LastChar(text) = ControlChars.Lf) Then words = words.Substring(1)
                        words = words.Replace(ChrW(1), " "c)
                    ElseIf pendingBreaks > 0 AndAlso words.Length > 0 Then
                        WriteBreaks(text, pendingBreaks)
                    End If
                    text.Append(words)
                ElseIf SkippedTags.Contains(element.elementName) Then
                    Continue For
                ElseIf element.elementName = "br" Then
                    WriteBreaks(text, pendingBreaks)
                    text.Append(vbCrLf)
                Else
                    Dim breaks As Integer = If(element.elementName = "p", 2, If(BlockTags.Contains(element.elementName), 1, 0))
                    pendingBreaks = Math.Max(pendingBreaks, breaks)
                    Walk(element, text, preformatted OrElse element.elementName = "pre", pendingBreaks)
                    pendingBreaks = Math.Max(pendingBreaks, breaks)
                    If (element.elementName = "td" OrElse element.elementName = "th") AndAlso LastChar(text) <> " "c AndAlso LastChar(text) <> ControlChars.Lf Then text.Append(" "c)
                End If
            Next
        End Sub

    End Module

End Namespace
