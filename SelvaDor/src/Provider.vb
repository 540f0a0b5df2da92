' Holds the data classes for a search front end: providers, provider groups, group entries,
' per-provider URL ranks and results. Provider keeps URL templates and paging settings alongside
' fields for a running search, such as current page and count, pause and kill flags and a
' next-page timer. Constructors log any exception through LogError instead of throwing, so an
' object may end up only partly filled. ProviderGroupEntry pairs a provider name with a WebBrowser
' and a URL that StartSearch navigates to. Result joins its description lines into one string.
Option Strict On
Option Explicit On
Imports System.Net

Public Class Provider
    Public Name As String
    Public Category As String
    Public Meta As Boolean
    Public UseWebClient As Boolean
    Public StartURL As String
    Public NextURL As String
    Public AdvancedURL As String
    Public CountPrefix As String
    Public SpaceMask As String
    Public Parser As String
    Public PageBase As Short
    Public PageSize As Short
    Public PageInc As Short
    Public MaxCount As Integer

    'Meta Provider Fields
    Public Engines As Collection
    ''' <summary>
    ''' Created only when the first constructor gets a parser, whether or not Meta is set; it holds
    ''' the Double values that Val returns.
    ''' </summary>
    Public Sizes As Collection


    Public Sub New(ByVal Name As String, ByVal Category As String, ByVal Meta As Boolean, ByVal UseWebClient As Boolean, ByVal Parser As String, _
                   ByVal StartURL As String, ByVal NextURL As String, _
                   ByVal PageBase As Short, ByVal PageSize As Short, ByVal PageInc As Short, ByVal MaxCount As Integer, _
                   ByVal SpaceMask As String, ByVal Sizing As String, ByVal CountPrefix As String)
        Try
            Me.Name = Name
            Me.Category = Category
            Me.Meta = Meta
            Me.UseWebClient = UseWebClient
            Me.Parser = Parser
            Me.StartURL = StartURL
            Me.NextURL = NextURL
            Me.PageBase = PageBase
            Me.PageSize = PageSize
            Me.PageInc = PageInc
            Me.MaxCount = MaxCount
            Me.SpaceMask = SpaceMask
            ' Comparing a String with Nothing in VB also matches an empty string, so a blank
            ' parser skips the size list and the timer.
            If Parser <> Nothing Then
                Sizes = New Collection
                ' The timer starts disabled and keeps the provider's name in its Tag; its Tick
                ' goes to MetaDocHandlers.NextPageTimerTick.
                NextPageTimer = New Timer
                NextPageTimer.Tag = Name
                NextPageTimer.Enabled = False
                AddHandler NextPageTimer.Tick, AddressOf MetaDocHandlers.NextPageTimerTick
                If Sizing <> Nothing Then
                    ' InStr returns 0 when no x is found, which equals Nothing here, so "640" adds
                    ' the single value 640.
                    If InStr(Sizing, "x", CompareMethod.Text) = Nothing Then
                        Sizes.Add(Val(Sizing))
                    Else
                        ' Splitting on either case means "800X600" and "800x600" both add 800 and
                        ' then 600 to Sizes.
                        Dim values As String() = Sizing.Split("x"c, "X"c)
                        For I As Short = 0 To CShort(UBound(values))
                            Sizes.Add(Val(values(I)))
                        Next
                    End If
                End If
            End If
            If Meta Then
                Engines = New Collection
            End If
            ' Both constructors derive BaseURL from StartURL. If StripURL throws, the error is
            ' logged and BaseURL stays Nothing.
            BaseURL = StripURL(StartURL)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Paging fields stay zero here, and Sizes and NextPageTimer stay Nothing, so callers must not
    ''' assume they exist.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal Category As String, ByVal Meta As Boolean, ByVal UseWebClient As Boolean, ByVal StartURL As String)
        Try
            Me.Name = Name
            Me.Category = Category
            Me.Meta = Meta
            Me.UseWebClient = UseWebClient
            Me.StartURL = StartURL
            If Meta Then
                Engines = New Collection
            End If
            BaseURL = StripURL(StartURL)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function

    Public CurrentPage As Integer
    Public CurrentCount As Integer
    Public BaseURL As String

    Public RefreshURL As String
    Public WebClient As WebClient

    Public TopLine As Integer
    Public Caret As Integer
    Public Percent As Short
    Public TickCount As Short
    Public Killed As Boolean
    Public NavPaused As Boolean
    Public NextPageTimer As Timer
    Public NextPageURL As String
    Public ErrorText As String

End Class

Public Class ProviderGroup
    'Information about the Provider Group
    Public Name As String
    Public Category As String
    Public Desc As String

    'the list of search providers in this group
    Public Providers As Collection = New Collection
    ''' <summary>
    ''' The two-argument constructor is the only one that sets this flag; the other two leave it
    ''' False.
    ''' </summary>
    Public TextFetch As Boolean = False

    Public Sub New(ByVal Name As String)
        Me.Name = Name
    End Sub
    Public Sub New(ByVal Name As String, ByVal TextFetch As Boolean)
        Me.Name = Name
        Me.TextFetch = TextFetch
    End Sub

    Public Sub New(ByVal Name As String, ByVal Category As String, ByVal Desc As String)
        Me.Name = Name
        Me.Desc = Desc
        Me.Category = Category
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function

    Public Initial As Short
    Public Completed As Short
End Class

Public Class ProviderGroupEntry
    Public ProviderName As String
    Public Browser As WebBrowser
    Public URL As String
    Public Target As String
    Public HitCount As Short

    Public Sub New(ByVal ProviderName As String, ByVal URL As String)
        Me.ProviderName = ProviderName
        Me.URL = URL
    End Sub
    Public Sub New(ByVal ProviderName As String)
        Me.ProviderName = ProviderName
    End Sub

    Public Overrides Function ToString() As String
        Return ProviderName
    End Function

    ''' <summary>
    ''' Browser is never assigned in this class, so it must be set before this call. If it is
    ''' missing, the resulting exception is logged rather than thrown.
    ''' </summary>
    Public Sub StartSearch()
        Try
            Browser.Navigate(URL)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
End Class

Public Class ProviderUrlRank
    'Stores ranks of URLs for specific Providers
    Public Provider As String
    Public Ranks As New Collection

    Public Sub New()

    End Sub
    Public Sub New(ByVal Provider As String)
        Me.Provider = Provider
    End Sub

    Public Overrides Function ToString() As String
       Return Provider
    End Function
End Class

Public Class Result
    Public Title As String
    Public Desc As Collection = New Collection
    Public URL As String

    Public Sub New()

    End Sub
    Public Sub New(ByVal Title As String)
        Me.Title = Title
    End Sub

    ''' <summary>
    ''' Each line is trimmed and followed by one space, and the final Trim drops the trailing space,
    ''' so lines " a " and "b" give "a b". An empty Desc gives an empty string.
    ''' </summary>
    Public Function DescText() As String
        Dim ReturnText As String = ""
        Try
            Dim str As String
            For Each str In Desc
                ReturnText = ReturnText & Trim(str) & " "
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return Trim(ReturnText)
    End Function

End Class
