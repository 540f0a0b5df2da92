' Stands in for the WebBrowser engine (Mono's libgluezilla/gecko engine, which Debian does not ship,
' so Mono's WebBrowser does nothing): the engine behind WebBrowser's proxy. It fetches pages with
' HttpWebRequest (so http_proxy is honoured), builds their page model and raises the load events
' on the UI thread. It lays nothing out: the control shows the page as its text.
Namespace Mono.WebKit

    Friend Class BrowserEngine

        Friend Shared ReadOnly Cookies As New CookieContainer()
        Private uiContext As SynchronizationContext
        Private currentDocument As DomDocument
        Private ReadOnly browserNavigation As BrowserNavigation
        Private ReadOnly browserWindow As BrowserWindow
        Private navigationId As Integer
        Private isShutDown As Boolean
        Friend hostControl As System.Windows.Forms.WebBrowser
        Private pageView As TextBox      ' the page is shown as its text

        Public Sub New()
            browserNavigation = New BrowserNavigation(Me)
            browserWindow = New BrowserWindow(Me)
        End Sub

        ' Called by WebBrowserBase once the control has its handle, so the WinForms context of the
        ' UI thread is current here. It must give True, or the control never listens to the events.
        Public Function Load(ByVal handle As IntPtr, ByVal width As Integer, ByVal height As Integer) As Boolean
            uiContext = SynchronizationContext.Current
            currentDocument = HtmlParser.Parse(Me, "", "about:blank")     ' DocumentText may be set before any navigation
            hostControl = TryCast(Control.FromHandle(handle), System.Windows.Forms.WebBrowser)
            If hostControl IsNot Nothing Then
                ' A WebBrowser never disposed is finalised at exit, and its call to Shutdown through the
                ' proxy then fails and ends the program with an error; that call has nothing to free.
                GC.SuppressFinalize(hostControl)
                pageView = New TextBox With {.Multiline = True, .ReadOnly = True, .BackColor = Color.White, .BorderStyle = BorderStyle.None,
                                             .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill}
                hostControl.Controls.Add(pageView)
                ' The page's text is all the control shows, so the control's own menu is the text's menu.
                pageView.ContextMenu = Nothing      ' Mono's TextBox has an edit menu, which comes before a ContextMenuStrip
                pageView.ContextMenuStrip = hostControl.ContextMenuStrip
                AddHandler hostControl.ContextMenuStripChanged, Sub(sender, e) pageView.ContextMenuStrip = hostControl.ContextMenuStrip
                AddHandler pageView.MouseDown, AddressOf PageViewMouseDown
                ' Mono's WebBrowser.DocumentTitle gives "" until WebBrowser.Document has been read after
                ' the load; reading it before any other handler of DocumentCompleted lets it answer as IE's.
                AddHandler hostControl.DocumentCompleted, Sub(sender, e)
                                                              Dim loadedDocument As Object = hostControl.Document
                                                          End Sub
            End If
            Return True
        End Function

        ' A press on a link's text focuses that link, as a press in a laid-out page does; elsewhere the
        ' body is the active element again.
        Private Sub PageViewMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim index As Integer = pageView.GetCharIndexFromPosition(e.Location)
            Dim start As Integer = 0
            currentDocument.activeElement = Nothing
            For Each link As DomElement In currentDocument.bodyElement.ByTag("a")
                Dim text As String = link.InnerText
                Dim found As Integer = If(text.Length = 0, -1, pageView.Text.IndexOf(text, start, StringComparison.Ordinal))
                If found < 0 Then Continue For
                If index >= found AndAlso index < found + text.Length Then
                    link.Focus()
                    Return
                End If
                start = found + text.Length
            Next
        End Sub

        Public Sub Shutdown()
            isShutDown = True
            Interlocked.Increment(navigationId)
        End Sub

        Public ReadOnly Property Initialized As Boolean = True
        Public Property Offline As Boolean

        Public ReadOnly Property Window As IWindow
            Get
                Return browserWindow
            End Get
        End Property

        Public ReadOnly Property Document As IDocument
            Get
                Return currentDocument
            End Get
        End Property

        Public ReadOnly Property Navigation As INavigation
            Get
                Return browserNavigation
            End Get
        End Property

        Public Sub FocusIn(ByVal focus As FocusOption)
        End Sub

        Public Sub FocusOut()
        End Sub

        Public Sub Activate()
        End Sub

        Public Sub Deactivate()
        End Sub

        Public Sub Resize(ByVal width As Integer, ByVal height As Integer)
        End Sub

        Public Sub ExecuteScript(ByVal script As String)
        End Sub

        ' WebBrowser.DocumentStream hands its bytes here.
        Public Sub Render(ByVal data() As Byte)
            LoadHtml(Encoding.UTF8.GetString(data), "about:blank")
        End Sub

        Public Sub Render(ByVal html As String)
            LoadHtml(html, "about:blank")
        End Sub

        Public Sub Render(ByVal html As String, ByVal uri As String, ByVal contentType As String)
            LoadHtml(html, uri)
        End Sub

        Public Event KeyDown As NodeEventHandler
        Public Event KeyPress As NodeEventHandler
        Public Event KeyUp As NodeEventHandler
        Public Event MouseClick As NodeEventHandler
        Public Event MouseDoubleClick As NodeEventHandler
        Public Event MouseDown As NodeEventHandler
        Public Event MouseEnter As NodeEventHandler
        Public Event MouseLeave As NodeEventHandler
        Public Event MouseMove As NodeEventHandler
        Public Event MouseUp As NodeEventHandler
        Public Event Focus As EventHandler
        Public Event Alert As AlertEventHandler
        Public Event LoadStarted As LoadStartedEventHandler
        Public Event LoadCommited As LoadCommitedEventHandler
        Public Event ProgressChanged As ProgressChangedEventHandler
        Public Event LoadFinished As LoadFinishedEventHandler
        Public Event StatusChanged As StatusChangedEventHandler
        Public Event SecurityChanged As SecurityChangedEventHandler
        Public Event ContextMenuShown As ContextMenuEventHandler
        Public Event NavigationRequested As NavigationRequestedEventHandler

        ' Its handler gives a value, which no VB event may have: WebBrowser's proxy calls these two
        ' by name. No page here opens a window, so nothing raises it.
        Private createNewWindowHandlers As CreateNewWindowEventHandler

        Public Sub add_CreateNewWindow(ByVal handler As CreateNewWindowEventHandler)
            createNewWindowHandlers = CType([Delegate].Combine(createNewWindowHandlers, handler), CreateNewWindowEventHandler)
        End Sub

        Public Sub remove_CreateNewWindow(ByVal handler As CreateNewWindowEventHandler)
            createNewWindowHandlers = CType([Delegate].Remove(createNewWindowHandlers, handler), CreateNewWindowEventHandler)
        End Sub

        ' All the control sees happens later on its UI thread, as IE's events come from the message loop.
        Private Sub Post(ByVal work As Action)
            Dim callback As SendOrPostCallback = Sub(state) If Not isShutDown Then work()
            If uiContext Is Nothing Then callback(Nothing) Else uiContext.Post(callback, Nothing)
        End Sub

        Friend Sub LoadHtml(ByVal html As String, ByVal url As String)
            Start(url, Function() html)
        End Sub

        Friend Sub Go(ByVal url As String)
            url = Trim(url)
            If url.Length = 0 OrElse url = "about:blank" Then
                Start("about:blank", Function() "")
                Return
            End If
            If Not Regex.IsMatch(url, "^[a-zA-Z][a-zA-Z0-9+.-]*:") Then url = "http://" & url    ' as IE completes a bare address
            Start(url, Nothing)
        End Sub

        ' One navigation: LoadStarted, the fetch on a pool thread, then on the UI thread the page
        ' model and LoadCommited, ProgressChanged, StatusChanged, LoadFinished. A newer navigation,
        ' Stop or Shutdown drops a pending one without a word.
        Private Sub Start(ByVal url As String, ByVal content As Func(Of String))
            Dim id As Integer = Interlocked.Increment(navigationId)
            Post(Sub()
                     If id <> navigationId Then Return
                     Dim started As New LoadStartedEventArgs(url, "")
                     RaiseEvent LoadStarted(Me, started)
                     If started.Cancel OrElse id <> navigationId Then Return
                     If content IsNot Nothing Then
                         Finish(id, url, url, content())
                         Return
                     End If
                     ThreadPool.QueueUserWorkItem(Sub(state)
                                                      Dim finalUrl As String = url
                                                      Dim html As String
                                                      Try
                                                          html = Fetch(url, finalUrl)
                                                      Catch ex As System.Exception
                                                          html = ErrorPage(url, ex)
                                                      End Try
                                                      Post(Sub() Finish(id, url, finalUrl, html))
                                                  End Sub)
                 End Sub)
        End Sub

        Private Sub Finish(ByVal id As Integer, ByVal requestedUrl As String, ByVal url As String, ByVal html As String)
            If id <> navigationId Then Return
            currentDocument = HtmlParser.Parse(Me, html, url)
            browserNavigation.Visited(requestedUrl, url)
            If pageView IsNot Nothing Then pageView.Text = currentDocument.bodyElement.InnerText
            RaiseEvent LoadCommited(Me, New LoadCommitedEventArgs(url))
            RaiseEvent ProgressChanged(Me, New ProgressChangedEventArgs(100, 100))
            RaiseEvent StatusChanged(Me, New StatusChangedEventArgs("Done", 0))
            If id <> navigationId Then Return       ' a handler navigated or stopped meanwhile
            RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(url))
            browserWindow.RaiseLoad()
        End Sub

        Friend Sub StopLoading()
            Interlocked.Increment(navigationId)
        End Sub

        Private Shared Function Fetch(ByVal url As String, ByRef finalUrl As String) As String
            Dim request As WebRequest = WebRequest.Create(url)      ' the proxy: WebRequest.DefaultWebProxy, from http_proxy
            request.Timeout = 30000
            Dim httpRequest As HttpWebRequest = TryCast(request, HttpWebRequest)
            If httpRequest IsNot Nothing Then
                httpRequest.UserAgent = If(Environment.GetEnvironmentVariable("MONO_WEBKIT_USER_AGENT"), "Mozilla/4.0 (compatible; MSIE 7.0; Windows NT 5.1)")
                httpRequest.Accept = "*/*"
                httpRequest.CookieContainer = Cookies
                httpRequest.AutomaticDecompression = DecompressionMethods.GZip Or DecompressionMethods.Deflate
            End If
            Dim response As WebResponse
            Try
                response = request.GetResponse()
            Catch ex As WebException When ex.Response IsNot Nothing
                response = ex.Response                              ' 4xx/5xx: the server's own page, as IE shows it
            End Try
            Using response
                finalUrl = response.ResponseUri.AbsoluteUri
                Dim bytes As New MemoryStream()
                Using stream As Stream = response.GetResponseStream()
                    stream.CopyTo(bytes)
                End Using
                Return Decode(bytes.ToArray(), response.ContentType)
            End Using
        End Function

        Private Shared Function Decode(ByVal bytes() As Byte, ByVal contentType As String) As String
            Dim found As Match = Regex.Match(If(contentType, ""), "charset=[""']?([\w.:-]+)", RegexOptions.IgnoreCase)
            If Not found.Success Then found = Regex.Match(Encoding.ASCII.GetString(bytes, 0, Math.Min(bytes.Length, 4096)), "<meta[^>]+charset=[""']?([\w.:-]+)", RegexOptions.IgnoreCase)
            Dim pageEncoding As Encoding = Encoding.UTF8
            Try
                If found.Success Then pageEncoding = Encoding.GetEncoding(found.Groups(1).Value)
            Catch ex As ArgumentException
            End Try
            Return pageEncoding.GetString(bytes)
        End Function

        Private Shared Function ErrorPage(ByVal url As String, ByVal ex As System.Exception) As String
            Return "<html><head><title>Cannot find server</title></head><body><h1>The page cannot be displayed</h1><p>" &
                WebUtility.HtmlEncode(url) & "</p><p>" & WebUtility.HtmlEncode(ex.Message) & "</p></body></html>"
        End Function
    End Class

    ' The back/forward list (INavigation for the control, IHistory for HtmlWindow.History).
    Friend Class BrowserNavigation
        Implements INavigation, IHistory

        Private ReadOnly browser As BrowserEngine
        Private ReadOnly entries As New List(Of String)
        Private index As Integer = -1
        Private pendingIndex As Integer = -1

        Public Sub New(ByVal owner As BrowserEngine)
            browser = owner
        End Sub

        Friend Sub Visited(ByVal requestedUrl As String, ByVal url As String)
            If pendingIndex >= 0 Then
                index = pendingIndex
                entries(index) = url
                pendingIndex = -1
            ElseIf index < 0 OrElse entries(index) <> url Then  ' the same page again is a reload
                entries.RemoveRange(index + 1, entries.Count - index - 1)
                entries.Add(url)
                index = entries.Count - 1
            End If
        End Sub

        Private Function GoIndex(ByVal target As Integer) As Boolean
            If target < 0 OrElse target >= entries.Count Then Return False
            pendingIndex = target
            browser.Go(entries(target))
            Return True
        End Function

        Public ReadOnly Property CanGoBack As Boolean Implements INavigation.CanGoBack
            Get
                Return index > 0
            End Get
        End Property

        Public ReadOnly Property CanGoForward As Boolean Implements INavigation.CanGoForward
            Get
                Return index >= 0 AndAlso index < entries.Count - 1
            End Get
        End Property

        Public ReadOnly Property HistoryCount As Integer Implements INavigation.HistoryCount, IHistory.Count
            Get
                Return entries.Count
            End Get
        End Property

        Public Function Back() As Boolean Implements INavigation.Back
            Return GoIndex(index - 1)
        End Function

        Public Function Forward() As Boolean Implements INavigation.Forward
            Return GoIndex(index + 1)
        End Function

        Public Sub Home() Implements INavigation.Home
            Go("about:blank")
        End Sub

        Public Sub Reload() Implements INavigation.Reload
            GoIndex(index)
        End Sub

        ' Mono's WebBrowser.Refresh() (IfExpired: None) drops the document, and Mono's Control.OnEnabledChanged
        ' calls it whenever a dialog disables or enables the window: the page shown has not expired, only its document comes back.
        Public Sub Reload(ByVal options As ReloadOption) Implements INavigation.Reload
            If options <> ReloadOption.None Then GoIndex(index) Else GetType(WebBrowserBase).GetField("documentReady", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(browser.hostControl, True)
        End Sub

        Public Sub [Stop]() Implements INavigation.Stop
            pendingIndex = -1
            browser.StopLoading()
        End Sub

        Public Sub Go(ByVal target As Integer) Implements INavigation.Go, IHistory.GoToIndex
            GoIndex(target)
        End Sub

        Public Sub Go(ByVal target As Integer, ByVal relative As Boolean) Implements INavigation.Go
            GoIndex(If(relative, index + target, target))
        End Sub

        Public Sub Go(ByVal url As String) Implements INavigation.Go, IHistory.GoToUrl
            pendingIndex = -1
            browser.Go(url)
        End Sub

        Public Sub Go(ByVal url As String, ByVal flags As LoadFlags) Implements INavigation.Go
            Go(url)
        End Sub

        Private Sub HistoryBack(ByVal count As Integer) Implements IHistory.Back
            GoIndex(index - count)
        End Sub

        Private Sub HistoryForward(ByVal count As Integer) Implements IHistory.Forward
            GoIndex(index + count)
        End Sub
    End Class

    ' HtmlWindow's window: its document, history and load event.
    Friend Class BrowserWindow
        Implements IWindow

        Private ReadOnly browser As BrowserEngine

        Public Sub New(ByVal owner As BrowserEngine)
            browser = owner
        End Sub

        Friend Sub RaiseLoad()
            RaiseEvent Load(Me, EventArgs.Empty)
        End Sub

        Public ReadOnly Property Document As IDocument Implements IWindow.Document
            Get
                Return browser.Document
            End Get
        End Property

        Public ReadOnly Property History As IHistory Implements IWindow.History
            Get
                Return CType(browser.Navigation, IHistory)
            End Get
        End Property

        Public ReadOnly Property Top As IWindow Implements IWindow.Top
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Frames As IWindowCollection Implements IWindow.Frames
        Public ReadOnly Property Parent As IWindow Implements IWindow.Parent
        Public ReadOnly Property StatusText As String = "" Implements IWindow.StatusText
        Public Property Name As String = "" Implements IWindow.Name

        Public Sub Open(ByVal url As String) Implements IWindow.Open
            browser.Go(url)
        End Sub

        Public Sub ScrollTo(ByVal x As Integer, ByVal y As Integer) Implements IWindow.ScrollTo
            If browser.Document IsNot Nothing AndAlso browser.Document.Body IsNot Nothing Then browser.Document.Body.ScrollTop = y
        End Sub

        Public Sub Focus() Implements IWindow.Focus
        End Sub

        Public Sub AttachEventHandler(ByVal eventName As String, ByVal handler As EventHandler) Implements IWindow.AttachEventHandler
            If browser.Document IsNot Nothing Then browser.Document.AttachEventHandler(eventName, handler)
        End Sub

        Public Sub DetachEventHandler(ByVal eventName As String, ByVal handler As EventHandler) Implements IWindow.DetachEventHandler
            If browser.Document IsNot Nothing Then browser.Document.DetachEventHandler(eventName, handler)
        End Sub

        Private Function WindowHashCode() As Integer Implements IWindow.GetHashCode
            Return GetHashCode()
        End Function

        Private Function WindowEquals(ByVal other As Object) As Boolean Implements IWindow.Equals
            Return Equals(other)
        End Function

        Public Event Load As EventHandler Implements IWindow.Load
        Public Event Unload As EventHandler Implements IWindow.Unload
        Public Event OnFocus As EventHandler Implements IWindow.OnFocus
        Public Event OnBlur As EventHandler Implements IWindow.OnBlur
        Public Event [Error] As EventHandler Implements IWindow.Error
        Public Event Scroll As EventHandler Implements IWindow.Scroll
    End Class

End Namespace
