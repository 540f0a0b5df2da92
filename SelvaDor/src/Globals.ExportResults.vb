' Exports search results as an XML file, as plain text to a file, or to print, and also holds
' drawing helpers, single-instance activation and error logging. XML export builds the whole
' document in memory, then copies it to the file. Text export and printing share
' CreateResultsText. That function draws rows either from data views filled elsewhere (all
' providers, or one provider) or from a Collection of Result objects, and formats each row with
' ResultEntryText. Nearly every routine catches its own exceptions and passes them to LogError,
' which appends them to ErrorLog.txt under sAppPath.
Option Explicit On

Imports System.Xml
Imports System.Text
Imports System.IO

Partial Public Module Globals
    ''' <summary>
    ''' File name that OpenLogFile joins to sAppPath by plain concatenation, with no separator
    ''' added.
    ''' </summary>
    Public Const ErrorFile As String = "ErrorLog.txt"

#Region "Export Results"
    Public Sub ExportResultsXML(ByVal Results As Collection, ByVal File As String, ByVal Provider As String, ByVal Search As String, ByVal Target As String, ByVal Header As Boolean)
    Try
        ' The writer and the reader share this one stream, so the reader can return the finished
        ' XML once the writer has flushed and the stream is rewound.
        Dim stm As MemoryStream = New MemoryStream
        Dim xmlWriter As XmlTextWriter = New XmlTextWriter(stm, Encoding.UTF8)
        Dim sr As StreamReader = New StreamReader(stm)

        ' < Begin: Write Xml Declaration, root element, and child of root element
        xmlWriter.Formatting = Formatting.Indented
        xmlWriter.Indentation = 4
        ' Passing True adds standalone="yes" to the XML declaration.
        xmlWriter.WriteStartDocument(True)
        xmlWriter.WriteStartElement("Results")

        ' < Edit: Write optional header data
        If Header Then
            WriteResultsXMLHeader(xmlWriter, Provider, Search, Target)
        End If

        ' < Table:  Write results rows
        Dim Result As SelvaDor.Result
        ' Each item is read as a SelvaDor.Result and becomes one Result element under the Results
        ' root.
        For Each Result In Results
            AddResultNode(xmlWriter, Result)
        Next

        ' < End: Write root element and clean up
        xmlWriter.WriteEndElement()
        xmlWriter.WriteEndDocument()
        xmlWriter.Flush()
        ' Rewinding is required; without it ReadToEnd would start at the end of the stream and
        ' return an empty string.
        stm.Seek(0, SeekOrigin.Begin)

        ' < Copy to file
        Dim writer As New StreamWriter(File)
        writer.Write(sr.ReadToEnd)
        writer.Close()
        xmlWriter.Close()
    Catch ex As Exception
        LogError(ex)
    End Try
    End Sub

    ''' <summary>
    ''' Writes Search, Target and Provider elements ahead of the Result rows; sTarget supplies the
    ''' Target element's name. WriteString escapes the text itself, unlike the raw writes in
    ''' AddResultNode.
    ''' </summary>
    Public Sub WriteResultsXMLHeader(ByVal xmlWriter As XmlTextWriter, ByVal Provider As String, ByVal Search As String, ByVal Target As String)
    Try
        ' < Search
        xmlWriter.WriteStartElement("Search")
        xmlWriter.WriteString(Search)
        xmlWriter.WriteEndElement()
        ' < Search Target
        xmlWriter.WriteStartElement(sTarget)
        xmlWriter.WriteString(Target)
        xmlWriter.WriteEndElement()
        ' < Search Provider
        xmlWriter.WriteStartElement("Provider")
        xmlWriter.WriteString(Provider)
        xmlWriter.WriteEndElement()
    Catch ex As Exception
        LogError(ex)
    End Try
    End Sub

    ''' <summary>
    ''' Writes one Result element with Title, Desc and URL children, in that order.
    ''' </summary>
    Private Sub AddResultNode(ByVal xmlWriter As XmlTextWriter, ByVal Result As Result)
    Try
        xmlWriter.WriteStartElement("Result")

        ' Expand characters that are reserved in XML
        Dim Title As String = ExpandXMLChars(Result.Title)
        Dim Desc As String = ExpandXMLChars(Result.DescText)
        Dim URL As String = ExpandXMLChars(Result.URL)

        ' < Result - Title
        xmlWriter.WriteStartElement("Title")
        xmlWriter.WriteRaw(Title)
        xmlWriter.WriteEndElement()
        ' < Result - Description
        xmlWriter.WriteStartElement("Desc")
        xmlWriter.WriteRaw(Desc)
        xmlWriter.WriteEndElement()
        ' < Result - URL
        xmlWriter.WriteStartElement("URL")
        xmlWriter.WriteRaw(URL)
        xmlWriter.WriteEndElement()
        ' Closes the Result element opened at the start of this routine.
        xmlWriter.WriteEndElement()
    Catch ex As Exception
        LogError(ex)
    End Try
    End Sub

    ''' <summary>
    ''' Returns the trimmed text with the five XML-reserved characters replaced by entities. Blank
    ''' or all-space input becomes "(Empty)". On an exception it returns Nothing after logging.
    ''' </summary>
    Private Function ExpandXMLChars(ByVal Text As String) As String
    Try
        Dim TmpText As String = Trim(Text)
        ' In VB an empty string equals Nothing, so text that was only spaces also takes this
        ' branch.
        If TmpText = Nothing Then
            Return "(Empty)"
        End If
        ' Do the ampersand (&) first
        TmpText = TmpText.Replace("&", "&amp;")
        TmpText = TmpText.Replace("'", "&apos;")
        TmpText = TmpText.Replace("""", "&quot;")
        TmpText = TmpText.Replace("<", "&lt;")
        TmpText = TmpText.Replace(">", "&gt;")
        Return TmpText
    Catch ex As Exception
        LogError(ex)
    End Try
    End Function

    ''' <summary>
    ''' Writes the text for the given result view to File. When Append is True the text goes after
    ''' existing content; when False the file is replaced.
    ''' </summary>
    Public Sub ExportResultsText(ByVal ResultView As ResultViews, ByVal File As String, ByVal Provider As String, ByVal Search As String, ByVal Target As String, ByVal Header As Boolean, ByVal Append As Boolean)
    Dim sText As String = ""
    Try
        sText = CreateResultsText(ResultView, Provider, Search, Target, Header)

        ' Skips writing when the text is empty, or is Nothing because CreateResultsText failed, so
        ' no file is created or emptied.
        If sText <> Nothing Then
            Dim writer As StreamWriter
            writer = New StreamWriter(File, Append)
            writer.WriteLine(sText)
            writer.Close()
            writer.Dispose()
        End If
    Catch ex As Exception
        LogError(ex)
    End Try
    End Sub

    ''' <summary>
    ''' Same as the ResultViews overload, but takes its rows from a Collection of Result objects.
    ''' </summary>
    Public Sub ExportResultsText(ByVal Results As Collection, ByVal File As String, ByVal Provider As String, ByVal Search As String, ByVal Target As String, ByVal Header As Boolean, ByVal Append As Boolean)
    Dim sText As String = ""
    Try
        sText = CreateResultsText(Results, Provider, Search, Target, Header)

        If sText <> Nothing Then
            Dim writer As StreamWriter
            writer = New StreamWriter(File, Append)
            writer.WriteLine(sText)
            writer.Close()
            writer.Dispose()
        End If
    Catch ex As Exception
        LogError(ex)
    End Try
    End Sub

    ''' <summary>
    ''' Builds the same text as the file export and hands it to the main form's PrintDoc, but only
    ''' when there is something to print.
    ''' </summary>
    Public Sub PrintResults(ByVal ResultView As ResultViews, ByVal Provider As String, ByVal Search As String, ByVal Target As String, ByVal Header As Boolean)
    Dim sText As String = ""
    Try
        sText = CreateResultsText(ResultView, Provider, Search, Target, Header)

        If sText <> Nothing Then
            frmSelvaDor.PrintDoc(sText, True)
        End If
    Catch ex As Exception
        LogError(ex)
    End Try
    End Sub

    ' < Results are provided by provider in Meta Provider result structures
    Public Function CreateResultsText(ByVal ResultView As ResultViews, ByVal Provider As String, ByVal Search As String, ByVal Target As String, ByVal Header As Boolean) As String
    Dim sText As String = ""
    Try
        If Header = True Then
            sText = vbNewLine & Search & vbNewLine
            sText = sText & "  Search Target: " & Target & vbNewLine
            sText = sText & "  Provider: " & Provider & vbNewLine & vbNewLine
        End If

        ' The sAllProviders choice reads the ranked views; any other name is looked up as a single
        ' provider.
        If Provider = sAllProviders Then
            sText = sText & AllProvidersTextResults(ResultView, False)
        Else  ' A specific Meta Provider was selected
            sText = sText & MetaProviderTextResults(ResultView, Provider, False)
        End If
        Return sText
    Catch ex As Exception
        LogError(ex)
    End Try
    End Function

    ' < Results are only checked items in the Listview control: (Item - Title, SubItem1 - Desc, SubItem2 - URL)
    Public Function CreateResultsText(ByVal Results As Collection, ByVal Provider As String, ByVal Search As String, ByVal Target As String, ByVal Header As Boolean) As String
    Dim sText As String = ""
    Try
        If Header = True Then
            sText = vbNewLine & Search & vbNewLine
            sText = sText & "  Search Target: " & Target & vbNewLine
            sText = sText & "  Provider: " & Provider & vbNewLine & vbNewLine
        End If
        sText = sText & SelectedTextResults(Results, False)

        Return sText
    Catch ex As Exception
        LogError(ex)
    End Try
    End Function
#End Region

    ''' <summary>
    ''' Walks the ad or text ranked view in its current sort order, up to ResultLimitTotal rows.
    ''' With a limit of 50 and 30 rows, i runs from 0 to 29; with an empty view, the loop never
    ''' runs.
    ''' </summary>
    Private Function AllProvidersTextResults(ByVal ResultView As ResultViews, ByVal CSV As Boolean) As String
    Dim rowView As DataRowView
    Dim i As Short
    Dim sResult As String = ""

    Try
        ' The guard checks only dvLinkRank, even when the ad branch reads dvAdLinkRank.
        If dvLinkRank Is Nothing = False Then
            If ResultView = ResultViews.RV_ADS Then
                For i = 0 To Min(ResultLimitTotal, dvAdLinkRank.Count) - 1
                    rowView = dvAdLinkRank.Item(i)
                    If CSV = True Then
                        sResult = sResult & ResultEntryCSV(rowView)
                    Else
                        sResult = sResult & ResultEntryText(rowView)
                    End If
                Next
            Else  ' Text results
                For i = 0 To Min(ResultLimitTotal, dvLinkRank.Count) - 1
                    rowView = dvLinkRank.Item(i)
                    If CSV = True Then
                        sResult = sResult & ResultEntryCSV(rowView)
                    Else
                        sResult = sResult & ResultEntryText(rowView)
                    End If
                Next
            End If
        End If

        Return sResult
    Catch ex As Exception
        LogError(ex)
    End Try
    End Function

    ''' <summary>
    ''' Finds the rows for one provider in the provider-keyed view, then looks up each row's URL in
    ''' the URL-keyed view and formats the first match. FindRows searches on the view's Sort key, so
    ''' these views must already be sorted on provider and on URL.
    ''' </summary>
    Private Function MetaProviderTextResults(ByVal ResultView As ResultViews, ByVal ProviderName As String, ByVal CSV As Boolean) As String
    Dim ProviderLinks As DataRowView()
    Dim ProviderLink As DataRowView
    Dim URLLink() As DataRowView
    Dim sResult As String = ""

    Try
        If ResultView = ResultViews.RV_ADS Then
            If dvAdPLinkProvider Is Nothing = False Then
                ProviderLinks = dvAdPLinkProvider.FindRows(ProviderName)
            End If
        Else
            If dvPLinkProvider Is Nothing = False Then
                ProviderLinks = dvPLinkProvider.FindRows(ProviderName)
            End If
        End If

        ' ProviderLinks stays Nothing when the matching view is Nothing, and the result is then an
        ' empty string.
        If ProviderLinks Is Nothing = False Then
            For Each ProviderLink In ProviderLinks
                If ResultView = ResultViews.RV_ADS Then
                    URLLink = dvAdLinkURL.FindRows(ProviderLink.Item("URL"))
                Else
                    URLLink = dvLinkURL.FindRows(ProviderLink.Item("URL"))
                End If
                ' FindRows returns an empty array when no row matches, and UBound of an empty
                ' array is -1, so URLs missing from the URL view are skipped.
                If UBound(URLLink) <> -1 Then
                    If CSV = True Then
                        sResult = sResult & ResultEntryCSV(URLLink(0))
                    Else
                        sResult = sResult & ResultEntryText(URLLink(0))
                    End If
                End If
            Next
        End If

        Return sResult
    Catch ex As Exception
        LogError(ex)
    End Try
    End Function

    Private Function SelectedTextResults(ByVal Results As Collection, ByVal CSV As Boolean) As String
    Dim sResult As String = ""
    Try
        Dim Result As SelvaDor.Result
        For Each Result In Results
            If CSV = True Then
                sResult = sResult & ResultEntryCSV(Result)
            Else
                sResult = sResult & ResultEntryText(Result)
            End If
        Next

        Return sResult
    Catch ex As Exception
        LogError(ex)
    End Try
    End Function

    ''' <summary>
    ''' Formats one data row as three lines (Title, Desc, URL) read through Data.ColValue, then a
    ''' blank line that separates entries.
    ''' </summary>
    Private Function ResultEntryText(ByVal Entry As Object) As String
    Dim sResult As String = ""
    Try
        sResult = Data.ColValue(Entry, "Title") & vbNewLine
        sResult = sResult & Data.ColValue(Entry, "Desc") & vbNewLine
        sResult = sResult & Data.ColValue(Entry, "URL") & vbNewLine & vbNewLine
        Return sResult
    Catch ex As Exception
        LogError(ex)
    End Try
    End Function

    ''' <summary>
    ''' Same layout as the row version, reading the fields from a Result object, with DescText as
    ''' the description.
    ''' </summary>
    Private Function ResultEntryText(ByVal Result As Result) As String
    Dim sResult As String = ""
    Try
        sResult = Result.Title & vbNewLine
        sResult = sResult & Result.DescText & vbNewLine
        sResult = sResult & Result.URL & vbNewLine & vbNewLine
        Return sResult
    Catch ex As Exception
        LogError(ex)
    End Try
    End Function

    ''' <summary>
    ''' Builds one CSV line: each field is wrapped in quotes, and empty fields become {Empty}.
    ''' Quotes inside Title and URL are doubled, while quotes in Desc are removed. Example: Title
    ''' Say "hi" becomes "Say ""hi""".
    ''' </summary>
    Private Function ResultEntryCSV(ByVal Entry As Object) As String
    Dim Title As String
    Dim Desc As String
    Dim URL As String

    Try
        Title = Data.ColValue(Entry, "Title")
        Desc = Data.ColValue(Entry, "Desc")
        URL = Data.ColValue(Entry, "URL")

        If Title = Nothing Then
            Title = "{Empty}"
        End If
        Title = Title.Replace("""", """""")
        Title = """" & Title & """"

        If Desc = Nothing Then
            Desc = "{Empty}"
        End If
        ' Replacing with Nothing deletes every quote character in the description instead of
        ' doubling it.
        Desc = Desc.Replace("""", Nothing)
        Desc = """" & Desc & """"

        If URL = Nothing Then
            URL = "{Empty}"
        End If
        URL = URL.Replace("""", """""")
        URL = """" & URL & """"
        Return Title & "," & Desc & "," & URL & vbNewLine

    Catch ex As Exception
        LogError(ex)
    End Try
    End Function

    ''' <summary>
    ''' Same CSV rules as the row version, reading the fields from a Result object.
    ''' </summary>
    Private Function ResultEntryCSV(ByVal Result As Result) As String
    Dim Title As String
    Dim Desc As String
    Dim URL As String

    Try
        Title = Result.Title
        Desc = Result.DescText
        URL = Result.URL

        If Title = Nothing Then
            Title = "{Empty}"
        End If
        Title = Title.Replace("""", """""")
        Title = """" & Title & """"

        If Desc = Nothing Then
            Desc = "{Empty}"
        End If
        Desc = Desc.Replace("""", Nothing)
        Desc = """" & Desc & """"

        If URL = Nothing Then
            URL = "{Empty}"
        End If
        URL = URL.Replace("""", """""")
        URL = """" & URL & """"
        Return Title & "," & Desc & "," & URL & vbNewLine

    Catch ex As Exception
        LogError(ex)
    End Try
    End Function

    ''' <summary>
    ''' Splits Source into lines that fit MaxWidth once scaled by ResultsZoom, and puts a leading
    ''' space on each line. It returns Nothing on an exception.
    ''' </summary>
    Public Function BreakString(ByVal Graphics As Graphics, ByVal Font As Font, ByVal Source As String, ByVal MaxWidth As Single) As String()
    Dim Lines(1) As String
    Dim W As Integer
    Dim I As Integer
    Dim S() As String
    Dim SZ As SizeF

    W = 0
    I = 0
    Try
        ' Text under 40 characters, or text that fits with a trailing "." added, comes back as a
        ' single line. The array was declared with two slots, so the second slot stays Nothing in
        ' these cases.
        If Len(Source) < 40 Then
            Lines(0) = " " & Source
            Return Lines
        End If

        SZ = Graphics.MeasureString(Source & ".", Font)
        If ResultsZoom * SZ.Width <= MaxWidth Then
            Lines(0) = " " & Source
            Return Lines
        End If
        S = Source.Split(" ")

        While I <= UBound(S)
            ' Appends words without measuring while the line stays under 40 characters. It stops
            ' before the last word, so the last word always goes through the measured branch
            ' below.
            Do While I < UBound(S) AndAlso Len(Lines(W) & S(I)) < 40
                Lines(W) = Lines(W) & " " & S(I)
                I += 1
            Loop
            SZ = Graphics.MeasureString(S(I), Font)
            ' A word wider than the limit on its own starts a new line and is left unbroken. A new
            ' slot is added only if the current line already holds text.
            If ResultsZoom * SZ.Width > MaxWidth Then
                If Len(Lines(W)) > 0 Then
                    W = W + 1
                    ReDim Preserve Lines(W)
                End If
                Lines(W) = " " & S(I)
            Else
                ' Otherwise the word is measured together with the current line, and it starts a
                ' new line when the combination would overflow.
                SZ = Graphics.MeasureString(Lines(W) & " " & S(I), Font)
                If ResultsZoom * SZ.Width > MaxWidth Then
                    W = W + 1
                    ReDim Preserve Lines(W)
                    Lines(W) = " " & S(I)
                Else
                    Lines(W) = Lines(W) & " " & S(I)
                End If

            End If
            I += 1
        End While
        Return Lines

    Catch ex As Exception
        LogError(ex)
        BreakString = Nothing
    End Try
    End Function

    ''' <summary>
    ''' Shortens Source until it fits MaxWidth at the ResultsZoom scale, then appends "...". Text
    ''' that already fits with a trailing "." is returned unchanged.
    ''' </summary>
    Public Function FitString(ByVal Graphics As Graphics, ByVal Font As Font, ByVal Source As String, ByVal MaxWidth As Single) As String
    Dim Line As String
    Dim SZ As New SizeF

    Try
        Line = Source
        SZ = Graphics.MeasureString(Line & ".", Font)
        If ResultsZoom * SZ.Width <= MaxWidth Then
            Return Line
        End If

        ' Removes four characters per pass and measures with four dots while only three are
        ' appended. Example: a 20-character string that first fits at 12 characters goes 20, 16,
        ' 12 and returns those 12 characters plus "...".
        Do While ResultsZoom * SZ.Width > MaxWidth And Len(Line) > 1
            Line = Left(Line, Len(Line) - 4)
            SZ = Graphics.MeasureString(Line & "....", Font)
        Loop

        Return Line & "..."
    Catch ex As Exception
        LogError(ex)
        Return Nothing
    End Try
    End Function

    ''' <summary>
    ''' Sets the panel to Width and adds a new PictureBox at its origin showing a 6-pixel-tall
    ''' bitmap. The bitmap shades from WhiteSmoke at the top to Gray, with a gray line on its bottom
    ''' row (y = 5). The brush and Graphics are disposed; the bitmap stays in use as the PictureBox
    ''' image.
    ''' </summary>
    Public Sub PaintDivider(ByVal DividerPanel As Panel, ByVal Width As Short)
    Dim g As Graphics
    Dim bmp As Bitmap
    Dim br As System.Drawing.Drawing2D.LinearGradientBrush
    Dim pbx As PictureBox

    Try
        pbx = New PictureBox
        bmp = New Bitmap(Width, 6, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        pbx.Image = bmp
        g = Graphics.FromImage(bmp)
        DividerPanel.Width = Width
        pbx.Size = New Point(Width, 6)
        g.Clear(System.Drawing.Color.WhiteSmoke)
        br = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Width, 6), System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Gray, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
        g.FillRectangle(br, 0, 0, Width, 6)
        g.DrawLine(System.Drawing.Pens.Gray, 0, 5, Width, 5)
        DividerPanel.Controls.Add(pbx)
        pbx.Location = New Point(0, 0)
        br.Dispose()
        g.Dispose()
    Catch ex As Exception
        LogError(ex)
    End Try
    End Sub

    ' Activate previous instance of SelvaDor on succesive startup
    Public Sub ActivatePrevInstance(ByVal argStrAppToFind As String)
    ' Looks for a process whose main window title equals the given text. If one is found, it
    ' restores that window, brings it to the front, and then stops this process with End.
    Dim proc As Process = New Process()
    Dim procList() As Process
    Dim hwndMF As Long

    Try
        ' Get a list of all the processes on the machine.
        procList = Process.GetProcesses()
        ' Only the first process with a matching title is used.
        For Each proc In procList
            If proc.MainWindowTitle = argStrAppToFind Then
                hwndMF = proc.MainWindowHandle.ToInt32
                Exit For
            End If
        Next

        If hwndMF <> 0 Then
            OpenIcon(hwndMF)
            SetForegroundWindow(hwndMF)
            End
        End If
    Catch ex As Exception
        LogError(ex)
    End Try
    End Sub

    ' Write to an error log text file
    Sub LogError(ByVal ex As Exception, Optional ByVal Msg As String = Nothing, Optional ByVal Caller As Form = Nothing)
    Dim strLog As StreamWriter = OpenLogFile()

    Try
        If bDisplayErrors Then ShowErrorForm(ex, Msg, Caller)
        If Not strLog Is Nothing Then
            strLog.WriteLine("=======================================================================================")
            strLog.WriteLine(Date.Now.ToShortDateString & "    " & Date.Now.ToShortTimeString)
            WriteError(strLog, ex)
            If Msg <> Nothing Then strLog.WriteLine("Message: " & Msg)
            strLog.WriteLine("")
            strLog.Close()
        End If
    Catch
        Try
            If Not strLog Is Nothing Then strLog.Close()
        Catch
        End Try
    End Try
    End Sub

    ' Nested inner errors
    Private Sub WriteError(ByVal strLog As StreamWriter, ByVal ex As Exception)
    With strLog
        .WriteLine(ex.ToString)
        If Not ex.InnerException Is Nothing Then
            strLog.WriteLine("-----------------------------------------------------------------------------------------")
            WriteError(strLog, ex.InnerException)
        End If
    End With
    End Sub

    ''' <summary>
    ''' Opens ErrorLog.txt for appending, creating it if needed, and returns Nothing instead of
    ''' throwing when it cannot be opened.
    ''' </summary>
    Private Function OpenLogFile() As StreamWriter
    Try
        Dim sr As New StreamWriter(sAppPath & ErrorFile, True)
        Return sr
    Catch ex As Exception
        Return Nothing
    End Try
    End Function
End Module
