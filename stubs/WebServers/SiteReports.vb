' Stands in for the site checkers' web servers (siteadvisor, safeweb.norton, mywot) and the update
' server (dl.example, downloads.example), which are not reachable here. A checker's verdict on a
' site comes from flagged.txt beside the exe (one domain a line, then what was found on it); the
' update server hands out the files of the updates folder beside the exe, over http or https.

Module SiteReports

    Private dicFlagged As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Reads the flagged domains: "domain what-was-found" per line, # starts a comment.
    ''' </summary>
    Public Sub LoadFlaggedDomains(ByVal FileName As String)
        Try
            For Each sLine As String In File.ReadAllLines(FileName)
                sLine = Trim(sLine)
                If sLine <> "" And Left(sLine, 1) <> "#" Then
                    Dim iSpace As Integer = InStr(sLine, " ")
                    If iSpace = 0 Then
                        dicFlagged(LCase(sLine)) = "security risks"
                    Else
                        dicFlagged(LCase(Left(sLine, iSpace - 1))) = Trim(Mid(sLine, iSpace + 1))
                    End If
                End If
            Next
        Catch ex As Exception
            LogError(ex, FileName)
        End Try
    End Sub

    ''' <summary>
    ''' The host of a checked address ("www.site.com/page" gives "www.site.com").
    ''' </summary>
    Private Function CheckedDomain(ByVal Target As String) As String
        Try
            Target = WebUtility.UrlDecode(Target)
            If InStr(Target, "://") <> 0 Then Target = Mid(Target, InStr(Target, "://") + 3)
            If InStr(Target, "/") <> 0 Then Target = Left(Target, InStr(Target, "/") - 1)
            Return LCase(Trim(Target))
        Catch ex As Exception
            LogError(ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' What the list says was found on the domain or a domain above it, or "" for a clean site.
    ''' </summary>
    Private Function FlaggedReason(ByVal Domain As String) As String
        Try
            Dim sName As String = Domain
            Do While sName <> ""
                If dicFlagged.ContainsKey(sName) Then Return dicFlagged(sName)
                If InStr(sName, ".") = 0 Then Exit Do
                sName = Mid(sName, InStr(sName, ".") + 1)
            Loop
        Catch ex As Exception
            LogError(ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' A score from 0 to 99 for a domain: high for a clean site, low for a flagged one, the same
    ''' every time for the same domain.
    ''' </summary>
    Private Function TrustScore(ByVal Domain As String, ByVal Flagged As Boolean) As Integer
        Dim iSum As Integer = 0
        For Each chLetter As Char In Domain
            iSum += AscW(chLetter)
        Next
        If Flagged Then Return 5 + iSum Mod 30
        Return 76 + iSum Mod 24
    End Function

    ''' <summary>
    ''' The report page of the checker the request is for, or Nothing when the address is not a
    ''' report address of that checker.
    ''' </summary>
    Public Function SiteReport(ByVal oRequest As WebRequestInfo) As WebReply
        Dim sDomain As String
        Dim sReason As String
        Dim colLines As New List(Of String)
        Dim sChecker As String
        Try
            If oRequest.Host.EndsWith("siteadvisor.com") And LCase(Left(oRequest.Path, 7)) = "/sites/" Then
                sChecker = "McAfee SiteAdvisor"
                sDomain = CheckedDomain(Mid(oRequest.Path, 8))
                sReason = FlaggedReason(sDomain)
                colLines.Add("<H1>McAfee SiteAdvisor</H1>")
                colLines.Add("<P>Site report for " & HtmlText(sDomain) & "</P>")
                If sReason = "" Then
                    colLines.Add("<P>McAfee SiteAdvisor tested " & HtmlText(sDomain) & " and didn't find any significant problems.</P>")
                Else
                    colLines.Add("<P>Warning: McAfee SiteAdvisor tested " & HtmlText(sDomain) & " and found " & HtmlText(sReason) & ".</P>")
                End If
            ElseIf oRequest.Host = "safeweb.norton.com" And LCase(oRequest.Path) = "/report/show" Then
                sChecker = "Norton Safe Web"
                sDomain = ""
                If oRequest.Params.ContainsKey("url") Then sDomain = CheckedDomain(oRequest.Params("url"))
                sReason = FlaggedReason(sDomain)
                colLines.Add("<H1>Norton Safe Web</H1>")
                colLines.Add("<P>Safe Web report for " & HtmlText(sDomain) & "</P>")
                If sReason = "" Then
                    colLines.Add("<P>Summary: Safe</P>")
                    colLines.Add("<P>Norton Safe Web analyzed " & HtmlText(sDomain) & " for safety and security problems and didn't find any significant problems.</P>")
                Else
                    colLines.Add("<P>Summary: Warning</P>")
                    colLines.Add("<P>Norton Safe Web found threats on " & HtmlText(sDomain) & ": " & HtmlText(sReason) & ".</P>")
                End If
            ElseIf oRequest.Host.EndsWith("mywot.com") And LCase(Left(oRequest.Path, 14)) = "/en/scorecard/" Then
                sChecker = "Web Of Trust"
                sDomain = CheckedDomain(Mid(oRequest.Path, 15))
                sReason = FlaggedReason(sDomain)
                Dim iScore As Integer = TrustScore(sDomain, sReason <> "")
                colLines.Add("<H1>WOT Scorecard</H1>")
                colLines.Add("<P>Reputation of " & HtmlText(sDomain) & "</P>")
                colLines.Add("<P>Reputation: Trustworthiness " & iScore & "</P>")
                colLines.Add("<P>Vendor reliability " & iScore & "</P>")
                colLines.Add("<P>Privacy " & Math.Max(0, iScore - 3) & "</P>")
                colLines.Add("<P>Child safety " & Math.Min(99, iScore + 2) & "</P>")
                If sReason <> "" Then colLines.Add("<P>Comments by users: " & HtmlText(sReason) & ".</P>")
            Else
                Return Nothing
            End If

            Return New WebReply("<HTML><HEAD><TITLE>" & HtmlText(sChecker & " - " & sDomain) & "</TITLE></HEAD>" & vbCrLf & _
                                "<BODY>" & vbCrLf & String.Join(vbCrLf, colLines.ToArray()) & vbCrLf & "</BODY></HTML>", _
                                sChecker & " report on " & sDomain & ": " & IIf(sReason = "", "no problems", sReason))
        Catch ex As Exception
            LogError(ex, oRequest.URL)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' The update server: /updates/app/&lt;file&gt; and /updates/product/&lt;file&gt; give the file
    ''' of that name from the updates folder; anything else is not found.
    ''' </summary>
    Public Function UpdateFile(ByVal oRequest As WebRequestInfo) As WebReply
        Try
            Dim sPath As String = oRequest.Path
            Dim sName As String = ""
            If LCase(Left(sPath, 13)) = "/updates/app/" Then
                sName = WebUtility.UrlDecode(Mid(sPath, 14))
            ElseIf LCase(Left(sPath, 17)) = "/updates/product/" Then
                sName = WebUtility.UrlDecode(Mid(sPath, 18))
            End If
            If sName <> "" And sName.IndexOfAny(New Char() {"/"c, "\"c}) < 0 And InStr(sName, "..") = 0 Then
                Dim sFile As String = sDataPath & "updates" & Path.DirectorySeparatorChar & sName
                If File.Exists(sFile) Then
                    Dim sType As String = "application/octet-stream"
                    Select Case LCase(Path.GetExtension(sName))
                        Case ".xml" : sType = "text/xml"
                        Case ".rtf" : sType = "application/rtf"
                        Case ".txt" : sType = "text/plain"
                    End Select
                    Return New WebReply("200 OK", sType, File.ReadAllBytes(sFile), "update file " & sName)
                End If
            End If
            Return New WebReply("404 Not Found", "text/html; charset=utf-8", _
                                Encoding.UTF8.GetBytes("<HTML><HEAD><TITLE>404 Not Found</TITLE></HEAD><BODY><H1>Not Found</H1><P>" & _
                                                       HtmlText(oRequest.Path) & " is not on this server.</P></BODY></HTML>"), "not found")
        Catch ex As Exception
            LogError(ex, oRequest.URL)
        End Try
        Return Nothing
    End Function

    Public crtUpdateServer As Security.Cryptography.X509Certificates.X509Certificate2

    ''' <summary>
    ''' The update server's certificate for its https (dl.example, downloads.example): made once
    ''' with openssl as WebServers.pfx beside the exe, and added to this user's Mono trust store
    ''' with cert-sync, as a real server's certificate is trusted through its authority. Its own
    ''' organisation name keeps it apart from another copy's certificate in the store. It is read
    ''' once, into crtUpdateServer (Nothing when it could not be made).
    ''' </summary>
    Public Sub MakeUpdateCertificate()
        Try
            If Not File.Exists(sDataPath & "WebServers.pfx") Then
                Dim sKey As String = sDataPath & "WebServers.key"
                Dim sCert As String = sDataPath & "WebServers.crt"
                RunTool("openssl", "req", "-x509", "-newkey", "rsa:2048", "-nodes", "-days", "3650", "-keyout", sKey, "-out", sCert, _
                        "-subj", "/O=" & Guid.NewGuid().ToString("N") & "/CN=dl.example", "-addext", "subjectAltName=DNS:dl.example,DNS:downloads.example")
                ' Mono reads a PKCS#12 file only in the older ciphers.
                RunTool("openssl", "pkcs12", "-export", "-in", sCert, "-inkey", sKey, "-out", sDataPath & "WebServers.pfx", "-passout", "pass:", _
                        "-keypbe", "PBE-SHA1-3DES", "-certpbe", "PBE-SHA1-3DES", "-macalg", "sha1")
                RunTool("cert-sync", "--user", sCert)
            End If
            crtUpdateServer = New Security.Cryptography.X509Certificates.X509Certificate2(sDataPath & "WebServers.pfx")
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub RunTool(ByVal Tool As String, ByVal ParamArray Args() As String)
        Dim psi As New Diagnostics.ProcessStartInfo(Tool, """" & String.Join(""" """, Args) & """")
        psi.UseShellExecute = False
        psi.RedirectStandardError = True
        psi.RedirectStandardOutput = True
        Using prcTool As Diagnostics.Process = Diagnostics.Process.Start(psi)
            prcTool.StandardOutput.ReadToEnd()
            Dim sErrors As String = prcTool.StandardError.ReadToEnd()
            prcTool.WaitForExit()
            If prcTool.ExitCode <> 0 Then WriteLog("ERROR " & Tool & ": " & sErrors)
        End Using
    End Sub

End Module
