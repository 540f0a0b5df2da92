' Stands in for the search providers' web servers, which are not reachable here: the index they
' search. corpus.txt beside the exe holds the pages (title, URL and description, one entry per
' block of three lines); a query ranks them by the count of its words they hold. ads.txt holds the
' sponsored entries the providers show beside their results, in the same blocks, ranked the same way.

Module SearchCorpus

    ''' <summary>
    ''' One indexed page. Words holds the lower-case words of its title, description and address.
    ''' </summary>
    Public Class CorpusEntry
        Public Index As Integer
        Public Title As String
        Public URL As String
        Public Description As String
        Public Words As New List(Of String)

        ''' <summary>
        ''' The address as result pages show it, without "http://".
        ''' </summary>
        Public ReadOnly Property ShownURL() As String
            Get
                If LCase(Left(URL, 7)) = "http://" Then Return Mid(URL, 8)
                Return URL
            End Get
        End Property

        ''' <summary>
        ''' The host name, e.g. www.python.org.
        ''' </summary>
        Public ReadOnly Property Host() As String
            Get
                Dim sShown As String = ShownURL
                If InStr(sShown, "/") <> 0 Then Return LCase(Left(sShown, InStr(sShown, "/") - 1))
                Return LCase(sShown)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' What a search asks for: the words that rank, the words that exclude a page, an optional
    ''' site the pages must be on, and which slice of the ranked list is wanted.
    ''' </summary>
    Public Class SearchQuery
        Public Text As String = ""
        Public Words As New List(Of String)
        Public NotWords As New List(Of String)
        Public Domain As String = ""
        Public Offset As Integer = 0
        Public PageSize As Integer = 10
        Public SizeAsked As Boolean = False
    End Class

    Private colEntries As New List(Of CorpusEntry)
    Private colAds As New List(Of CorpusEntry)

    ' Words too common to rank a page by.
    Private ReadOnly sStopWords As String() = {"a", "an", "and", "are", "as", "at", "be", "by", "for", "from", "how", "in", _
        "is", "it", "of", "on", "or", "the", "to", "what", "with", "you", "your"}

    ' Parts of an address that say nothing about a page.
    Private ReadOnly sAddressWords As String() = {"http", "www", "com", "org", "net", "info", "biz", "html", "htm"}

    ''' <summary>
    ''' Reads the corpus: blocks of title, URL and description lines, separated by blank lines.
    ''' Lines starting with # are comments. With Ads set they are the sponsored entries.
    ''' </summary>
    Public Sub LoadCorpus(ByVal FileName As String, Optional ByVal Ads As Boolean = False)
        Dim colLines As New List(Of String)
        Dim colTarget As List(Of CorpusEntry) = IIf(Ads, colAds, colEntries)
        Try
            For Each sLine As String In File.ReadAllLines(FileName)
                If Left(Trim(sLine), 1) <> "#" Then colLines.Add(Trim(sLine))
            Next
            colLines.Add("")

            Dim colBlock As New List(Of String)
            For Each sLine As String In colLines
                If sLine = "" Then
                    If colBlock.Count >= 3 Then
                        Dim oEntry As New CorpusEntry
                        oEntry.Index = colTarget.Count
                        oEntry.Title = colBlock(0)
                        oEntry.URL = colBlock(1)
                        oEntry.Description = colBlock(2)
                        oEntry.Words.AddRange(TextWords(oEntry.Title))
                        oEntry.Words.AddRange(TextWords(oEntry.Description))
                        For Each sWord As String In TextWords(oEntry.ShownURL)
                            If Array.IndexOf(sAddressWords, sWord) < 0 Then oEntry.Words.Add(sWord)
                        Next
                        colTarget.Add(oEntry)
                    End If
                    colBlock.Clear()
                Else
                    colBlock.Add(sLine)
                End If
            Next
        Catch ex As Exception
            LogError(ex, FileName)
        End Try
    End Sub

    Public Function CorpusCount() As Integer
        Return colEntries.Count
    End Function

    ''' <summary>
    ''' Splits text into lower-case words of letters and digits.
    ''' </summary>
    Public Function TextWords(ByVal Text As String) As List(Of String)
        Dim colWords As New List(Of String)
        Dim sbWord As New StringBuilder
        Try
            For Each chLetter As Char In LCase(Text) & " "
                If Char.IsLetterOrDigit(chLetter) Then
                    sbWord.Append(chLetter)
                ElseIf sbWord.Length > 0 Then
                    colWords.Add(sbWord.ToString())
                    sbWord.Length = 0
                End If
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
        Return colWords
    End Function

    ''' <summary>
    ''' Adds the terms of one query value: plain words rank, "-word" excludes, "site:" and
    ''' "host:" (or "site=") name the site, other operators such as "filetype:" or "language:"
    ''' and the word OR are skipped. With Excluding set every word excludes.
    ''' </summary>
    Public Sub AddTerms(ByVal Query As SearchQuery, ByVal Terms As String, Optional ByVal Excluding As Boolean = False)
        Try
            If Trim(Terms) = "" Then Exit Sub
            If Query.Text <> "" Then Query.Text &= " "
            Query.Text &= IIf(Excluding, "-" & Trim(Terms).Replace(" ", " -"), Trim(Terms))

            For Each sToken As String In Split(Trim(Terms), " ")
                Dim bNot As Boolean = Excluding
                sToken = sToken.Trim(""""c, "'"c, "("c, ")"c, "+"c)
                Do While Left(sToken, 1) = "-"
                    bNot = True
                    sToken = Mid(sToken, 2)
                Loop
                sToken = sToken.Trim(""""c, "'"c, "("c, ")"c, "+"c)
                Dim iColon As Integer = InStr(sToken, ":")
                If iColon = 0 Then iColon = InStr(sToken, "=")
                If sToken = "" Or sToken = "OR" Or sToken = "AND" Then
                    ' operator words
                ElseIf iColon > 0 Then
                    Select Case LCase(Left(sToken, iColon - 1))
                        Case "site", "host"
                            Query.Domain = LCase(Mid(sToken, iColon + 1))
                        Case "link"
                            ' No link graph is kept: the pages naming the linked site's words
                            ' (www.python.org gives python) stand for the pages linking to it.
                            For Each sWord As String In TextWords(Mid(sToken, iColon + 1))
                                If Array.IndexOf(sAddressWords, sWord) < 0 And Not Query.Words.Contains(sWord) Then Query.Words.Add(sWord)
                            Next
                    End Select
                Else
                    For Each sWord As String In TextWords(sToken)
                        If Array.IndexOf(sStopWords, sWord) < 0 Then
                            If bNot Then
                                If Not Query.NotWords.Contains(sWord) Then Query.NotWords.Add(sWord)
                            ElseIf Not Query.Words.Contains(sWord) Then
                                Query.Words.Add(sWord)
                            End If
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' True when a page word matches a query word, a plural "s" aside.
    ''' </summary>
    Private Function WordMatches(ByVal PageWord As String, ByVal QueryWord As String) As Boolean
        Return PageWord = QueryWord OrElse PageWord = QueryWord & "s" OrElse PageWord & "s" = QueryWord
    End Function

    ''' <summary>
    ''' The pages holding at least one query word and no excluded word, on the asked site if one
    ''' is named, ranked by how many of their words match. Pages of equal count come in an order
    ''' of the provider's own: the corpus is rotated by a number taken from the provider's name.
    ''' With Ads set the sponsored entries are ranked instead.
    ''' </summary>
    Public Function RankedEntries(ByVal Query As SearchQuery, ByVal Provider As String, Optional ByVal Ads As Boolean = False) As List(Of CorpusEntry)
        Dim colHits As New List(Of CorpusEntry)
        Dim dicScores As New Dictionary(Of CorpusEntry, Integer)
        Dim colSource As List(Of CorpusEntry) = IIf(Ads, colAds, colEntries)
        Try
            For Each oEntry As CorpusEntry In colSource
                Dim iScore As Integer = 0
                Dim bExcluded As Boolean = False
                For Each sPageWord As String In oEntry.Words
                    For Each sWord As String In Query.Words
                        If WordMatches(sPageWord, sWord) Then iScore += 1
                    Next
                    For Each sWord As String In Query.NotWords
                        If WordMatches(sPageWord, sWord) Then bExcluded = True
                    Next
                Next
                If Query.Domain <> "" Then
                    Dim sDomain As String = Query.Domain
                    If Left(sDomain, 4) = "www." Then sDomain = Mid(sDomain, 5)
                    If oEntry.Host <> sDomain AndAlso Not oEntry.Host.EndsWith("." & sDomain) Then bExcluded = True
                End If
                If iScore > 0 And Not bExcluded Then
                    colHits.Add(oEntry)
                    dicScores.Add(oEntry, iScore)
                End If
            Next

            Dim iCount As Integer = Math.Max(1, colSource.Count)
            Dim iTurn As Integer = 0
            For Each chLetter As Char In Provider
                iTurn += AscW(chLetter) * 7
            Next
            iTurn = iTurn Mod iCount

            colHits.Sort(Function(First As CorpusEntry, Second As CorpusEntry) As Integer
                             If dicScores(First) <> dicScores(Second) Then Return dicScores(Second).CompareTo(dicScores(First))
                             Return ((First.Index + iCount - iTurn) Mod iCount).CompareTo((Second.Index + iCount - iTurn) Mod iCount)
                         End Function)
        Catch ex As Exception
            LogError(ex)
        End Try
        Return colHits
    End Function

    ''' <summary>
    ''' The corpus entry whose address is this URL (a trailing "/" aside), or Nothing.
    ''' </summary>
    Public Function FindEntryByURL(ByVal URL As String) As CorpusEntry
        Try
            Dim sURL As String = LCase(URL).TrimEnd("/"c)
            For Each oEntry As CorpusEntry In colEntries
                If LCase(oEntry.URL).TrimEnd("/"c) = sURL Then Return oEntry
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' A longer paragraph for an entry's own page, from its title and description words, so a
    ''' fetch of the page's text has more than the snippet to read.
    ''' </summary>
    Public Function EntryArticle(ByVal Entry As CorpusEntry) As String
        Dim colTopics As New List(Of String)
        Try
            For Each sWord As String In TextWords(Entry.Title & " " & Entry.Description)
                If Len(sWord) > 4 And Not colTopics.Contains(sWord) Then colTopics.Add(sWord)
            Next
            Return "On this page about " & LCase(Entry.Title) & " you will find articles, answers and links on " & _
                   String.Join(", ", colTopics.ToArray()) & ". The site " & Entry.Host & " keeps these pages up to date for its readers."
        Catch ex As Exception
            LogError(ex)
        End Try
        Return ""
    End Function

End Module
