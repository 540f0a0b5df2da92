''' <summary>
''' The web servers stand-in, started once for the tests that load search pages: WebServers.exe
''' from the test output, on a free port, as the proxy of every web request of this process.
''' </summary>
Public Class WebServersFixture
    Implements IDisposable

    Private ReadOnly prcServer As Process

    Public Sub New()
        Dim tlFree As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        tlFree.Start()
        Dim iPort As Integer = CType(tlFree.LocalEndpoint, Net.IPEndPoint).Port
        tlFree.Stop()

        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(TestFolder(), "WebServers.exe") & """ " & iPort)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        psi.WorkingDirectory = NewFolder("webservers")
        prcServer = Process.Start(psi)
        prcServer.BeginOutputReadLine()
        Dim sw As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Do
            Try
                Using tcProbe As New Net.Sockets.TcpClient("127.0.0.1", iPort)
                End Using
                Exit Do
            Catch ex As Net.Sockets.SocketException
                If sw.ElapsedMilliseconds > 20000 OrElse prcServer.HasExited Then Throw New Exception("WebServers did not start: " & prcServer.StandardError.ReadToEnd())
                Threading.Thread.Sleep(100)
            End Try
        Loop
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("127.0.0.1", iPort)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not prcServer.HasExited Then prcServer.Kill()
        prcServer.Dispose()
    End Sub

End Class

<CollectionDefinition("Web servers")>
Public Class WebServersCollection
    Implements ICollectionFixture(Of WebServersFixture)
End Class

''' <summary>
''' What SelvaDor does with a provider's page: its URL filled from MetaProviders.XML, the page
''' loaded in a WebBrowser (the engine stand-in), and the body's text lines and links handed to
''' the provider's parser.
''' </summary>
Friend Module SearchPages

    ' The per-provider limit of Options, so every provider pages by 10.
    Friend Const ProviderLimit As Short = 10

    Friend Function TestFolder() As String
        ' The test output folder (Location would be xunit's shadow copy).
        Return Path.GetDirectoryName(New Uri(GetType(SearchPages).Assembly.CodeBase).LocalPath)
    End Function

    Friend Function SelvaDorFile(ByVal Name As String) As String
        Dim sFolder As String = TestFolder()
        Do Until Directory.Exists(Path.Combine(sFolder, "SelvaDor"))
            sFolder = Path.GetDirectoryName(sFolder)
        Loop
        Return Path.Combine(sFolder, "SelvaDor", "src", Name)
    End Function

    Friend Function Provider(ByVal Name As String) As DataRow
        Dim dsProviders As New DataSet
        dsProviders.ReadXml(SelvaDorFile("MetaProviders.XML"))
        Return dsProviders.Tables("Providers").Select("Name = '" & Name & "'")(0)
    End Function

    ' SelvaDor's BiggestPageSize: the first of the provider's sizes that reaches the limit.
    Friend Function PageSize(ByVal drProvider As DataRow) As Short
        If drProvider.Table.Columns.Contains("Sizing") AndAlso Not drProvider.IsNull("Sizing") Then
            For Each sSize As String In Split(CStr(drProvider("Sizing")), "x")
                If Val(sSize) >= ProviderLimit Then Return CShort(Val(sSize))
            Next
        End If
        Return CShort(drProvider("PageSize"))
    End Function

    ' SelvaDor's PrepURL for a simple search: the target for ~~~, the page size for $$$, + for spaces.
    Friend Function StartURL(ByVal drProvider As DataRow, ByVal Target As String) As String
        Return CStr(drProvider("StartURL")).Replace("~~~", Target).Replace("$$$", CStr(PageSize(drProvider))).Replace(" ", "+")
    End Function

    ' As Globals.Init starts ParseLib; its error log (ParseErrs.txt) goes to ErrorFolder.
    Friend Function NewParsers(Optional ByVal ErrorFolder As String = Nothing) As ParseLib.Parsers
        Dim pLib As New ParseLib.Parsers
        pLib.Init(If(ErrorFolder, NewFolder("parselib")) & Path.DirectorySeparatorChar, False)
        pLib.SetLimits(1000, ProviderLimit)
        Return pLib
    End Function

    ''' <summary>
    ''' Loads URL (or, when Html is given, that text) in a new WebBrowser on a form of its own,
    ''' pumping messages until DocumentCompleted with the page complete.
    ''' </summary>
    Friend Function LoadPage(ByVal URL As String, Optional ByVal Html As String = Nothing) As WebBrowser
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")
        Dim frmHost As New Form
        Dim wbPage As New WebBrowser
        Dim bDone As Boolean = False
        frmHost.Controls.Add(wbPage)
        frmHost.Show()
        AddHandler wbPage.DocumentCompleted, Sub(sender, e) bDone = (wbPage.ReadyState = WebBrowserReadyState.Complete)
        If Html Is Nothing Then wbPage.Navigate(URL) Else wbPage.DocumentText = Html
        Dim sw As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Do Until bDone OrElse sw.ElapsedMilliseconds > 30000
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        Assert.True(bDone, "page did not load: " & URL)
        Return wbPage
    End Function

    ''' <summary>
    ''' Hands the loaded page to the parser as MetaDocumentCompleted does (NextURL starts as the
    ''' page's URL and is what the parser leaves in it), then closes the browser's form.
    ''' </summary>
    Friend Function ParsePage(ByVal pLib As ParseLib.Parsers, ByVal Parser As String, ByVal Browser As WebBrowser, _
                              ByVal PageSize As Short, ByRef NextURL As String) As List(Of ParseLib.ParsedLink)
        Dim colResults As New Collection
        Dim sLines() As String = Split(Browser.Document.Body.OuterText, vbCrLf)
        Dim oMethod As Reflection.MethodInfo = GetType(ParseLib.Parsers).GetMethod(Parser)
        Dim oArgs As New List(Of Object) From {colResults, Browser.Url.OriginalString, Browser.Url.OriginalString, PageSize, sLines, Browser.Document.Links}
        If oMethod.GetParameters().Length = 7 Then oArgs.Add(Browser.Document.Body.OuterText)
        Dim aArgs() As Object = oArgs.ToArray()
        oMethod.Invoke(pLib, aArgs)
        NextURL = CStr(aArgs(1))
        Browser.FindForm().Dispose()
        Return colResults.Cast(Of ParseLib.ParsedLink)().ToList()
    End Function

    ' Each result is a corpus page holding the Wanted word, with the corpus' title, address (as
    ' GroomURL gives it) and description (Ezilon's holds the whole result line); each sponsored one
    ' an ads.txt entry holding it.
    Friend Sub AssertCorpusResults(ByVal Results As List(Of ParseLib.ParsedLink), ByVal Wanted As String)
        Dim dicCorpus As Dictionary(Of String, String()) = Corpus()
        Dim dicAds As Dictionary(Of String, String()) = Corpus("ads.txt")
        For Each plResult As ParseLib.ParsedLink In Results
            If plResult.Ad Then
                Assert.True(dicAds.ContainsKey(plResult.Title), "not an ads.txt title: " & plResult.Title)
                Assert.Contains(Wanted, LCase(plResult.Title & " " & String.Join(" ", dicAds(plResult.Title))))
                Continue For
            End If
            Assert.True(dicCorpus.ContainsKey(plResult.Title), "not a corpus title: " & plResult.Title)
            Dim sEntry() As String = dicCorpus(plResult.Title)
            Assert.Equal(Mid(sEntry(0), 8).TrimEnd("/"c), plResult.DislpayURL)
            Assert.Contains(sEntry(1), plResult.Desc)
            Assert.Contains(Wanted, LCase(plResult.Title & " " & sEntry(0) & " " & sEntry(1)))
        Next
    End Sub

    ''' <summary>
    ''' The stand-in's corpus (corpus.txt beside WebServers.exe, or its ads.txt): title → (address,
    ''' description).
    ''' </summary>
    Friend Function Corpus(Optional ByVal FileName As String = "corpus.txt") As Dictionary(Of String, String())
        Dim dicEntries As New Dictionary(Of String, String())
        Dim colLines As New List(Of String)
        For Each sLine As String In File.ReadAllLines(Path.Combine(TestFolder(), FileName))
            If Not sLine.StartsWith("#") AndAlso Trim(sLine) <> "" Then colLines.Add(Trim(sLine))
        Next
        For i As Integer = 0 To colLines.Count - 3 Step 3
            dicEntries(colLines(i)) = {colLines(i + 1), colLines(i + 2)}
        Next
        Return dicEntries
    End Function

End Module
