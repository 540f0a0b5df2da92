' Stands in for the web servers SelvaDor names (the 21 search providers, the site checkers, the
' update server and any other site such as a script's rank-upload address), which are not
' reachable here. One HTTP proxy on 127.0.0.1: SelvaDor's WebBrowser and WebClient reach it
' through http_proxy, so the code keeps its real URLs and every request is answered by host.
' The update server's https is served through the proxy's tunnel (CONNECT) with WebServers.pfx.
'
' Start: mono WebServers.exe [port]   (default port 8480; data files are read beside the exe,
' the request log WebServers.log is written in the working directory)

Module ProxyServer

    Public Const DefaultPort As Integer = 8480
    Public Const LogFileName As String = "WebServers.log"

    Public sDataPath As String
    Private oLogLock As New Object

    ''' <summary>
    ''' One request as it came in: the host and path of its URL, the decoded query values and
    ''' the body of a POST.
    ''' </summary>
    Public Class WebRequestInfo
        Public Method As String
        Public URL As String
        Public Host As String
        Public Path As String
        Public Query As String
        Public Params As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public Body As String = ""
    End Class

    ''' <summary>
    ''' What is sent back: status line, content type and body bytes, and a note for the log.
    ''' </summary>
    Public Class WebReply
        Public Status As String = "200 OK"
        Public ContentType As String = "text/html; charset=utf-8"
        Public Body As Byte()
        Public Note As String = ""

        Public Sub New(ByVal Html As String, ByVal Note As String)
            Me.Body = Encoding.UTF8.GetBytes(Html)
            Me.Note = Note
        End Sub

        Public Sub New(ByVal Status As String, ByVal ContentType As String, ByVal Body As Byte(), ByVal Note As String)
            Me.Status = Status
            Me.ContentType = ContentType
            Me.Body = Body
            Me.Note = Note
        End Sub
    End Class

    Public Sub Main(ByVal Args As String())
        Dim iPort As Integer = DefaultPort
        Dim tlListener As TcpListener
        Try
            If Args.Length > 0 AndAlso IsNumeric(Args(0)) Then iPort = CInt(Args(0))
            sDataPath = AppDomain.CurrentDomain.BaseDirectory
            If Right(sDataPath, 1) <> Path.DirectorySeparatorChar Then sDataPath &= Path.DirectorySeparatorChar

            LoadCorpus(sDataPath & "corpus.txt")
            LoadCorpus(sDataPath & "ads.txt", True)
            LoadFlaggedDomains(sDataPath & "flagged.txt")
            MakeUpdateCertificate()

            tlListener = New TcpListener(IPAddress.Loopback, iPort)
            tlListener.Start()
            WriteLog("Listening on 127.0.0.1:" & iPort & " (" & CorpusCount() & " corpus entries, data in " & sDataPath & ")")

            Do
                Dim tcClient As TcpClient = tlListener.AcceptTcpClient()
                ThreadPool.QueueUserWorkItem(AddressOf ServeClient, tcClient)
            Loop
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads one request from the connection, answers it and closes the connection.
    ''' </summary>
    Private Sub ServeClient(ByVal State As Object)
        Dim tcClient As TcpClient = CType(State, TcpClient)
        Dim oRequest As WebRequestInfo = Nothing
        Dim oReply As WebReply
        Try
            tcClient.ReceiveTimeout = 30000
            Dim nsStream As Stream = tcClient.GetStream()
            oRequest = ReadRequest(nsStream)
            If oRequest Is Nothing Then Exit Sub
            ' The update server's secure tunnel is answered here, with its certificate (see
            ' MakeUpdateCertificate).
            If oRequest.Method = "CONNECT" AndAlso (oRequest.Host = "dl.example" Or oRequest.Host = "downloads.example") AndAlso crtUpdateServer IsNot Nothing Then
                Dim bEstablished As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
                nsStream.Write(bEstablished, 0, bEstablished.Length)
                Dim ssTunnel As New Security.SslStream(nsStream)
                ssTunnel.AuthenticateAsServer(crtUpdateServer)
                nsStream = ssTunnel
                oRequest = ReadRequest(nsStream)
                If oRequest Is Nothing Then Exit Sub
                oRequest.URL = "https" & Mid(oRequest.URL, 5)
            End If

            oReply = Answer(oRequest)

            Dim sHead As String = "HTTP/1.1 " & oReply.Status & vbCrLf & _
                                  "Content-Type: " & oReply.ContentType & vbCrLf & _
                                  "Content-Length: " & oReply.Body.Length & vbCrLf & _
                                  "Cache-Control: no-cache" & vbCrLf & _
                                  "Connection: close" & vbCrLf & vbCrLf
            Dim bHead As Byte() = Encoding.ASCII.GetBytes(sHead)
            nsStream.Write(bHead, 0, bHead.Length)
            If oRequest.Method <> "HEAD" Then nsStream.Write(oReply.Body, 0, oReply.Body.Length)
            nsStream.Flush()

            WriteLog(oRequest.Method & " " & oRequest.URL & " -> " & Left(oReply.Status, 3) & " " & oReply.Note & _
                     IIf(oRequest.Body <> "", " [body: " & oRequest.Body & "]", ""))
        Catch ex As Exception
            If oRequest Is Nothing Then
                LogError(ex)
            Else
                LogError(ex, oRequest.URL)
            End If
        Finally
            Try
                tcClient.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Parses the request line, headers and body. A proxy request names the whole URL on the
    ''' request line; a direct one names only the path and the host comes from the Host header.
    ''' </summary>
    Private Function ReadRequest(ByVal nsStream As Stream) As WebRequestInfo
        Dim msHead As New MemoryStream
        Dim iByte As Integer
        Dim bHead As Byte()
        Dim iEnd As Integer
        Try
            ' Read up to the blank line (CR LF CR LF) that ends the headers.
            Do
                iByte = nsStream.ReadByte()
                If iByte < 0 Then Exit Do
                msHead.WriteByte(CByte(iByte))
                iEnd = CInt(msHead.Length)
                If iEnd >= 4 Then
                    bHead = msHead.GetBuffer()
                    If bHead(iEnd - 4) = 13 And bHead(iEnd - 3) = 10 And bHead(iEnd - 2) = 13 And bHead(iEnd - 1) = 10 Then Exit Do
                End If
                If iEnd > 65536 Then Exit Do
            Loop
            If msHead.Length = 0 Then Return Nothing

            Dim sLines As String() = Split(Encoding.ASCII.GetString(msHead.ToArray()), vbCrLf)
            Dim sParts As String() = Split(sLines(0), " ")
            If sParts.Length < 2 Then Return Nothing

            Dim oRequest As New WebRequestInfo
            oRequest.Method = UCase(sParts(0))
            Dim sTarget As String = sParts(1)
            Dim sHostHeader As String = ""
            Dim iLength As Integer = 0
            For Each sLine As String In sLines
                If InStr(sLine, "Host:", CompareMethod.Text) = 1 Then sHostHeader = Trim(Mid(sLine, 6))
                If InStr(sLine, "Content-Length:", CompareMethod.Text) = 1 Then iLength = CInt(Val(Mid(sLine, 16)))
            Next

            If InStr(sTarget, "://") <> 0 Then
                ' Absolute URL as a proxy is asked: http://host[:port]/path?query
                Dim sRest As String = Mid(sTarget, InStr(sTarget, "://") + 3)
                Dim iSlash As Integer = InStr(sRest, "/")
                If iSlash = 0 Then
                    oRequest.Host = sRest
                    sTarget = "/"
                Else
                    oRequest.Host = Left(sRest, iSlash - 1)
                    sTarget = Mid(sRest, iSlash)
                End If
            Else
                oRequest.Host = sHostHeader
            End If
            If InStr(oRequest.Host, ":") <> 0 Then oRequest.Host = Left(oRequest.Host, InStr(oRequest.Host, ":") - 1)
            oRequest.Host = LCase(oRequest.Host)

            Dim iQuestion As Integer = InStr(sTarget, "?")
            If iQuestion = 0 Then
                oRequest.Path = sTarget
                oRequest.Query = ""
            Else
                oRequest.Path = Left(sTarget, iQuestion - 1)
                oRequest.Query = Mid(sTarget, iQuestion + 1)
            End If
            oRequest.URL = "http://" & oRequest.Host & sTarget
            ParseQuery(oRequest.Query, oRequest.Params)

            If iLength > 0 Then
                Dim bBody(iLength - 1) As Byte
                Dim iRead As Integer = 0
                Do While iRead < iLength
                    Dim iCount As Integer = nsStream.Read(bBody, iRead, iLength - iRead)
                    If iCount <= 0 Then Exit Do
                    iRead += iCount
                Loop
                oRequest.Body = Encoding.UTF8.GetString(bBody, 0, iRead)
                If oRequest.Method = "POST" Then ParseQuery(oRequest.Body, oRequest.Params)
            End If

            Return oRequest
        Catch ex As Exception
            LogError(ex)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Splits name=value pairs on "&amp;" and decodes both ("+" is a space). The first of two
    ''' equal names wins.
    ''' </summary>
    Public Sub ParseQuery(ByVal Query As String, ByVal Params As Dictionary(Of String, String))
        Try
            For Each sPair As String In Split(Query, "&")
                If sPair <> "" Then
                    Dim iEqual As Integer = InStr(sPair, "=")
                    Dim sName As String
                    Dim sValue As String = ""
                    If iEqual = 0 Then
                        sName = WebUtility.UrlDecode(sPair)
                    Else
                        sName = WebUtility.UrlDecode(Left(sPair, iEqual - 1))
                        sValue = WebUtility.UrlDecode(Mid(sPair, iEqual + 1))
                    End If
                    If Not Params.ContainsKey(sName) Then Params.Add(sName, sValue)
                End If
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the server by the request's host: a search provider, a site checker, the update
    ''' server, or a plain page for any other site.
    ''' </summary>
    Private Function Answer(ByVal oRequest As WebRequestInfo) As WebReply
        Try
            If oRequest.Method = "CONNECT" Then
                Return New WebReply("501 Not Implemented", "text/plain", Encoding.ASCII.GetBytes("Secure tunnels are not served here."), "tunnel refused")
            End If

            Dim sProvider As String = ProviderOfRequest(oRequest)
            If sProvider <> "" Then Return ResultPage(sProvider, oRequest)

            Select Case oRequest.Host
                Case "www.siteadvisor.com", "siteadvisor.com", "safeweb.norton.com", "www.mywot.com", "mywot.com"
                    Dim oReport As WebReply = SiteReport(oRequest)
                    If oReport IsNot Nothing Then Return oReport
                Case "dl.example", "downloads.example"
                    Return UpdateFile(oRequest)
            End Select

            Return PlainPage(oRequest)
        Catch ex As Exception
            LogError(ex, oRequest.URL)
            Return New WebReply("500 Internal Server Error", "text/plain", Encoding.ASCII.GetBytes(ex.Message), "error")
        End Try
    End Function

    ''' <summary>
    ''' Any other page: a corpus entry's own page when the URL is one of the corpus results,
    ''' otherwise a page made from the words of its address. The request is logged by the caller,
    ''' so a rank upload's values are kept in the log.
    ''' </summary>
    Private Function PlainPage(ByVal oRequest As WebRequestInfo) As WebReply
        Dim sbHtml As New StringBuilder
        Dim sTitle As String
        Dim sNote As String
        Try
            Dim oEntry As CorpusEntry = FindEntryByURL(oRequest.URL)
            If oEntry IsNot Nothing Then
                sTitle = oEntry.Title
                sNote = "page of corpus entry"
                sbHtml.Append("<P>" & HtmlText(oEntry.Description) & "</P>" & vbCrLf)
                sbHtml.Append("<P>" & HtmlText(EntryArticle(oEntry)) & "</P>" & vbCrLf)
            Else
                sTitle = oRequest.Host
                sNote = "plain page"
                sbHtml.Append("<P>This is the page " & HtmlText(oRequest.Host & oRequest.Path) & " on the site " & HtmlText(oRequest.Host) & ".</P>" & vbCrLf)
                If oRequest.Params.Count > 0 Then
                    sbHtml.Append("<P>The request carried these values:</P>" & vbCrLf & "<UL>" & vbCrLf)
                    For Each kvParam As KeyValuePair(Of String, String) In oRequest.Params
                        sbHtml.Append("<LI>" & HtmlText(kvParam.Key) & " = " & HtmlText(kvParam.Value) & "</LI>" & vbCrLf)
                    Next
                    sbHtml.Append("</UL>" & vbCrLf)
                    sNote &= " (values logged)"
                End If
                sbHtml.Append("<P>Pages of this site are served from a local copy, so what it shows is only a short summary of its address.</P>" & vbCrLf)
            End If
            sbHtml.Append("<P>Copyright " & HtmlText(oRequest.Host) & "</P>" & vbCrLf)
            Return New WebReply("<HTML><HEAD><TITLE>" & HtmlText(sTitle) & "</TITLE></HEAD>" & vbCrLf & _
                                "<BODY>" & vbCrLf & "<H1>" & HtmlText(sTitle) & "</H1>" & vbCrLf & sbHtml.ToString() & "</BODY></HTML>", sNote)
        Catch ex As Exception
            LogError(ex, oRequest.URL)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Text for HTML: &amp;, &lt;, &gt; and quotes escaped, characters past ASCII as numeric
    ''' references.
    ''' </summary>
    Public Function HtmlText(ByVal Text As String) As String
        Try
            Return WebUtility.HtmlEncode(Text)
        Catch ex As Exception
            LogError(ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' A query value for a link's address: "red shoes" gives "red+shoes".
    ''' </summary>
    Public Function UrlArg(ByVal Text As String) As String
        Try
            Return Uri.EscapeDataString(Text).Replace("%20", "+")
        Catch ex As Exception
            LogError(ex)
        End Try
        Return ""
    End Function

    Public Sub WriteLog(ByVal Line As String)
        Try
            Dim sLine As String = Format(Now, "yyyy-MM-dd HH:mm:ss") & "  " & Line
            SyncLock oLogLock
                Console.WriteLine(sLine)
                File.AppendAllText(Path.Combine(Environment.CurrentDirectory, LogFileName), sLine & Environment.NewLine)
            End SyncLock
        Catch
        End Try
    End Sub

    Public Sub LogError(ByVal ex As Exception, Optional ByVal Msg As String = "")
        WriteLog("ERROR " & IIf(Msg <> "", Msg & ": ", "") & ex.ToString())
    End Sub

End Module
