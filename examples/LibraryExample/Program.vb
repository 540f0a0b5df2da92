' The libraries' example: UrlLib.Adv builds Google's advanced-search address from criteria and the
' tables of Advanced.xml, a WebBrowser loads that page, and ParseLib.Parsers reads the results and
' the next page's address from the page's text lines and links, as SelvaDor does.
' Arguments: the words all results hold, the words none holds (default: guide, travel).
Module Program

    Sub Main(ByVal Args() As String)
        Try
            Dim sAppPath As String = AppDomain.CurrentDomain.BaseDirectory
            Dim sAllWords As String = If(Args.Length > 0, Args(0), "guide")
            Dim sNotWords As String = If(Args.Length > 1, Args(1), "travel")

            ' UrlLib takes Advanced.xml's tables viewed sorted by Display, and the twelve criteria.
            Dim dsAdvanced As New DataSet
            dsAdvanced.ReadXml(sAppPath & "Advanced.xml")
            Dim dvTables As New Dictionary(Of String, DataView)
            For Each sTable As String In New String() {"Region", "Language", "Age", "Content", "Location", "Format"}
                dvTables(sTable) = New DataView(dsAdvanced.Tables(sTable))
                dvTables(sTable).Sort = "Display ASC"
            Next
            Dim colKeys As New Collection
            Dim colParams As New Collection
            For Each sKey As String In New String() {"Age", "AllWords", "AnyWords", "Content", "Domain", "ExactPhrase", "Format", "Language", "LinksTo", "Location", "NotWords", "Region"}
                colKeys.Add(sKey)
                colParams.Add(IIf(sKey = "AllWords", sAllWords, IIf(sKey = "NotWords", sNotWords, IIf(sKey = "Language", "English", ""))), sKey)
            Next
            Dim aLib As New UrlLib.Adv
            aLib.Init(sAppPath, False, dsAdvanced, colParams, colKeys, dvTables("Region"), dvTables("Language"), _
                      dvTables("Age"), dvTables("Content"), dvTables("Location"), dvTables("Format"))
            Dim sURL As String = aLib.AdvancedSearchURL("Google", 10)
            Console.WriteLine("Advanced search: " & sURL)

            ' The WebBrowser raises DocumentCompleted through the message loop.
            Dim frmHost As New Form
            Dim wbPage As New WebBrowser
            Dim bLoaded As Boolean = False
            frmHost.Controls.Add(wbPage)
            frmHost.Show()
            AddHandler wbPage.DocumentCompleted, Sub(sender, e) bLoaded = (wbPage.ReadyState = WebBrowserReadyState.Complete)
            wbPage.Navigate(sURL)
            Dim dtGiveUp As Date = Now.AddSeconds(30)
            Do Until bLoaded Or Now > dtGiveUp
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop

            ' ParseLib reads the body's lines and the links; BrowserURL comes back as the next page.
            Dim pLib As New ParseLib.Parsers
            pLib.Init(sAppPath, False)
            Dim colResults As New Collection
            Dim sNextURL As String = wbPage.Url.OriginalString
            pLib.GoogleParser(colResults, sNextURL, wbPage.Url.OriginalString, 10, _
                              Split(wbPage.Document.Body.OuterText, vbCrLf), wbPage.Document.Links, wbPage.Document.Body.OuterText)
            For Each plResult As ParseLib.ParsedLink In colResults
                Console.WriteLine(IIf(plResult.Ad, "Ad: ", "") & plResult.Title & vbCrLf & "    " & plResult.DislpayURL & vbCrLf & "    " & plResult.Desc)
            Next
            Console.WriteLine(colResults.Count & " results; next page: " & IIf(sNextURL Is Nothing, "none", sNextURL))
            frmHost.Close()
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        End Try
    End Sub

End Module
