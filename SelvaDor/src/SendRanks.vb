' Builds a query string of search-engine rank results onto a base URL and loads it in a hidden
' WebBrowser. SendURLRankData appends one "&CODE=..." pair per ranked provider and then one per
' provider with no result, changing the caller's sBaseURL by reference, and then navigates to it.
' ProviderCode turns a provider name into its three-letter code by position in two parallel
' arrays. The browser is created on the first call and reused after that.
Option Strict On
Option Explicit On

Module SendRanks
    Dim wbResults As WebBrowser
    Dim Providers As String() = {"Alexa", "AltaVista", "AOL", "Ask", "Clusty", "EntireWeb" _
        , "Exalead", "Ezilon", "GigaBlast", "Google", "ixQuick", "Izito" _
        , "KillerInfo", "LiveSearch", "Lycos", "Mamma", "MetaCrawler" _
        , "Netscape", "Search", "WalHello", "Yahoo"}

    ''' <summary>
    ''' Parallel to Providers: the code at each index belongs to the provider at the same index, 21
    ''' entries each, so both arrays must be edited together.
    ''' </summary>
    Dim ProvCodes As String() = {"ALX", "ALV", "AOL", "ASK", "CLY", "EWB" _
       , "EXL", "EZI", "GIG", "GGL", "IXQ", "IZT", "KIL", "LVS", "LYC", "MAM" _
       , "MCW", "NSC", "SRC", "WLH", "YHO"}
    ''' <summary>
    ''' Rank pairs are appended before no-show pairs; returns True once navigation is requested, or
    ''' False after showing the exception text.
    ''' </summary>
    Function SendURLRankData(ByVal Ranks As Collection, ByRef sBaseURL As String _
        , ByVal FirstOnly As Boolean, ByVal NoShows As Collection) As Boolean
        Try
            If wbResults Is Nothing Then
                wbResults = New WebBrowser
                wbResults.ScriptErrorsSuppressed = True
            End If

            Dim URLRank As ProviderUrlRank
            For Each URLRank In Ranks
                AddRank(URLRank, sBaseURL, FirstOnly)
            Next

            Dim Provider As String
            For Each Provider In NoShows
                AddNoShow(Provider, sBaseURL)
            Next

            ' Navigate starts the load and returns without waiting for the page.
            wbResults.Navigate(sBaseURL)
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Example: provider "Google" with Ranks 3, 7, 12 appends "&amp;GGL=3,7,12", or "&amp;GGL=3"
    ''' when FirstOnly is True; an empty Ranks appends nothing.
    ''' </summary>
    Sub AddRank(ByVal URLRank As ProviderUrlRank, ByRef sBaseURL As String, ByVal FirstOnly As Boolean)
        Dim LogUse As Boolean = True
        Try
            With URLRank
                If .Ranks.Count > 0 Then
                    sBaseURL &= "&" & ProviderCode(.Provider) & "=" & .Ranks(1).ToString
                    If Not FirstOnly Then
                        Dim iCnt As Short
                        ' Ranks is indexed from 1, so the loop continues after the first rank
                        ' already written.
                        For iCnt = 2 To CShort(.Ranks.Count)
                            sBaseURL &= "," & .Ranks(iCnt).ToString
                        Next
                    End If
                End If
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Sub AddNoShow(ByVal Provider As String, ByRef sBaseURL As String)
        Dim LogUse As Boolean = True
        Try
            ' A no-show is sent as -1, so "Lycos" appends "&LYC=-1".
            sBaseURL &= "&" & ProviderCode(Provider) & "=-1"
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Matching ignores case; a name not in Providers yields an empty code.
    ''' </summary>
    Function ProviderCode(ByVal ProviderName As String) As String
        ProviderName = UCase(ProviderName)
        Dim I As Integer
        For I = LBound(Providers) To UBound(Providers)
            If ProviderName = UCase(Providers(I)) Then Return ProvCodes(I)
        Next
        Return ""
    End Function
End Module
