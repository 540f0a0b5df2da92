'News, Competitors
Option Strict On
Option Explicit On

''' <summary>
''' Holds the settings for one site to check: its address, title and caption, four coloured tag
''' strings and a browser width.
''' </summary>
Public Class SiteChecker
    Public Name As String
    Public URL As String
    Public Title As String
    Public Caption As String
    Public RedTag As String
    Public YellowTag As String
    Public GreenTag As String
    Public GreyTag As String
    Public SpecialTest As Boolean
    Public BrowserWidth As Short

    ''' <summary>
    ''' Only the name, URL, title and caption are required; the tags default to empty, SpecialTest
    ''' to False and BrowserWidth to 800.
    ''' </summary>
    Sub New(ByVal Name As String, ByVal URL As String, ByVal Title As String _
        , ByVal Caption As String, Optional ByVal RedTag As String = "" _
        , Optional ByVal YellowTag As String = "" _
        , Optional ByVal GreenTag As String = "" _
        , Optional ByVal GreyTag As String = "" _
        , Optional ByVal SpecialTest As Boolean = False _
        , Optional ByVal BrowserWidth As Short = 800)
        Try
            Me.Name = Name
            Me.URL = URL
            Me.Title = Title
            Me.Caption = Caption
            Me.RedTag = RedTag
            Me.YellowTag = YellowTag
            Me.GreenTag = GreenTag
            Me.GreyTag = GreyTag
            Me.SpecialTest = SpecialTest
            Me.BrowserWidth = BrowserWidth
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returning Name lets list controls that display items through ToString show the site's name.
    ''' </summary>
    Overrides Function ToString() As String
        Return Name
    End Function

End Class
