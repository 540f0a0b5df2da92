' Stands in for the WebBrowser engine (Mono's libgluezilla/gecko engine, which Debian does not ship,
' so Mono's WebBrowser does nothing): the page model behind HtmlDocument, HtmlElement and
' HtmlElementCollection, with only what System.Windows.Forms calls on Mono.WebBrowser.DOM.
Namespace Mono.WebKit

    Friend Class DomNodeList
        Inherits ArrayList
        Implements INodeList

        Private Property NodeItem(ByVal index As Integer) As INode Implements INodeList.Item
            Get
                Return CType(MyBase.Item(index), INode)
            End Get
            Set(ByVal value As INode)
                MyBase.Item(index) = value
            End Set
        End Property

        Private Function ListHashCode() As Integer Implements INodeList.GetHashCode
            Return GetHashCode()
        End Function
    End Class

    Friend Class DomElementCollection
        Inherits DomNodeList
        Implements IElementCollection

        Private Property ElementItem(ByVal index As Integer) As IElement Implements IElementCollection.Item
            Get
                Return CType(MyBase.Item(index), IElement)
            End Get
            Set(ByVal value As IElement)
                MyBase.Item(index) = value
            End Set
        End Property

        Private Function CollectionHashCode() As Integer Implements IElementCollection.GetHashCode
            Return GetHashCode()
        End Function
    End Class

    Friend Class DomAttributeCollection
        Inherits DomNodeList
        Implements IAttributeCollection

        Public ReadOnly Property Named(ByVal attributeName As String) As IAttribute Implements IAttributeCollection.Item
            Get
                For Each attribute As DomAttribute In Me
                    If String.Equals(attribute.Name, attributeName, StringComparison.OrdinalIgnoreCase) Then Return attribute
                Next
                Return Nothing
            End Get
        End Property

        Public Function Exists(ByVal attributeName As String) As Boolean Implements IAttributeCollection.Exists
            Return Named(attributeName) IsNot Nothing
        End Function

        Private Function CollectionHashCode() As Integer Implements IAttributeCollection.GetHashCode
            Return GetHashCode()
        End Function
    End Class

    Friend Class DomNode
        Implements INode

        Friend ownerDocument As DomDocument
        Friend parentNode As DomNode
        Friend ReadOnly childList As New List(Of DomNode)
        Private ReadOnly eventHandlers As New Dictionary(Of String, List(Of [Delegate]))

        Public Overridable ReadOnly Property [Type] As NodeType Implements INode.Type
            Get
                Return NodeType.Text
            End Get
        End Property

        Public Overridable ReadOnly Property LocalName As String Implements INode.LocalName
            Get
                Return "#text"
            End Get
        End Property

        Public Property Value As String Implements INode.Value

        Public Overridable ReadOnly Property Attributes As IAttributeCollection Implements INode.Attributes
            Get
                Return New DomAttributeCollection()
            End Get
        End Property

        Public ReadOnly Property Owner As IDocument Implements INode.Owner
            Get
                Return ownerDocument
            End Get
        End Property

        Public ReadOnly Property AccessibleObject As IntPtr Implements INode.AccessibleObject
            Get
                Return IntPtr.Zero
            End Get
        End Property

        ' System.Windows.Forms casts Parent, FirstChild and Next to IElement, so these only
        ' ever give elements (the parent of <html> is Nothing, not the document).
        Public ReadOnly Property Parent As INode Implements INode.Parent
            Get
                Return TryCast(parentNode, DomElement)
            End Get
        End Property

        Public ReadOnly Property ChildNodes As INodeList Implements INode.ChildNodes
            Get
                Dim nodes As New DomNodeList()
                ' Each read copies childList into a new list, text nodes included, so later
                ' changes to the tree do not show in it; in the DOM, childNodes is live.
                nodes.AddRange(childList)
                Return nodes
            End Get
        End Property

        Public ReadOnly Property FirstChild As INode Implements INode.FirstChild
            Get
                Return childList.Find(Function(child) TypeOf child Is DomElement)
            End Get
        End Property

        Public ReadOnly Property LastChild As INode Implements INode.LastChild
            Get
                ' LastChild and Previous skip text nodes, as FirstChild and Next do; in the DOM,
                ' lastChild and previousSibling may be text nodes.
                Return childList.FindLast(Function(child) TypeOf child Is DomElement)
            End Get
        End Property

        Public ReadOnly Property [Next] As INode Implements INode.Next
            Get
                Return Sibling(1)
            End Get
        End Property

        Public ReadOnly Property Previous As INode Implements INode.Previous
            Get
                Return Sibling(-1)
            End Get
        End Property

        Private Function Sibling(ByVal direction As Integer) As INode
            If parentNode Is Nothing Then Return Nothing
            Dim siblings As List(Of DomNode) = parentNode.childList
            Dim index As Integer = siblings.IndexOf(Me) + direction
            Do While index >= 0 AndAlso index < siblings.Count
                If TypeOf siblings(index) Is DomElement Then Return siblings(index)
                index += direction
            Loop
            Return Nothing
        End Function

        Friend Sub Add(ByVal child As DomNode)
            child.parentNode = Me
            childList.Add(child)
        End Sub

        Public Function AppendChild(ByVal child As INode) As INode Implements INode.AppendChild
            ' The child is not taken out of a former parent's list first, so a node already in the
            ' tree ends up listed under both parents; in the DOM, appendChild moves it.
            Add(CType(child, DomNode))
            MarkChanged()
            Return child
        End Function

        Public Function RemoveChild(ByVal child As INode) As INode Implements INode.RemoveChild
            ' A node that is not a child is ignored here, and the removed child keeps its
            ' parentNode; the DOM throws NotFoundError for the first and detaches the second.
            childList.Remove(CType(child, DomNode))
            MarkChanged()
            Return child
        End Function

        Public Function InsertBefore(ByVal newChild As INode, ByVal refChild As INode) As INode Implements INode.InsertBefore
            Dim index As Integer = childList.IndexOf(CType(refChild, DomNode))
            CType(newChild, DomNode).parentNode = Me
            ' Any refChild that is not found appends at the end, not only Nothing; the DOM appends
            ' only for a null refChild and otherwise throws NotFoundError.
            childList.Insert(If(index < 0, childList.Count, index), CType(newChild, DomNode))
            MarkChanged()
            Return newChild
        End Function

        Public Function ReplaceChild(ByVal newChild As INode, ByVal oldChild As INode) As INode Implements INode.ReplaceChild
            InsertBefore(newChild, oldChild)
            Return RemoveChild(oldChild)
        End Function

        ' After a change, the elements above can no longer give their markup from the page source.
        Friend Sub MarkChanged()
            Dim node As DomNode = Me
            Do While node IsNot Nothing
                If TypeOf node Is DomElement Then CType(node, DomElement).sourceText = Nothing
                node = node.parentNode
            Loop
        End Sub

        ' Handlers attached by name ("onclick" and "click" are one event) run when the event is fired.
        Private Shared Function EventKey(ByVal eventName As String) As String
            eventName = LCase(eventName)
            Return If(eventName.StartsWith("on"), Mid(eventName, 3), eventName)
        End Function

        Public Sub FireEvent(ByVal eventName As String) Implements INode.FireEvent
            Dim handlers As List(Of [Delegate]) = Nothing
            If Not eventHandlers.TryGetValue(EventKey(eventName), handlers) Then Return
            ' Only handlers attached to this node run, each given EventArgs.Empty; nothing bubbles
            ' up to the parents as a DOM event does.
            For Each handler As [Delegate] In handlers.ToArray()
                handler.DynamicInvoke(Me, EventArgs.Empty)
            Next
        End Sub

        Public Sub AttachEventHandler(ByVal eventName As String, ByVal handler As [Delegate]) Implements INode.AttachEventHandler
            Dim key As String = EventKey(eventName)
            If Not eventHandlers.ContainsKey(key) Then eventHandlers(key) = New List(Of [Delegate])
            eventHandlers(key).Add(handler)
        End Sub

        Public Sub DetachEventHandler(ByVal eventName As String, ByVal handler As [Delegate]) Implements INode.DetachEventHandler
            Dim handlers As List(Of [Delegate]) = Nothing
            If eventHandlers.TryGetValue(EventKey(eventName), handlers) Then handlers.Remove(handler)
        End Sub

        Private Sub AttachEventHandlerOf(ByVal eventName As String, ByVal handler As EventHandler) Implements INode.AttachEventHandler
            AttachEventHandler(eventName, CType(handler, [Delegate]))
        End Sub

        Private Sub DetachEventHandlerOf(ByVal eventName As String, ByVal handler As EventHandler) Implements INode.DetachEventHandler
            DetachEventHandler(eventName, CType(handler, [Delegate]))
        End Sub

        Private Function NodeHashCode() As Integer Implements INode.GetHashCode
            Return GetHashCode()
        End Function

        Private Function NodeEquals(ByVal other As Object) As Boolean Implements INode.Equals
            Return Equals(other)
        End Function

        ''' <summary>
        ''' Nothing in this stub raises these events, so their handlers never run; a browser raises
        ''' them on mouse, key and focus input.
        ''' </summary>
        Public Event Click As NodeEventHandler Implements INode.Click
        Public Event DoubleClick As NodeEventHandler Implements INode.DoubleClick
        Public Event KeyDown As NodeEventHandler Implements INode.KeyDown
        Public Event KeyPress As NodeEventHandler Implements INode.KeyPress
        Public Event KeyUp As NodeEventHandler Implements INode.KeyUp
        Public Event MouseDown As NodeEventHandler Implements INode.MouseDown
        Public Event MouseEnter As NodeEventHandler Implements INode.MouseEnter
        Public Event MouseLeave As NodeEventHandler Implements INode.MouseLeave
        Public Event MouseMove As NodeEventHandler Implements INode.MouseMove
        Public Event MouseOver As NodeEventHandler Implements INode.MouseOver
        Public Event MouseUp As NodeEventHandler Implements INode.MouseUp
        Public Event OnFocus As NodeEventHandler Implements INode.OnFocus
        Public Event OnBlur As NodeEventHandler Implements INode.OnBlur

        Friend Iterator Function Descendants() As IEnumerable(Of DomElement)
            For Each child As DomNode In childList
                Dim element As DomElement = TryCast(child, DomElement)
                If element Is Nothing Then Continue For
                Yield element
                For Each descendant As DomElement In element.Descendants()
                    Yield descendant
                Next
            Next
        End Function

        Friend Function Collect(ByVal wanted As Func(Of DomElement, Boolean)) As DomElementCollection
            Dim elements As New DomElementCollection()
            For Each element As DomElement In Descendants()
                If wanted(element) Then elements.Add(element)
            Next
            Return elements
        End Function

        Friend Function ByTag(ByVal tagName As String) As DomElementCollection
            tagName = LCase(tagName)
            ' Collect builds a snapshot; a DOM getElementsByTagName collection is live and follows
            ' later changes to the tree.
            Return Collect(Function(element) tagName = "*" OrElse element.elementName = tagName)
        End Function
    End Class

    Friend Class DomText
        Inherits DomNode

        Public Sub New(ByVal document As DomDocument, ByVal text As String)
            ownerDocument = document
            Value = text
        End Sub
    End Class

    Friend Class DomAttribute
        Inherits DomNode
        Implements IAttribute

        Private ReadOnly attributeName As String

        Public Sub New(ByVal document As DomDocument, ByVal name As String, ByVal value As String)
            ownerDocument = document
            attributeName = name
            Me.Value = value
        End Sub

        Public ReadOnly Property Name As String Implements IAttribute.Name
            Get
                Return attributeName
            End Get
        End Property

        Public Overrides ReadOnly Property [Type] As NodeType
            Get
                Return NodeType.Attribute
            End Get
        End Property

        Public Overrides ReadOnly Property LocalName As String
            Get
                Return attributeName
            End Get
        End Property

        Private Function AttributeHashCode() As Integer Implements IAttribute.GetHashCode
            Return GetHashCode()
        End Function
    End Class

    Friend Class DomElement
        Inherits DomNode
        Implements IElement

        Friend elementName As String               ' lower case
        Friend ReadOnly attributeList As New DomAttributeCollection()
        Friend sourceText As String                ' the page source; Nothing once changed: then serialised
        Friend sourceStart, innerStart, innerEnd, sourceEnd As Integer

        Public Sub New(ByVal document As DomDocument, ByVal tagName As String)
            ownerDocument = document
            elementName = LCase(tagName)
        End Sub

        Public Overrides ReadOnly Property [Type] As NodeType
            Get
                Return NodeType.Element
            End Get
        End Property

        Public Overrides ReadOnly Property LocalName As String
            Get
                Return elementName
            End Get
        End Property

        Public Overrides ReadOnly Property Attributes As IAttributeCollection
            Get
                Return attributeList
            End Get
        End Property

        Public ReadOnly Property TagName As String Implements IElement.TagName
            Get
                Return UCase(elementName)                 ' as IE gives it
            End Get
        End Property

        Public Function HasAttribute(ByVal name As String) As Boolean Implements IElement.HasAttribute
            Return attributeList.Named(ClassName(name)) IsNot Nothing
        End Function

        ' IE gives "" for a missing attribute, and HtmlElement's Id and Name count on a string.
        Public Function GetAttribute(ByVal name As String) As String Implements IElement.GetAttribute
            Dim attribute As IAttribute = attributeList.Named(ClassName(name))
            Return If(attribute Is Nothing, "", attribute.Value)
        End Function

        Public Sub SetAttribute(ByVal name As String, ByVal value As String) Implements IElement.SetAttribute
            Dim attribute As IAttribute = attributeList.Named(ClassName(name))
            If attribute Is Nothing Then attributeList.Add(New DomAttribute(ownerDocument, ClassName(name), value)) Else attribute.Value = value
            MarkChanged()
        End Sub

        Private Shared Function ClassName(ByVal name As String) As String
            Return If(String.Equals(name, "className", StringComparison.OrdinalIgnoreCase), "class", name)
        End Function

        Public Overloads Function AppendChild(ByVal child As IElement) As IElement Implements IElement.AppendChild
            Return CType(MyBase.AppendChild(child), IElement)
        End Function

        Public Function GetElementsByTagName(ByVal tagName As String) As IElementCollection Implements IElement.GetElementsByTagName
            Return ByTag(tagName)
        End Function

        Public ReadOnly Property All As IElementCollection Implements IElement.All
            Get
                Return Collect(Function(element) True)
            End Get
        End Property

        Public ReadOnly Property Children As IElementCollection Implements IElement.Children
            Get
                Dim elements As New DomElementCollection()
                For Each child As DomNode In childList
                    If TypeOf child Is DomElement Then elements.Add(child)
                Next
                Return elements
            End Get
        End Property

        Public Property InnerHTML As String Implements IElement.InnerHTML
            Get
                If sourceText IsNot Nothing Then Return sourceText.Substring(innerStart, innerEnd - innerStart)
                Dim markup As New StringBuilder()
                For Each child As DomNode In childList
                    Serialize(child, markup)
                Next
                Return markup.ToString()
            End Get
            Set(ByVal value As String)
                ReplaceChildren(HtmlParser.ParseFragment(ownerDocument, value))
            End Set
        End Property

        ' The page's own markup of the element, as the server sent it (the whole page for <html>).
        Public Property OuterHTML As String Implements IElement.OuterHTML
            Get
                If Me Is ownerDocument.rootElement AndAlso ownerDocument.documentSource IsNot Nothing Then Return ownerDocument.documentSource
                If sourceText IsNot Nothing Then Return sourceText.Substring(sourceStart, sourceEnd - sourceStart)
                Dim markup As New StringBuilder()
                Serialize(Me, markup)
                Return markup.ToString()
            End Get
            Set(ByVal value As String)
                ' WebBrowser.DocumentText = … sets the OuterHTML of <html>: a new page.
                If Me Is ownerDocument.rootElement Then
                    ownerDocument.browser.LoadHtml(value, "about:blank")
                Else
                    ReplaceSelf(HtmlParser.ParseFragment(ownerDocument, value))
                End If
            End Set
        End Property

        Public Property InnerText As String Implements IElement.InnerText
            Get
                Return InnerTextRenderer.Render(Me)
            End Get
            Set(ByVal value As String)
                ReplaceChildren(New List(Of DomNode) From {New DomText(ownerDocument, value)})
            End Set
        End Property

        Public Property OuterText As String Implements IElement.OuterText
            Get
                Return InnerText
            End Get
            Set(ByVal value As String)
                ReplaceSelf(New List(Of DomNode) From {New DomText(ownerDocument, value)})
            End Set
        End Property

        Private Sub ReplaceChildren(ByVal nodes As List(Of DomNode))
            childList.Clear()
            For Each node As DomNode In nodes
                Add(node)
            Next
            MarkChanged()
        End Sub

        Private Sub ReplaceSelf(ByVal nodes As List(Of DomNode))
            If parentNode Is Nothing Then Throw New NotSupportedException("The element is not in a document.")
            Dim index As Integer = parentNode.childList.IndexOf(Me)
            parentNode.childList.RemoveAt(index)
            For Each node As DomNode In nodes
                node.parentNode = parentNode
                parentNode.childList.Insert(index, node)
                index += 1
            Next
            parentNode.MarkChanged()
        End Sub

        Private Shared Sub Serialize(ByVal node As DomNode, ByVal markup As StringBuilder)
            Dim element As DomElement = TryCast(node, DomElement)
            If element Is Nothing Then
                markup.Append(WebUtility.HtmlEncode(node.Value))
            ElseIf element.sourceText IsNot Nothing Then
                markup.Append(element.OuterHTML)
            Else
                markup.Append("<").Append(element.TagName)
                For Each attribute As DomAttribute In element.attributeList
                    markup.Append(" ").Append(attribute.Name).Append("=""").Append(WebUtility.HtmlEncode(attribute.Value)).Append("""")
                Next
                markup.Append(">")
                If HtmlParser.IsVoid(element.elementName) Then Return
                For Each child As DomNode In element.childList
                    Serialize(child, markup)
                Next
                markup.Append("</").Append(element.TagName).Append(">")
            End If
        End Sub

        Public Property Style As String Implements IElement.Style
            Get
                Return GetAttribute("style")
            End Get
            Set(ByVal value As String)
                SetAttribute("style", value)
            End Set
        End Property

        Public Property Disabled As Boolean Implements IElement.Disabled
            Get
                Return HasAttribute("disabled")
            End Get
            Set(ByVal value As Boolean)
                If value Then SetAttribute("disabled", "disabled") Else attributeList.Remove(attributeList.Named("disabled"))
            End Set
        End Property

        Public Property TabIndex As Integer Implements IElement.TabIndex
            Get
                Return CInt(Val(GetAttribute("tabindex")))
            End Get
            Set(ByVal value As Integer)
                SetAttribute("tabindex", CStr(value))
            End Set
        End Property

        ' Nothing is laid out: sizes are nought, the scroll position is only remembered.
        Public ReadOnly Property ClientWidth As Integer Implements IElement.ClientWidth
        Public ReadOnly Property ClientHeight As Integer Implements IElement.ClientHeight
        Public ReadOnly Property ScrollHeight As Integer Implements IElement.ScrollHeight
        Public ReadOnly Property ScrollWidth As Integer Implements IElement.ScrollWidth
        Public Property ScrollLeft As Integer Implements IElement.ScrollLeft
        Public Property ScrollTop As Integer Implements IElement.ScrollTop
        Public ReadOnly Property OffsetHeight As Integer Implements IElement.OffsetHeight
        Public ReadOnly Property OffsetWidth As Integer Implements IElement.OffsetWidth
        Public ReadOnly Property OffsetLeft As Integer Implements IElement.OffsetLeft
        Public ReadOnly Property OffsetTop As Integer Implements IElement.OffsetTop
        Public ReadOnly Property OffsetParent As IElement Implements IElement.OffsetParent
        Public ReadOnly Property ContentStream As Stream Implements IElement.ContentStream

        ' The focused element is the document's active element; a blur hands it back to the body.
        Public Sub Focus() Implements IElement.Focus
            ownerDocument.activeElement = Me
        End Sub

        Public Sub Blur() Implements IElement.Blur
            If ownerDocument.activeElement Is Me Then ownerDocument.activeElement = Nothing
        End Sub

        ''' <summary>
        ''' Does nothing here; a browser scrolls the element into view.
        ''' </summary>
        Public Sub ScrollIntoView(ByVal alignWithTop As Boolean) Implements IElement.ScrollIntoView
        End Sub

        Private Function ElementHashCode() As Integer Implements IElement.GetHashCode
            Return GetHashCode()
        End Function
    End Class

    Friend Class DomDocument
        Inherits DomNode
        Implements IDocument

        Friend ReadOnly browser As BrowserEngine
        Friend ReadOnly documentUrl, documentSource As String
        Friend rootElement, bodyElement, activeElement As DomElement
        Private titleText As String

        Public Sub New(ByVal owner As BrowserEngine, ByVal url As String, ByVal source As String)
            browser = owner
            documentUrl = url
            documentSource = source
            ownerDocument = Me
        End Sub

        Public Overrides ReadOnly Property [Type] As NodeType
            Get
                Return NodeType.Document
            End Get
        End Property

        Public Overrides ReadOnly Property LocalName As String
            Get
                Return "#document"
            End Get
        End Property

        Public ReadOnly Property Url As String Implements IDocument.Url
            Get
                Return documentUrl
            End Get
        End Property

        Public ReadOnly Property DocumentElement As IElement Implements IDocument.DocumentElement
            Get
                Return rootElement
            End Get
        End Property

        Public ReadOnly Property Body As IElement Implements IDocument.Body
            Get
                Return bodyElement
            End Get
        End Property

        Public ReadOnly Property Active As IElement Implements IDocument.Active
            Get
                Return If(activeElement, bodyElement)
            End Get
        End Property

        Public ReadOnly Property Window As IWindow Implements IDocument.Window
            Get
                Return browser.Window
            End Get
        End Property

        Public Property Title As String Implements IDocument.Title
            Get
                If titleText IsNot Nothing Then Return titleText
                Dim titles As DomElementCollection = ByTag("title")
                Return If(titles.Count > 0, CType(titles(0), DomElement).InnerText, "")
            End Get
            Set(ByVal value As String)
                ' Only the text given back by Title changes, not the title element; in the DOM,
                ' setting document.title rewrites that element's text.
                titleText = value
            End Set
        End Property

        Private Function HttpUri() As Uri
            Dim address As Uri = Nothing
            If Uri.TryCreate(documentUrl, UriKind.Absolute, address) AndAlso address.Scheme.StartsWith("http") Then Return address
            Return Nothing
        End Function

        Public ReadOnly Property Domain As String Implements IDocument.Domain
            Get
                Dim address As Uri = HttpUri()
                Return If(address Is Nothing, "", address.Host)
            End Get
        End Property

        Public Property Cookie As String Implements IDocument.Cookie
            Get
                Dim address As Uri = HttpUri()
                Return If(address Is Nothing, "", BrowserEngine.Cookies.GetCookieHeader(address))
            End Get
            Set(ByVal value As String)
                Dim address As Uri = HttpUri()
                If address IsNot Nothing Then BrowserEngine.Cookies.SetCookies(address, value)
            End Set
        End Property

        Public Property Charset As String = "utf-8" Implements IDocument.Charset

        ' IE's document.links: the <a> and <area> elements that have an href.
        Public ReadOnly Property Links As IElementCollection Implements IDocument.Links
            Get
                Return Collect(Function(element) (element.elementName = "a" OrElse element.elementName = "area") AndAlso element.HasAttribute("href"))
            End Get
        End Property

        Public ReadOnly Property Anchors As IElementCollection Implements IDocument.Anchors
            Get
                Return Collect(Function(element) element.elementName = "a" AndAlso element.HasAttribute("name"))
            End Get
        End Property

        Public ReadOnly Property Forms As IElementCollection Implements IDocument.Forms
            Get
                Return ByTag("form")
            End Get
        End Property

        Public ReadOnly Property Images As IElementCollection Implements IDocument.Images
            Get
                Return ByTag("img")
            End Get
        End Property

        Public ReadOnly Property Applets As IElementCollection Implements IDocument.Applets
            Get
                Return ByTag("applet")
            End Get
        End Property

        Public Function GetElementsByTagName(ByVal tagName As String) As IElementCollection Implements IDocument.GetElementsByTagName
            Return ByTag(tagName)
        End Function

        Public Function GetElementById(ByVal id As String) As IElement Implements IDocument.GetElementById
            For Each element As DomElement In Descendants()
                If element.GetAttribute("id") = id Then Return element
            Next
            Return Nothing
        End Function

        ' Nothing is laid out, so no element lies under a point.
        Public Function GetElement(ByVal x As Integer, ByVal y As Integer) As IElement Implements IDocument.GetElement
            Return Nothing
        End Function

        Public Function CreateElement(ByVal tagName As String) As IElement Implements IDocument.CreateElement
            Return New DomElement(Me, tagName)
        End Function

        Public Function CreateAttribute(ByVal name As String) As IAttribute Implements IDocument.CreateAttribute
            Return New DomAttribute(Me, name, "")
        End Function

        Public Sub Write(ByVal text As String) Implements IDocument.Write
            browser.LoadHtml(text, documentUrl)
        End Sub

        ' There is no script engine.
        Public Function InvokeScript(ByVal script As String) As String Implements IDocument.InvokeScript
            Return Nothing
        End Function

        ' HtmlDocument reads the colours as strings that must not be Nothing.
        Public Property ActiveLinkColor As String = "" Implements IDocument.ActiveLinkColor
        Public Property Background As String = "" Implements IDocument.Background
        Public Property BackColor As String = "" Implements IDocument.BackColor
        Public Property ForeColor As String = "" Implements IDocument.ForeColor
        Public Property LinkColor As String = "" Implements IDocument.LinkColor
        Public Property VisitedLinkColor As String = "" Implements IDocument.VisitedLinkColor
        ''' <summary>
        ''' These three are never set, so they give Nothing even for a page that has a doctype or
        ''' style sheets.
        ''' </summary>
        Public ReadOnly Property DocType As IDocumentType Implements IDocument.DocType
        Public ReadOnly Property Implementation As IDOMImplementation Implements IDocument.Implementation
        Public ReadOnly Property Stylesheets As IStylesheetList Implements IDocument.Stylesheets

        Private Function DocumentHashCode() As Integer Implements IDocument.GetHashCode
            Return GetHashCode()
        End Function

        ''' <summary>
        ''' Nothing in this stub raises LoadStopped.
        ''' </summary>
        Public Event LoadStopped As EventHandler Implements IDocument.LoadStopped
    End Class

End Namespace
