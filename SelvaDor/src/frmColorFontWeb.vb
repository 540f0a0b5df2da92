' Declares the form that holds the settings for a search-results web page. It has designer
' controls for picking a background: none, a color, or an image texture browsed through drive,
' folder and file lists with a picture preview. It also has two matching sets of string fields for
' the background and per-element font settings, and HTML template fragments for a sample results
' page whose ###-delimited tokens mark where font values, background attributes, URLs and text
' belong. The constructor only builds the designer controls, and Dispose releases the component
' container before the base form's cleanup.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmColorFontWeb
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ElementName As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' The drive, folder and file pickers are Microsoft.VisualBasic.Compatibility.VB6 list boxes,
    ''' not standard Windows Forms controls, so the project needs that compatibility assembly.
    ''' </summary>
    Friend WithEvents dlgDrives As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Friend WithEvents dlgFiles As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Friend WithEvents pbTexture As System.Windows.Forms.PictureBox
    Friend WithEvents dlgDirs As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Friend WithEvents optBackModeNone As System.Windows.Forms.RadioButton
    Friend WithEvents optSetBackground As System.Windows.Forms.RadioButton
    Friend WithEvents optBackModeImage As System.Windows.Forms.RadioButton
    Friend WithEvents pnlTexture As System.Windows.Forms.Panel

    ''' <summary>
    ''' Background mode, texture and color come first, then a name, size, weight and color string
    ''' for each of thirteen page elements: Meta, Find, Head, Count, View, Other, Pages, Title,
    ''' Desc, Link, Test, TLinks and Source.
    ''' </summary>
    Private tWebBackMode As String
    Private tWebBackTexture As String
    Private tWebBackColor As String
    Private tWebMetaFontName As String
    Private tWebMetaFontSize As String
    Private tWebMetaFontWeight As String
    Private tWebMetaFontColor As String
    Private tWebFindFontName As String
    Private tWebFindFontSize As String
    Private tWebFindFontWeight As String
    Private tWebFindFontColor As String
    Private tWebHeadFontName As String
    Private tWebHeadFontSize As String
    Private tWebHeadFontWeight As String
    Private tWebHeadFontColor As String
    Private tWebCountFontName As String
    Private tWebCountFontSize As String
    Private tWebCountFontWeight As String
    Private tWebCountFontColor As String
    Private tWebViewFontName As String
    Private tWebViewFontSize As String
    Private tWebViewFontWeight As String
    Private tWebViewFontColor As String
    Private tWebOtherFontName As String
    Private tWebOtherFontSize As String
    Private tWebOtherFontWeight As String
    Private tWebOtherFontColor As String
    Private tWebPagesFontName As String
    Private tWebPagesFontSize As String
    Private tWebPagesFontWeight As String
    Private tWebPagesFontColor As String
    Private tWebTitleFontName As String
    Private tWebTitleFontSize As String
    Private tWebTitleFontWeight As String
    Private tWebTitleFontColor As String
    Private tWebDescFontName As String
    Private tWebDescFontSize As String
    Private tWebDescFontWeight As String
    Private tWebDescFontColor As String
    Private tWebLinkFontName As String
    Private tWebLinkFontSize As String
    Private tWebLinkFontWeight As String
    Private tWebLinkFontColor As String
    Private tWebTestFontName As String
    Private tWebTestFontSize As String
    Private tWebTestFontWeight As String
    Private tWebTestFontColor As String
    Private tWebTLinksFontName As String
    Private tWebTLinksFontSize As String
    Private tWebTLinksFontWeight As String
    Private tWebTLinksFontColor As String
    Private tWebSourceFontName As String
    Private tWebSourceFontSize As String
    Private tWebSourceFontWeight As String
    Private tWebSourceFontColor As String
    ''' <summary>
    ''' This set matches the t-prefixed set one for one, 55 fields each, so an element added to one
    ''' set needs a field in the other to keep them aligned; every field is Nothing until assigned.
    ''' </summary>
    Private oWebBackMode As String
    Private oWebBackTexture As String
    Private oWebBackColor As String
    Private oWebMetaFontName As String
    Private oWebMetaFontSize As String
    Private oWebMetaFontWeight As String
    Private oWebMetaFontColor As String
    Private oWebFindFontName As String
    Private oWebFindFontSize As String
    Private oWebFindFontWeight As String
    Private oWebFindFontColor As String
    Private oWebHeadFontName As String
    Private oWebHeadFontSize As String
    Private oWebHeadFontWeight As String
    Private oWebHeadFontColor As String
    Private oWebCountFontName As String
    Private oWebCountFontSize As String
    Private oWebCountFontWeight As String
    Private oWebCountFontColor As String
    Private oWebViewFontName As String
    Private oWebViewFontSize As String
    Private oWebViewFontWeight As String
    Private oWebViewFontColor As String
    Private oWebOtherFontName As String
    Private oWebOtherFontSize As String
    Private oWebOtherFontWeight As String
    Private oWebOtherFontColor As String
    Private oWebPagesFontName As String
    Private oWebPagesFontSize As String
    Private oWebPagesFontWeight As String
    Private oWebPagesFontColor As String
    Private oWebTitleFontName As String
    Private oWebTitleFontSize As String
    Private oWebTitleFontWeight As String
    Private oWebTitleFontColor As String
    Private oWebDescFontName As String
    Private oWebDescFontSize As String
    Private oWebDescFontWeight As String
    Private oWebDescFontColor As String
    Private oWebLinkFontName As String
    Private oWebLinkFontSize As String
    Private oWebLinkFontWeight As String
    Private oWebLinkFontColor As String
    Private oWebTestFontName As String
    Private oWebTestFontSize As String
    Private oWebTestFontWeight As String
    Private oWebTestFontColor As String
    Private oWebTLinksFontName As String
    Private oWebTLinksFontSize As String
    Private oWebTLinksFontWeight As String
    Private oWebTLinksFontColor As String
    Private oWebSourceFontName As String
    Private oWebSourceFontSize As String
    Private oWebSourceFontWeight As String
    Private oWebSourceFontColor As String
    Private bUpdatingControls As Boolean
    ''' <summary>
    ''' The explicit False equals Boolean's default; bUpdatingControls and bApplied also start
    ''' False.
    ''' </summary>
    Private bInitialized As Boolean = False
    Private bApplied As Boolean
    Private CurrentTheme As String
    ''' <summary>
    ''' Field initializers such as this run when the instance is created, before the constructor
    ''' body calls InitializeComponent.
    ''' </summary>
    Private iPageScroll As Integer = 0

    ''' <summary>
    ''' This is created with the form and so is never Nothing, unlike SampleGroup and the two
    ''' DataViews, which stay Nothing until assigned.
    ''' </summary>
    Private SampleEntry As New SearchCacheEntry
    Private dvSampleLinkRank As DataView
    Private dvSamplePLinkURL As DataView
    Private SampleGroup As ProviderGroup
    Private colSources As New Collection

#Region " Result Page Elements "

    ''' <summary>
    ''' Each CSS rule takes four tokens: ###, a letter for the element, then N, S, W or C for
    ''' font-family, font-size, font-weight and color, so span.Meta takes ###MN, ###MS, ###MW and
    ''' ###MC. The Title, View and Pages link rules reuse their span's letter for both :link and
    ''' :visited, so visited links look unchanged, while the Test links use K rather than
    ''' span.Test's E. ###BACK### sits inside the body tag, so its replacement must be attribute
    ''' text.
    ''' </summary>
    Private PageHeader As String = "<html>" & vbCrLf & _
      "<head>" & vbCrLf & _
      "<title>Search Results </title>" & vbCrLf & _
      "<style type=" & Qt("text/css") & ">" & vbCrLf & _
      "span.Meta {font-family: ###MN; font-size: ###MS; font-weight: ###MW; color: ###MC}" & vbCrLf & _
      "span.Find {font-family: ###FN; font-size: ###FS; font-weight: ###FW; color: ###FC}" & vbCrLf & _
      "span.Head {font-family: ###HN; font-size: ###HS; font-weight: ###HW; color: ###HC}" & vbCrLf & _
      "span.Title {font-family: ###TN; font-size: ###TS; font-weight: ###TW; color: ###TC}" & vbCrLf & _
      "a.TitleL:link {font-family: ###TN; font-size: ###TS; font-weight: ###TW; color: ###TC}" & vbCrLf & _
      "a.TitleL:visited {font-family: ###TN; font-size: ###TS; font-weight: ###TW; color: ###TC}" & vbCrLf & _
      "span.Desc {font-family: ###DN; font-size: ###DS; font-weight: ###DW; color: ###DC}" & vbCrLf & _
      "span.Link {font-family: ###LN; font-size: ###LS; font-weight: ###LW; color: ###LC}" & vbCrLf & _
      "span.Source {font-family: ###SN; font-size: ###SS; font-weight: ###SW; color: ###SC}" & vbCrLf & _
      "span.Count {font-family: ###CN; font-size: ###CS; font-weight: ###CW; color: ###CC}" & vbCrLf & _
      "span.View {font-family: ###VN; font-size: ###VS; font-weight: ###VW; color: ###VC}" & vbCrLf & _
      "a.ViewL:link {font-family: ###VN; font-size: ###VS; font-weight: ###VW; color: ###VC}" & vbCrLf & _
      "a.ViewL:visited {font-family: ###VN; font-size: ###VS; font-weight: ###VW; color: ###VC}" & vbCrLf & _
      "span.Other {font-family: ###ON; font-size: ###OS; font-weight: ###OW; color: ###OC}" & vbCrLf & _
      "span.Pages {font-family: ###PN; font-size: ###PS; font-weight: ###PW; color: ###PC}" & vbCrLf & _
      "a.PagesL:link {font-family: ###PN; font-size: ###PS; font-weight: ###PW; color: ###PC}" & vbCrLf & _
      "a.PagesL:visited {font-family: ###PN; font-size: ###PS; font-weight: ###PW; color: ###PC}" & vbCrLf & _
      "span.Test {font-family: ###EN; font-size: ###ES; font-weight: ###EW; color: ###EC}" & vbCrLf & _
      "a.TestL:link {font-family: ###KN; font-size: ###KS; font-weight: ###KW; color: ###KC}" & vbCrLf & _
      "a.TestL:visited {font-family: ###KN; font-size: ###KS; font-weight: ###KW; color: ###KC}" & vbCrLf & _
      "</style>" & vbCrLf & _
      "</head>" & vbCrLf & _
      "<body ###BACK### >" & vbCrLf

    ''' <summary>
    ''' The meta, FIND and heading spans run together on one line, with ###PROVIDER### inside the
    ''' heading, and the trailing br ends that line.
    ''' </summary>
    Private PageTitle As String = "<span id=" & Qt("meta") & " class=" & Qt("Meta") & ">meta</span><span id=" & Qt("find") & " class=" & Qt("Find") & ">FIND</span>" & _
        "<span id=" & Qt("head") & " class=" & Qt("Head") & "> - Search Results from ###PROVIDER###<br></span>"
    ''' <summary>
    ''' The run of non-breaking spaces pads the count span on the right.
    ''' </summary>
    Private PageCount As String = "<span id=" & Qt("count") & " class=" & Qt("Count") & "> ###COUNT### results returned &nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp </span>"
    Private PageView As String = "<span id=" & Qt("view") & " class=" & Qt("View") & "> ###VIEW### &nbsp;&nbsp;&nbsp;</span>"
    ''' <summary>
    ''' This link uses the same View class and ###VIEW### token as PageView but targets
    ''' ###VIEWURL###, while PageViewWeb is a fixed Web link to ###RefreshURL###.
    ''' </summary>
    Private PageViewLink As String = "<a id=" & Qt("viewlink") & " class=ViewL href=" & Qt("###VIEWURL###") & ">###VIEW###</a>"
    Private PageViewWeb As String = "<a id=" & Qt("viewlink") & " class=ViewL href=" & Qt("###RefreshURL###") & "> Web</a>"
    Private PageLinks As String = "<span id=" & Qt("other") & " class=" & Qt("Other") & ">Other Result Pages: &nbsp;&nbsp&nbsp;&nbsp </span>"
    ''' <summary>
    ''' Here a page number is plain text; ResPageLink shows the same ###PAGE### token as a link to
    ''' ###PAGE-URL###, and both use the Pages style.
    ''' </summary>
    Private ResPage As String = "<span id=" & Qt("pages") & " class=" & Qt("Pages") & ">###PAGE###&nbsp;&nbsp</span>"
    Private ResPageLink As String = "<a id=" & Qt("pagelinks") & " class=PagesL href=" & Qt("###PAGE-URL###") & ">###PAGE###</a>&nbsp;&nbsp</span>"
    ''' <summary>
    ''' The title anchor is nested in a Title span, so both the span.Title and a.TitleL rules apply,
    ''' filled from the same four T tokens.
    ''' </summary>
    Private ResTitle As String = "<span class=" & Qt("Title") & "><a id=" & Qt("title") & " class=TitleL href=" & Qt("###TITLE-URL###") & "> " & _
                    "###TITLE###</a><br></span>"
    Private ResDesc As String = "<span id=" & Qt("desc") & " class=" & Qt("Desc") & ">###DESCRIPTION###</span>"
    ''' <summary>
    ''' The three TestL anchors take their hrefs from the ###MC###, ###NSW### and ###WOT### tokens
    ''' and are styled by the K tokens in the header.
    ''' </summary>
    Private TestLinks As String = "<span id=" & Qt("test") & " class=" & Qt("Test") & "> Test link with:</span>&nbsp&nbsp;&nbsp " & _
        "<a id=" & Qt("testlink") & " class=TestL href=" & Qt("###MC###") & "> McAfee</a>&nbsp&nbsp;&nbsp " & _
        "<a id=" & Qt("testlink") & " class=TestL href=" & Qt("###NSW###") & "> Norton</a>" & _
        "&nbsp&nbsp;&nbsp " & "<a id=" & Qt("testlink") & " class=TestL href=" & Qt("###WOT###") & "> Web Of Trust</a><br>"
    ''' <summary>
    ''' ResURL and ResSource each end in a br, so each takes its own line; ResGap adds one more line
    ''' break.
    ''' </summary>
    Private ResURL As String = "<span id=" & Qt("link") & " class=" & Qt("Link") & ">###URL###<br></span>"
    Private ResSource As String = "<span id=" & Qt("source") & " class=" & Qt("Source") & ">###SOURCE###<br></span>"
    Private ResGap As String = "<br>"
    ''' <summary>
    ''' The closing tags are held in order, body before html.
    ''' </summary>
    Private PageFooter() As String = {"</body>", "</html>"}

#End Region

    ''' <summary>
    ''' The templates, and the Qt calls inside them, have already been built when this body runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes MyBase.Dispose run even when disposing the components throws.
        Try
            ' The container is released only on an explicit Dispose, with disposing True, and only
            ' when the designer created it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
