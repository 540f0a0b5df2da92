' Records one past search so it can be listed and saved as a cache file. Each Init overload calls
' Clear, stamps Added, sets SearchMode and copies only the fields that mode uses. ToString builds
' a label from Added plus mode-specific fields and passes it through FixFileName, and FileName and
' FullFileName add ".xml" (and sCachePath) to that label, so the label is also the cache file
' name. SearchTarget instead gives a pipe-separated summary of the search terms.
Imports System.Data

Public Class SearchCacheEntry

    Public Added As String 'when term was added to cache
    Public Desc As String ' not used currently

    Public SearchMode As SearchModes 'easier than looking at a bunch of possibly-populated variables
    Public Meta As Boolean ' for easier conversion from older version cache entries

    Public ProviderGroup As String
    Public Target As String
    Public AdvancedParams As Collection ' these three only used for advanced searches
    Public FormName As String ' Only used for form-based searches
    Public Providers As Collection ' used for form-based searches and search-o-matic
    Public FormTerms As Collection ' Only used for form-based searches

    Public Const sAge As String = "Age"
    Public Const sContent As String = "Content"
    Public Const sDomain As String = "Domain"
    Public Const sFormat As String = "Format"
    Public Const sLanguage As String = "Language"
    Public Const sLocation As String = "Location"
    Public Const sRegion As String = "Region"

    Public MetaResults As DataSet

    ''' <summary>
    ''' Resets every field to empty or Nothing; collections are emptied before being dropped, and
    ''' each DataTable in MetaResults is cleared and disposed before the DataSet itself. Every Init
    ''' calls this first, so nothing from an earlier search survives a re-Init.
    ''' </summary>
    Public Sub Clear()
        Try
            Added = ""
            Desc = ""
            SearchMode = SearchModes.SM_SIMPLE
            Meta = False
            ProviderGroup = ""
            Target = ""
            If AdvancedParams IsNot Nothing Then
                AdvancedParams.Clear()
                AdvancedParams = Nothing
            End If
            FormName = ""
            If Providers IsNot Nothing Then
                Providers.Clear()
                Providers = Nothing
            End If
            If FormTerms IsNot Nothing Then
                FormTerms.Clear()
                FormTerms = Nothing
            End If
            If MetaResults IsNot Nothing Then
                For Each DT As DataTable In MetaResults.Tables
                    DT.Clear()
                    DT.Dispose()
                    DT = Nothing
                Next
                MetaResults.Clear()
                MetaResults.Dispose()
                MetaResults = Nothing
            End If
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Initial a simple meta search
    ''' </summary>
    ''' <param name="Meta"></param>
    ''' <param name="ProviderGroup"></param>
    ''' <param name="Target"></param>
    ''' <remarks></remarks>
    Public Sub Init(ByVal Meta As Boolean, ByVal ProviderGroup As String, ByVal Target As String)
        Try
            Clear()
            Added = Now()
            SearchMode = SearchModes.SM_SIMPLE
            Me.Meta = Meta
            Me.ProviderGroup = ProviderGroup
            Me.Target = Target
            If Meta Then MetaResults = Data.MakeMetaResultsDataSet()
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Advanced searches are always meta and always get a MetaResults DataSet. The twelve keys are
    ''' copied by name into a new Collection, so the caller's collection must contain every key:
    ''' Collection.Item throws on a missing key, and that exception is caught and logged, leaving
    ''' the entry partly filled.
    ''' </summary>
    Public Sub Init(ByVal ProviderGroup As String, ByVal AdvancedParams As Collection)
        Try
            Clear()
            Added = Now()
            Meta = True
            SearchMode = SearchModes.SM_ADVANCED
            Me.ProviderGroup = ProviderGroup
            Me.AdvancedParams = New Collection
            With Me.AdvancedParams
                .Add(AdvancedParams.Item(sAge), sAge)
                .Add(AdvancedParams.Item("AllWords"), "AllWords")
                .Add(AdvancedParams.Item("AnyWords"), "AnyWords")
                .Add(AdvancedParams.Item(sContent), sContent)
                .Add(AdvancedParams.Item(sDomain), sDomain)
                .Add(AdvancedParams.Item("ExactPhrase"), "ExactPhrase")
                .Add(AdvancedParams.Item(sFormat), sFormat)
                .Add(AdvancedParams.Item(sLanguage), sLanguage)
                .Add(AdvancedParams.Item("LinksTo"), "LinksTo")
                .Add(AdvancedParams.Item(sLocation), sLocation)
                .Add(AdvancedParams.Item("NotWords"), "NotWords")
                .Add(AdvancedParams.Item(sRegion), sRegion)
            End With
            MetaResults = Data.MakeMetaResultsDataSet()
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Terms and provider names are copied element by element into new Collections, so later
    ''' changes to the caller's collections do not alter this entry. Meta stays False from Clear and
    ''' no results DataSet is made.
    ''' </summary>
    Public Sub Init(ByVal FormName As String, ByVal Providers As Collection, ByVal FormTerms As Collection)
        Try
            Clear()
            Added = Now()
            SearchMode = SearchModes.SM_FORM
            Me.FormName = FormName
            Me.FormTerms = New Collection
            For Each TERM As String In FormTerms
                Me.FormTerms.Add(TERM)
            Next
            Me.Providers = New Collection
            For Each Provider As String In Providers
                Me.Providers.Add(Provider)
            Next
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Search-o-matic entries keep the target and a copy of the provider names; no results DataSet
    ''' is made.
    ''' </summary>
    Public Sub Init(ByVal Providers As Collection, ByVal Target As String)
        Try
            Clear()
            Added = Now()
            SearchMode = SearchModes.SM_MATIC
            Me.Target = Target
            Me.Providers = New Collection
            For Each Provider As String In Providers
                Me.Providers.Add(Provider)
            Next
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Shadows the VB Now function inside this class, so Added gets this string. It avoids slashes
    ''' and colons so the label can be a file name: month 3 and day 7 give "03-07-", and a TimeOfDay
    ''' whose first eight characters are 09:05:00 becomes "09-05-00". The last three characters of
    ''' Date.ToString follow, and these depend on the current culture.
    ''' </summary>
    Private Function Now() As String
        Try
            Dim d As Date = Date.Now
            Dim Time As String = Left(d.TimeOfDay.ToString, 8)
            Time = Time.Replace(":", "-")
            Return Pad2(CStr(d.Month)) & "-" & Pad2(CStr(d.Day)) & "-" & d.Year & " " & Time & Right(d.ToString, 3)
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Adds one leading zero unless the length is already two, e.g. "7" becomes "07"; month and day
    ''' values therefore always come out as two digits.
    ''' </summary>
    Private Function Pad2(ByVal Source As String) As String
        Try
            If Len(Source) = 2 Then Return Source
            Return "0" & Source
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
        Return Source
    End Function
    ''' <summary>
    ''' The result is the cache file's base name, so changing the text here changes which file an
    ''' entry maps to. Advanced labels show only five word fields, in Any, All, Exact, Not, Links
    ''' order.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim S As String = "(" & Added & ") "
        Try
            Select Case SearchMode
                Case SearchModes.SM_SIMPLE
                    If Meta Then
                        S &= "Meta - "
                    Else
                        S &= "Web - "
                    End If
                    S &= Target
                Case SearchModes.SM_ADVANCED
                    S &= "Advanced -"
                    If Not AdvancedParams Is Nothing Then
                        If AdvancedParams.Item("AnyWords") <> Nothing Then S &= " Any= " & AdvancedParams.Item("AnyWords")
                        If AdvancedParams.Item("AllWords") <> Nothing Then S &= " All= " & AdvancedParams.Item("AllWords")
                        If AdvancedParams.Item("ExactPhrase") <> Nothing Then S &= " Exact= " & AdvancedParams.Item("ExactPhrase")
                        If AdvancedParams.Item("NotWords") <> Nothing Then S &= " Not= " & AdvancedParams.Item("NotWords")
                        If AdvancedParams.Item("LinksTo") <> Nothing Then S &= " Links= " & AdvancedParams.Item("LinksTo")
                    End If
                Case SearchModes.SM_MATIC
                    S &= "Search-o-Matic - " & Target
                Case SearchModes.SM_HYBRID
                    S &= "Hybrid - " & Target
                Case SearchModes.SM_FORM
                    S &= FormName
            End Select
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
        Return FixFileName(S)
    End Function
    ''' <summary>
    ''' Unlike ToString, covers all twelve advanced fields, joined by AddWord: AnyWords "cat" and
    ''' NotWords "dog" give "Any= cat|Not= dog". Hybrid mode matches no case and returns "".
    ''' </summary>
    Public Function SearchTarget() As String
        Dim T As String = ""
        Try
            Select Case SearchMode
                Case SearchModes.SM_ADVANCED
                    If AdvancedParams IsNot Nothing Then
                        If AdvancedParams.Item("AnyWords") <> Nothing Then AddWord(T, "Any= " & AdvancedParams.Item("AnyWords"))
                        If AdvancedParams.Item("AllWords") <> Nothing Then AddWord(T, "All= " & AdvancedParams.Item("AllWords"))
                        If AdvancedParams.Item("ExactPhrase") <> Nothing Then AddWord(T, "Exact= " & AdvancedParams.Item("ExactPhrase"))
                        If AdvancedParams.Item("NotWords") <> Nothing Then AddWord(T, "Not= " & AdvancedParams.Item("NotWords"))
                        If AdvancedParams.Item(sLanguage) <> Nothing Then AddWord(T, "Language= " & AdvancedParams.Item(sLanguage))
                        If AdvancedParams.Item(sRegion) <> Nothing Then AddWord(T, "Region= " & AdvancedParams.Item(sRegion))
                        If AdvancedParams.Item(sAge) <> Nothing Then AddWord(T, "Age= " & AdvancedParams.Item(sAge))
                        If AdvancedParams.Item(sContent) <> Nothing Then AddWord(T, "Content= " & AdvancedParams.Item(sContent))
                        If AdvancedParams.Item(sDomain) <> Nothing Then AddWord(T, "Domain= " & AdvancedParams.Item(sDomain))
                        If AdvancedParams.Item(sLocation) <> Nothing Then AddWord(T, "Location= " & AdvancedParams.Item(sLocation))
                        If AdvancedParams.Item(sFormat) <> Nothing Then AddWord(T, "Format= " & AdvancedParams.Item(sFormat))
                        If AdvancedParams.Item("LinksTo") <> Nothing Then AddWord(T, "Links= " & AdvancedParams.Item("LinksTo"))
                    End If
                Case SearchModes.SM_MATIC, SearchModes.SM_SIMPLE
                    T = Target
                Case SearchModes.SM_FORM
                    T = FormName
            End Select
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
        Return T
    End Function
    ''' <summary>
    ''' Adds the "|" separator only when text is already present, so the first field has no leading
    ''' separator.
    ''' </summary>
    Private Sub AddWord(ByRef CurrentString As String, ByVal NewEord As String)
        Try
            If Len(CurrentString) > 0 Then
                CurrentString &= "|" & NewEord
            Else
                CurrentString = NewEord
            End If
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' On an exception nothing is returned, so callers get Nothing.
    ''' </summary>
    Public Function FileName() As String
        Try
            Return ToString() & ".xml"
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same label as FileName, prefixed with sCachePath.
    ''' </summary>
    Public Function FullFileName() As String
        Try
            Return sCachePath & ToString() & ".xml"
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Function
End Class
