Imports System.Web

''' <summary>
''' Methods related to actually performing a search.
''' </summary>
''' <remarks></remarks>
Module Search
    ''' <summary>
    ''' Gets a URL ready to pass to the search engine
    ''' </summary>
    ''' <param name="URL">The raw URL from the Providers collection, including placeholders for the search term
    ''' </param>
    ''' <param name="Target"></param>
    ''' <param name="Provider"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PrepURL(ByVal URL As String, ByVal Target As String, ByVal Provider As Provider) As String
        ' A Nothing Provider throws here; the error is logged and the function returns
        ' Nothing.
        Try
            Return PrepURL(URL, Target, Provider.SpaceMask, Provider.Sizes)
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Prepares this URL for the matching search engine
    ''' - replace the T portion with the current matic target
    ''' - modify the space mask with the provided char or +
    ''' </summary>
    ''' <param name="URL"></param>
    ''' <param name="Target"></param>
    ''' <param name="SpaceMask">What to replace space with - legacy users have ```, Better_Google has +
    ''' </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PrepURL(ByVal URL As String, ByVal Target As String, ByVal SpaceMask As String, ByVal PageSizes As Collection) As String
        Try
            ' A template ending in *** loses those three characters and is returned with no
            ' target, size, zip or date filled in.
            If Right(URL, 3) = "***" Then ' special handling for something like Google Alerts
                Return Left(URL, Len(URL) - 3)
            End If
            ' if URL doesn't include one of the placeholders, see if we should just tack one on the end
            If InStr(URL, "~~~") = 0 And InStr(URL, "```") = 0 And InStr(URL, "@@@") = 0 Then URL &= "~~~" 'default to append target at end i.e. Google
            ' replace the Target Search Term placeholder with the search terms
            ' Spaces are kept as spaces here so the space mask below still applies to them.
            Target = Replace(HttpUtility.UrlEncode(Target), "+", " ")
            URL = Replace(URL, "```", Target)
            ' Both ``` and ~~~ take the target. A template holding only @@@ gets no ~~~
            ' appended, so the target is left out.
            URL = Replace(URL, "~~~", Target)
            ' fill in current number of results if the provider supports and user has specified
            If InStr(URL, "$$$") > 0 Then
                URL = Replace(URL, "$$$", BiggestPageSize(PageSizes).ToString)
            End If
            ' fill in current zip if the provider supports and user has specified
            If InStr(URL, "@@@") > 0 Then
                ' Nothing and an empty string both count as unset, so cancelling the prompt
                ' leaves it empty and it asks again next time.
                If LocalZip = Nothing Then
                    LocalZip = InputBox("Enter the local Zip Code (Use the Options dialog to set this permanently")
                End If
                URL = Replace(URL, "@@@", LocalZip)
            End If
            ' fill in current date (USA)
            If InStr(URL, "^^^:", Microsoft.VisualBasic.CompareMethod.Text) Then Call DateFill(URL)
            ' Many engines want spaces replaced with something: + for Google, - for AOL, etc.
            If SpaceMask = Nothing Then SpaceMask = "+"
            ' This runs after every substitution, so spaces in the target and zip are masked
            ' too: with + the target red shoes becomes red+shoes.
            Return Replace(URL, " ", SpaceMask)
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Looks at what sort of pages this provider supports, return the biggest which is the same or greater than what the user wants
    ''' </summary>
    ''' <param name="Sizes"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BiggestPageSize(ByVal Sizes As Collection, Optional ByVal DefaultSize As Int16 = 10) As Int16
        Try
            If Sizes Is Nothing OrElse Sizes.Count = Nothing Then
                ' -1 means no default. Then a missing or empty Sizes gives 10.
                If DefaultSize <> -1 Then Return DefaultSize
                Return 10
            End If
            ' find the first one that is biggest or equal to our chosen results length
            ' mostly this'll be 10 and only the newer ones will have maybe 20, 50, 100
            For Each CR As Int16 In Sizes
                ' This returns the first size in collection order that reaches
                ' ResultLimitProvider, so Sizes must be ascending: with 10, 20, 50 and a limit
                ' of 15 it gives 20.
                If CR >= ResultLimitProvider Then Return CR
            Next
            ' No size is large enough. Collection is 1-based, so this is the last entry, e.g.
            ' 50 for a limit of 100.
            Return CShort(Sizes(Sizes.Count).ToString) 'maybe like 100
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Function
    ''' <summary>
    ''' does special processing to turn "^^^" into the current date
    ''' </summary>
    ''' <param name="URL"></param>
    ''' <remarks></remarks>
    Public Sub DateFill(ByRef URL As String)
        Try
            Dim Today As Date = Date.Now
            Dim Pos As Int16 = InStr(URL, "^^^:", Microsoft.VisualBasic.CompareMethod.Text)
            If Pos = Nothing Then Return
            Dim ThisDate As String
            ' Pos + 4 is the format letter after ^^^:, so at least one character must follow
            ' the colon.
            If Len(URL) >= Pos + 4 Then
                ThisDate = Mid(URL, Pos, 5)
                Select Case Right(ThisDate, 1)
                    Case "A"
                        ' Replace swaps every copy of this exact token. Month and day are not
                        ' padded, so March 5 gives 3/5/ then the year.
                        URL = URL.Replace(ThisDate, Today.Month.ToString & "/" & Today.Day.ToString & "/" & Today.Year.ToString)
                    Case "B"
                        URL = URL.Replace(ThisDate, Today.Month.ToString & "-" & Today.Day.ToString & "-" & Today.Year.ToString)
                    Case "C"
                        ' Year, month and day with no separators: March 5 gives the year then
                        ' 0305. Any other letter leaves the token unchanged.
                        URL = URL.Replace(ThisDate, Today.Year.ToString & Pad2(Today.Month.ToString) & Pad2(Today.Day.ToString))
                End Select
            End If
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' zero pads a string so it's always 2. Probably should go into GlobalFunctions
    ''' </summary>
    ''' <param name="Source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Pad2(ByVal Source As String) As String
        Try
            ' Any other length gets a single leading zero, so 5 gives 05 but an empty string
            ' gives 0.
            If Len(Source) = 2 Then Return Source
            Return "0" & Source
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
        Return ""
    End Function
End Module
