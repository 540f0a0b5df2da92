''' <summary>
''' Checks that each provider's advanced-search URL carries the given criteria, and that the page it
''' returns parses into results that avoid the excluded words. NewAdv turns a "Name=Value|..."
''' string into the keyed parameters UrlLib.Adv.Init takes. The theory then builds the URL, asserts
''' a provider-specific fragment, and loads and parses the page with that provider's parser before
''' checking every result.
''' </summary>
<Collection("Web servers")>
Public Class UrlLibTests

    ' UrlLib started as Globals.Init starts it: Advanced.xml's tables, each viewed sorted by
    ' Display, and the twelve criteria as the search form's boxes give them ("Name=Value|...").
    Private Function NewAdv(ByVal Criteria As String) As UrlLib.Adv
        Dim dsAdvanced As New DataSet
        dsAdvanced.ReadXml(SelvaDorFile("Advanced.xml"))
        Dim dvViews As New Dictionary(Of String, DataView)
        For Each sTable As String In {"Region", "Language", "Age", "Content", "Location", "Format"}
            dvViews(sTable) = New DataView(dsAdvanced.Tables(sTable)) With {.Sort = "Display ASC"}
        Next
        Dim colKeys As New Collection
        Dim colParams As New Collection
        ' One fixed key order fills both the key list and the parameter collection, where each
        ' value is stored under its key.
        For Each sKey As String In {"Age", "AllWords", "AnyWords", "Content", "Domain", "ExactPhrase", "Format", "Language", "LinksTo", "Location", "NotWords", "Region"}
            colKeys.Add(sKey)
            ' Only the first pair starting with the key and "=" counts, and a key absent from
            ' Criteria gets "". Mid skips the key and "=": for "Language=English", Len is 8, so
            ' the value starts at character 10, giving "English".
            Dim sPair As String = Split(Criteria, "|").FirstOrDefault(Function(sCriterion) sCriterion.StartsWith(sKey & "="))
            colParams.Add(If(sPair Is Nothing, "", Mid(sPair, Len(sKey) + 2)), sKey)
        Next
        Dim aLib As New UrlLib.Adv
        ' Each Adv gets its own new temp folder, passed with a trailing separator.
        Assert.True(aLib.Init(NewFolder("urllib") & Path.DirectorySeparatorChar, False, dsAdvanced, colParams, colKeys,
                              dvViews("Region"), dvViews("Language"), dvViews("Age"), dvViews("Content"), dvViews("Location"), dvViews("Format")))
        Return aLib
    End Function

    <Theory>
    <InlineData("Google", "AllWords=guide|NotWords=travel car|Language=English", "guide", "lr=lang_en")>
    <InlineData("WalHello", "AllWords=guide|NotWords=travel car|Language=English", "guide", "taal=en")>
    <InlineData("Alexa", "LinksTo=www.python.org", "python", "/data/ds/linksin/www.python.org")>
    Public Sub AdvancedSearchURLSearchesTheProviderForTheCriteria(ByVal Name As String, ByVal Criteria As String, ByVal Wanted As String, ByVal FromTable As String)
        Dim drProvider As DataRow = Provider(Name)
        Dim sURL As String = NewAdv(Criteria).AdvancedSearchURL(Name, PageSize(drProvider))
        Assert.Contains(FromTable, sURL)

        Dim sNextURL As String = Nothing
        Dim colResults As List(Of ParseLib.ParsedLink) = ParsePage(NewParsers(), CStr(drProvider("Parser")), LoadPage(sURL), PageSize(drProvider), sNextURL)
        Assert.NotEmpty(colResults)
        AssertCorpusResults(colResults, Wanted)
        For Each plResult As ParseLib.ParsedLink In colResults
            ' Lower-casing and splitting on runs of non-alphanumeric characters make the checks
            ' below match whole words only, so "cars" or "carpet" would pass.
            Dim sWords() As String = Text.RegularExpressions.Regex.Split(LCase(plResult.Title & " " & plResult.Desc & " " & plResult.DislpayURL), "[^a-z0-9]+")
            Assert.DoesNotContain("travel", sWords)
            Assert.DoesNotContain("car", sWords)
        Next
    End Sub

End Class
