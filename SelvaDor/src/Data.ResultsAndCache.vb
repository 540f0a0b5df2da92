Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports UrlLib.Url
Imports System.IO

Partial Module Data

  ''' <summary>
  ''' Restores the scrap book and page on the scrap book form when they are set; returns False only
  ''' when an exception was logged.
  ''' </summary>
  Public Function LoadLastScraps() As Boolean
    Try
      If CurrentBook <> vbNullString Then frmScrapBook.SetCurrentBook(CurrentBook)
      If InitialPage <> vbNullString Then frmScrapBook.SetCurrentPage(InitialPage)
      Return True
    Catch ex As Exception
      LogError(ex)
    End Try
    Return False
  End Function

  ''' <summary>
  ''' Returns True when a provider row was added. Returns False when this provider already gave the
  ''' URL under any www variant, when Title or URL is empty, or on error.
  ''' </summary>
  Public Function AddLink(ByVal dsLinks As DataSet, _
                          ByVal Provider As Provider, _
                          ByVal Title As String, _
                          ByVal Desc As String, _
                          ByVal URL As String, _
                          ByVal ProviderRank As Short) As Boolean

    Try
      Dim dr As DataRowView
      Dim vFind() As DataRowView
      Dim dtLinks, dtPLinks As DataTable

      ' Do we have this link?
      If bBaseURLs Then URL = BackStripURL(URL)
      ' FindRows needs the "URL ASC" sort set by MakeDataViews and matches the whole URL exactly,
      ' so several providers can share one URL but only one row per provider is allowed.
      vFind = dvPLinkURL.FindRows(URL)
      If UBound(vFind) > -1 Then
        For Each dr In vFind
          If dr("Provider") = Provider.Name Then
            Return False
          End If
        Next dr
      End If

      If InStr(URL, "www", CompareMethod.Text) <> 1 Then
        vFind = dvPLinkURL.FindRows("www." & URL)
        If UBound(vFind) > -1 Then
          For Each dr In vFind
            If dr("Provider") = Provider.Name Then
              Return False
            End If
          Next dr
        End If
      Else
        vFind = dvPLinkURL.FindRows(StripURL(URL))
        If UBound(vFind) > -1 Then
          For Each dr In vFind
            If dr("Provider") = Provider.Name Then
              Return False
            End If
          Next dr
        End If
      End If

      ' If not, add it
      ' Set to DataTables to speed up access
      dtLinks = dsLinks.Tables("Links")
      dtPLinks = dsLinks.Tables("ProviderLinks")

      If (Title <> vbNullString) And (URL <> vbNullString) Then

        dr = FindLink(URL)
        If (dr Is Nothing) Then
          ' Rank is padded to eight digits so that text ordering matches numeric ordering in the
          ' "Rank DESC" view, e.g. 5 becomes "00000005".
          dtLinks.Rows.Add(New Object() {Title, Desc, URL, Format(ProviderRank, "00000000"), "F"})
        Else

          ' Update Desc and Title to longest version
          If (Not TypeOf (dr("Desc")) Is System.DBNull) AndAlso _
             (Len(Desc) <= Len(dr("Desc"))) Then

          Else
            ' The longer Desc wins. A null stored Desc is always replaced, and one of equal length
            ' is kept.
            dr("Desc") = Desc
          End If
          If (Not TypeOf (dr("Title")) Is System.DBNull) AndAlso _
             (Len(Title) <= Len(dr("Title"))) Then

          Else
            ' Title follows the same longest-wins rule as Desc.
            dr("Title") = Title
          End If
          ' Update Rank
          Dim ProviderTotalRank As Integer
          ' Ranks from providers add up on the shared link row, e.g. stored "00000012" plus 5
          ' gives 17, saved as "00000017".
          ProviderTotalRank = Val(dr("Rank")) + ProviderRank
          Dim ProviderTotalRankString As String
          ProviderTotalRankString = Format(ProviderTotalRank, "00000000")
          dr("Rank") = ProviderTotalRankString
        End If
        ' The provider row keeps its own rank unpadded, in the column order URL, Provider, Rank,
        ' Checked.
        dtPLinks.Rows.Add(New Object() {URL, Provider.Name, ProviderRank.ToString, "F"})
        Return True
      End If
      ' Reached when Title or URL is empty. No rows are added.
      Return False
    Catch ex As Exception
      LogError(ex)
    End Try
    Return False

  End Function

  ''' <summary>
  ''' Like AddLink, but for ads. The duplicate check uses the exact URL only, with no www variants,
  ''' and also rejects a title this provider already gave. An existing ad link only has its rank
  ''' summed; Title and Desc are never updated.
  ''' </summary>
  Public Function AddAdLink(ByVal dsLinks As DataSet, _
                            ByVal Provider As Provider, _
                            ByVal Title As String, _
                            ByVal Desc As String, _
                            ByVal URL As String, _
                            ByVal ProviderRank As Short) As Boolean

    Try
      ' Do we have this link?
      Dim dr As DataRowView
      Dim vFind() As DataRowView
      vFind = dvAdPLinkURL.FindRows(URL)

      If UBound(vFind) > -1 Then
        For Each dr In vFind
          If dr("Provider") = Provider.Name Then
            Return False
          End If
        Next dr
      End If

      ' Do we have this title?
      vFind = dvAdPTitleLink.FindRows(Title)

      If UBound(vFind) > -1 Then
        For Each dr In vFind
          If dr("Provider") = Provider.Name Then
            Return False
          End If
        Next dr
      End If

      ' If not, add it
      ' Set to DataTables to speed up access
      Dim dtAdLinks, dtAdPLinks As DataTable
      Dim ProviderTotalRank As Integer
      Dim ProviderTotalRankString As String

      dtAdLinks = dsLinks.Tables("AdLinks")
      dtAdPLinks = dsLinks.Tables("AdProviderLinks")

      If (Title <> vbNullString) And (URL <> vbNullString) Then
        ' FindAdLink may rewrite URL to its stored www form before the provider row is built.
        dr = FindAdLink(URL)
        If (dr Is Nothing) Then
          dtAdLinks.Rows.Add(New Object() {Title, Desc, URL, Format(ProviderRank, "00000000"), "F"})
        Else
          ' Update Rank
          ProviderTotalRank = Val(dr("Rank")) + ProviderRank
          ProviderTotalRankString = Format(ProviderTotalRank, "00000000")
          dr("Rank") = ProviderTotalRankString
        End If
        ' The values follow the AdProviderLinks column order URL, Title, Provider, Rank, Checked,
        ' because Title is also searched through dvAdPTitleLink.
        dtAdPLinks.Rows.Add(New Object() {URL, Title, Provider.Name, ProviderRank.ToString, "F"})
        Return True
      End If

      Return False

    Catch ex As Exception
      LogError(ex)
    End Try

    Return False

  End Function

  ''' <summary>
  ''' Same lookup as FindLink, run on the ad tables through dvAdLinkURL and dvAdPLinkURL.
  ''' </summary>
  Public Function FindAdLink(ByRef URL As String) As DataRowView

    Try

      Dim dr As DataRowView
      Dim vFind() As DataRowView
      Dim StrippedURL As String

      If UCase(Left(URL, 4)) <> "WWW." Then
        vFind = dvAdLinkURL.FindRows(URL)
        If UBound(vFind) <> -1 Then
          Return vFind(0)
        Else
          vFind = dvAdLinkURL.FindRows("www." & URL)
          If UBound(vFind) <> -1 Then
            URL = "www." & URL
            Return vFind(0)
          End If
        End If
      Else
        StrippedURL = Right(URL, Len(URL) - 4)
        vFind = dvAdLinkURL.FindRows(URL)
        If UBound(vFind) <> -1 Then
          Return vFind(0)
        Else
          vFind = dvAdLinkURL.FindRows(StrippedURL)
          If UBound(vFind) <> -1 Then
            dr = vFind(0)
            dr("URL") = URL
            BackFillPLinkURLs(dvAdPLinkURL, StrippedURL, URL)
            Return dr
          End If
        End If
      End If
      Return Nothing

    Catch ex As Exception
      LogError(ex)
      Return Nothing
    End Try

  End Function

  Public Function FindLink(ByRef URL As String) As DataRowView

    Try

      Dim dr As DataRowView
      Dim vFind() As DataRowView
      Dim StrippedURL As String

      If UCase(Left(URL, 4)) <> "WWW." Then
        vFind = dvLinkURL.FindRows(URL)
        If UBound(vFind) <> -1 Then
          Return vFind(0)
        Else
          vFind = dvLinkURL.FindRows("www." & URL)
          If UBound(vFind) <> -1 Then
            URL = "www." & URL
            Return vFind(0)
          End If
        End If
      Else
        StrippedURL = Right(URL, Len(URL) - 4)
        vFind = dvLinkURL.FindRows(URL)
        If UBound(vFind) <> -1 Then
          Return vFind(0)
        Else
          vFind = dvLinkURL.FindRows(StrippedURL)
          If UBound(vFind) <> -1 Then
            dr = vFind(0)
            ' The link row takes the fuller URL, so later exact lookups by the www form find it.
            dr("URL") = URL
            ' The provider rows are moved to the same URL, so AddLink's provider duplicate check
            ' keeps matching the link row.
            BackFillPLinkURLs(dvPLinkURL, StrippedURL, URL)
            Return dr
          End If
        End If
      End If
      Return Nothing

    Catch ex As Exception
      LogError(ex)
      Return Nothing
    End Try

  End Function

  ''' <summary>
  ''' Sets every row in the given provider view whose URL equals StrippedURL to FullURL. The view
  ''' must be sorted by URL for FindRows to work.
  ''' </summary>
  Private Sub BackFillPLinkURLs(ByVal PLinkURLView As DataView, ByRef StrippedURL As String, ByRef FullURL As String)

    Try
      Dim dr As DataRowView
      Dim vFind() As DataRowView
      vFind = PLinkURLView.FindRows(StrippedURL)
      For Each dr In vFind
        dr("URL") = FullURL
      Next dr

    Catch ex As Exception
      LogError(ex)
      Return
    End Try

  End Sub

  ''' <summary>
  ''' The column orders here must match the positional object arrays in AddLink and AddAdLink.
  ''' Returns Nothing if building fails.
  ''' </summary>
  Public Function MakeMetaResultsDataSet() As DataSet
    Dim ds As New DataSet

    Try
      ds.Tables.Add(MakeDataTable("Links", New String() {"Title", "Desc", "URL", "Rank", "Checked"}))
      ds.Tables.Add(MakeDataTable("ProviderLinks", New String() {"URL", "Provider", "Rank", "Checked"}))
      ds.Tables.Add(MakeDataTable("AdLinks", New String() {"Title", "Desc", "URL", "Rank", "Checked"}))
      ds.Tables.Add(MakeDataTable("AdProviderLinks", New String() {"URL", "Title", "Provider", "Rank", "Checked"}))
      Return ds
    Catch ex As Exception
      LogError(ex)
      Return Nothing
    End Try
  End Function

  ''' <summary>
  ''' Sets the module-level views used by all lookups in this module. The URL views serve FindRows,
  ''' the rank views list the best links first, and the Provider and Title views group provider
  ''' rows. Each group of views is rebuilt only when both of its tables exist, so a DataSet without
  ''' ad tables leaves the earlier ad views in place.
  ''' </summary>
  Public Sub MakeDataViews(ByVal dsLinks As DataSet)
    Dim dtLinks, dtPLinks, dtAdLinks, dtAdPLinks As DataTable

    ' Set to DataTables to speed up access
    dtLinks = dsLinks.Tables("Links")
    dtPLinks = dsLinks.Tables("ProviderLinks")
    dtAdLinks = dsLinks.Tables("AdLinks")
    dtAdPLinks = dsLinks.Tables("AdProviderLinks")

    Try

      If (Not dtLinks Is Nothing) And (Not dtPLinks Is Nothing) Then
        ' Create several DataViews so we can find links with a minimum of bother
        dvLink = New DataView(dtLinks)
        dvLink.Sort = ""
        dvLinkURL = New DataView(dtLinks)
        dvLinkURL.Sort = "URL ASC"
        dvLinkRank = New DataView(dtLinks)
        dvLinkRank.Sort = "Rank DESC"
        dvPLinkURL = New DataView(dtPLinks)
        dvPLinkURL.Sort = "URL ASC"
        dvPLinkProvider = New DataView(dtPLinks)
        dvPLinkProvider.Sort = "Provider ASC"
      End If

      If (Not dtAdLinks Is Nothing) And (Not dtAdPLinks Is Nothing) Then
        dvAdLink = New DataView(dtAdLinks)
        dvAdLink.Sort = ""
        dvAdLinkURL = New DataView(dtAdLinks)
        dvAdLinkURL.Sort = "URL ASC"
        dvAdLinkRank = New DataView(dtAdLinks)
        dvAdLinkRank.Sort = "Rank DESC"
        dvAdPLinkURL = New DataView(dtAdPLinks)
        dvAdPLinkURL.Sort = "URL ASC"
        dvAdPTitleLink = New DataView(dtAdPLinks)
        dvAdPTitleLink.Sort = "Title ASC"
        dvAdPLinkProvider = New DataView(dtAdPLinks)
        dvAdPLinkProvider.Sort = "Provider ASC"
      End If

    Catch ex As Exception
      LogError(ex)
    End Try

  End Sub


  ' The results shown go with an entry about to be saved only when it is the search that found them.
  Public Sub TakeShownResults(ByVal SearchEntry As SearchCacheEntry)
    ' Copy gives the entry its own tables, so later changes to the shown results do not alter what
    ' gets saved.
    Try
      With CurrentSearchEntry
        If SearchEntry.Meta AndAlso .Meta AndAlso SearchEntry.SearchMode = .SearchMode AndAlso SearchEntry.ProviderGroup = .ProviderGroup AndAlso SearchEntry.SearchTarget = .SearchTarget Then SearchEntry.MetaResults = .MetaResults.Copy
      End With
    Catch ex As Exception
      LogError(ex)
    End Try
  End Sub

  ''' <summary>
  ''' With no arguments it saves CurrentSearchEntry to the entry's own FullFileName. The written
  ''' DataSet is named SearchCacheEntry, and its Common table holds Param and value rows shared by
  ''' all modes.
  ''' </summary>
  Public Sub SaveSearchCacheEntry(Optional ByVal SearchEntry As SearchCacheEntry = Nothing, _
  Optional ByVal FileName As String = Nothing, Optional ByVal IncludeMeta As Boolean = True)

    Dim ds As DataSet
    Dim dt As DataTable

    Try

      If SearchEntry Is Nothing Then SearchEntry = CurrentSearchEntry

      With SearchEntry

        If FileName = vbNullString Then FileName = .FullFileName

        ' Start a SearchEntry
        ds = New DataSet("SearchCacheEntry")

        ' Add a SearchEntry table for generic values
        dt = New DataTable("Common")

        dt.Columns.Add("Param")
        dt.Columns.Add(cValue)
        dt.Rows.Add(New Object() {"Added", .Added})
        ' Mode
        dt.Rows.Add(New Object() {"Mode", Val(.SearchMode)})
        ' Meta
        dt.Rows.Add(New Object() {"Meta", TorF(.Meta)})
        ' Group
        dt.Rows.Add(New Object() {"Group", .ProviderGroup})
        ' Desc
        dt.Rows.Add(New Object() {"Desc", .Desc})

        ' Mode Specific
        Select Case .SearchMode
          ' Simple mode stores Target, and stores results only for a meta entry when IncludeMeta
          ' is set.
          Case Globals.SearchModes.SM_SIMPLE
            ' Target
            dt.Rows.Add(New Object() {"Target", .Target})
            If .Meta And IncludeMeta Then _
              SaveMetaResultTables(ds, SearchEntry)
          ' Advanced mode stores its parameters table and, when IncludeMeta is set, the result
          ' tables whatever the Meta flag is.
          Case Globals.SearchModes.SM_ADVANCED
            ds.Tables.Add(AdvancedSearchParamsTable(SearchEntry))
            If IncludeMeta Then SaveMetaResultTables(ds, SearchEntry)
          ' Form mode stores the form name, providers and terms, but never result tables.
          Case Globals.SearchModes.SM_FORM
            ' Form
            dt.Rows.Add(New Object() {"Form", .FormName})
            ' Parameters
            ds.Tables.Add(SearchProvidersTable(SearchEntry))
            ds.Tables.Add(FormTermsTable(SearchEntry))
        End Select

        ' Common is added last, after the mode-specific rows have been added to it.
        ds.Tables.Add(dt)
        ds.WriteXml(FileName)

      End With

    Catch ex As Exception
      LogError(ex)
    End Try

  End Sub

  ''' <summary>
  ''' Writes the twelve advanced parameters as Param and value rows in a fixed order, each passed
  ''' through CStr and FixString. Returns Nothing on error.
  ''' </summary>
  Private Function AdvancedSearchParamsTable(ByVal SearchEntry As SearchCacheEntry) As DataTable

    Dim dt As New DataTable("AdvancedParams")

    Try

      With dt
        .Columns.Add("Param")
        .Columns.Add(cValue)
        ' Age
        .Rows.Add(New Object() {"Age", FixString(CStr(SearchEntry.AdvancedParams("Age")))})
        ' All Words
        .Rows.Add(New Object() {"AllWords", FixString(CStr(SearchEntry.AdvancedParams("AllWords")))})
        ' Any words
        .Rows.Add(New Object() {"AnyWords", FixString(CStr(SearchEntry.AdvancedParams("AnyWords")))})
        ' Content
        .Rows.Add(New Object() {"Content", FixString(CStr(SearchEntry.AdvancedParams("Content")))})
        ' Domain
        .Rows.Add(New Object() {"Domain", FixString(CStr(SearchEntry.AdvancedParams("Domain")))})
        ' Exact Phrase
        .Rows.Add(New Object() {"ExactPhrase", FixString(CStr(SearchEntry.AdvancedParams("ExactPhrase")))})
        ' Format
        .Rows.Add(New Object() {"Format", FixString(CStr(SearchEntry.AdvancedParams("Format")))})
        ' Language
        .Rows.Add(New Object() {"Language", FixString(CStr(SearchEntry.AdvancedParams("Language")))})
        ' Links
        .Rows.Add(New Object() {"LinksTo", FixString(CStr(SearchEntry.AdvancedParams("LinksTo")))})
        ' Location
        .Rows.Add(New Object() {"Location", FixString(CStr(SearchEntry.AdvancedParams("Location")))})
        ' Not words
        .Rows.Add(New Object() {"NotWords", FixString(CStr(SearchEntry.AdvancedParams("NotWords")))})
        ' Region
        .Rows.Add(New Object() {"Region", FixString(CStr(SearchEntry.AdvancedParams("Region")))})
      End With
      Return dt

    Catch ex As Exception
      LogError(ex)
    End Try

    Return Nothing

  End Function

  ''' <summary>
  ''' Copies are needed because a DataTable can belong to only one DataSet, and adding the entry's
  ''' own tables would throw. Only the Links table is checked for; the other three are taken as
  ''' present alongside it.
  ''' </summary>
  Private Sub SaveMetaResultTables(ByRef EntryDataSet As DataSet, ByVal SearchEntry As SearchCacheEntry)
    Dim ds As DataSet

    Try
      If Not SearchEntry.MetaResults Is Nothing Then
        If (SearchEntry.MetaResults.Tables.Contains("Links")) Then
          ds = SearchEntry.MetaResults
          EntryDataSet.Tables.Add(ds.Tables("Links").Copy)
          EntryDataSet.Tables.Add(ds.Tables("ProviderLinks").Copy)
          EntryDataSet.Tables.Add(ds.Tables("AdLinks").Copy)
          EntryDataSet.Tables.Add(ds.Tables("AdProviderLinks").Copy)
        End If
      End If
    Catch ex As Exception
      LogError(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Writes one row per provider name in a single column "P".
  ''' </summary>
  Private Function SearchProvidersTable(ByVal SearchEntry As SearchCacheEntry) As DataTable

    Dim dt As New DataTable("Providers")

    Try
      Dim p As String

      With dt
        .Columns.Add("P")
        For Each p In SearchEntry.Providers
          .Rows.Add(New Object() {p})
        Next p
      End With
      Return dt

    Catch ex As Exception
      LogError(ex)
      Return Nothing
    End Try

  End Function

  ''' <summary>
  ''' Writes one row per form term, also in a column named "P".
  ''' </summary>
  Private Function FormTermsTable(ByVal SearchEntry As SearchCacheEntry) As DataTable

    Dim dt As New DataTable("FormTerms")

    Try
      Dim v As String

      With dt
        .Columns.Add("P")
        For Each v In SearchEntry.FormTerms
          .Rows.Add(New Object() {v})
        Next v
      End With
      Return dt

    Catch ex As Exception
      LogError(ex)
      Return Nothing
    End Try

  End Function

  ''' <summary>
  ''' Rebuilds the searches dropdown from the XML files in the cache folder. bRestoringCache is
  ''' raised while this runs, so code that reads it can tell these changes come from here.
  ''' </summary>
  Public Sub RestoreCacheList(ByVal RestoreIndex As Boolean)

    Try

      bRestoringCache = True

      ' Clear Dropdown
      frmSelvaDor.tscSearches.Items.Clear()

      Dim di As New DirectoryInfo(sCachePath)
      Dim arFiles() As FileInfo = di.GetFiles("*.xml")

      Dim f As FileInfo
      Dim s As String

      For Each f In arFiles
        s = f.Name
        ' Only the extension is removed for display, e.g. "news.xml" is listed as "news".
        If UCase(Right(s, 4)) = ".XML" Then s = Left(s, Len(s) - 4)
        frmSelvaDor.tscSearches.Items.Add(s)
      Next f

      ' Make sure that we're not trying to set the index to an entry that doesn't exist

      If frmSelvaDor.tscSearches.Items.Count > 0 Then
        ' CacheTargetIndex is used only when it is set and within the list; otherwise the first
        ' entry is selected. An empty folder leaves nothing selected.
        If (Not CacheTargetIndex = -1) And (CacheTargetIndex < frmSelvaDor.tscSearches.Items.Count) Then
          frmSelvaDor.tscSearches.SelectedIndex = CacheTargetIndex
        Else
          frmSelvaDor.tscSearches.SelectedIndex = 0
        End If

      End If

      bRestoringCache = False

    Catch ex As Exception
      LogError(ex)
    End Try
  End Sub

End Module
