' Holds the program's shared state as public module fields: folder paths, fonts and colors for the
' forms and generated pages, data views, provider, group and category collections, and user option
' flags. Init runs the whole startup sequence. It loads private fonts, builds the folder paths,
' reads an optional script name from the command line, and starts the pLib and aLib libraries,
' ending the program if either fails. It then creates folders, loads options, categories,
' providers and groups, fills and restores the forms, and in command mode runs the script last.
' Later steps read fields that earlier steps set, so the order of calls in Init matters.
Imports ParseLib
Imports UrlLib
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.IO
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Drawing.Text
Imports Infralution.Licensing


Partial Public Module Globals
    ''' <summary>
    ''' Inside a VB string literal two quote marks stand for one, so sQt holds a single double-quote
    ''' character.
    ''' </summary>
    Public Const sQt = """"
    Public Const sNone = "-- None --"
    Public Const sInternal = "***INTERNAL***"
    ''' <summary>
    ''' These twelve key names are the ones Init adds to AdvancedParamKeys, in the same alphabetical
    ''' order as declared here.
    ''' </summary>
    Public Const sAge = "Age"
    Public Const sAllWords = "AllWords"
    Public Const sAnyWords = "AnyWords"
    Public Const sContent = "Content"
    Public Const sDomain = "Domain"
    Public Const sExactPhrase = "ExactPhrase"
    Public Const sFormat = "Format"
    Public Const sLanguage = "Language"
    Public Const sLinksTo = "LinksTo"
    Public Const sLocation = "Location"
    Public Const sNotWords = "NotWords"
    Public Const sRegion = "Region"
    Public Const svParseLib = "ParseLib"
    Public Const svURLLib = "URLLib"
    Public Const svAdvanced = "Advanced"
    Public Const svMeta = "MetaProvider"
    Public Const svData = "Data"
    ''' <summary>
    ''' These are Win32 user32 calls that take a window handle: OpenIcon restores a minimized window
    ''' and SetForegroundWindow brings a window to the front.
    ''' </summary>
    Public Declare Function OpenIcon Lib "user32" ( _
            ByVal hwnd As IntPtr) As Integer
    Public Declare Function SetForegroundWindow Lib "user32" ( _
            ByVal hwnd As IntPtr) As Integer
    ''' <summary>
    ''' Both library objects are created when the module is first touched. Init calls pLib.Init and
    ''' aLib.Init, and ends the program with a fatal message if either returns False.
    ''' </summary>
    Public pLib As New ParseLib.Parsers
    Public aLib As New UrlLib.Adv
    ''' <summary>
    ''' Five domain suffixes are joined into one string, and each one keeps its leading dot.
    ''' </summary>
    Public Const DomainEnds = ".com.org.net.gov.mil"

    Public Const RankBase As Short = 10000
    Public Const PretestTries As Short = 10
    Public PretestTry As Short
    ''' <summary>
    ''' The folder paths stay Nothing until Init sets them. Those built from sAppPath end in a
    ''' backslash, so a file or folder name can be appended directly.
    ''' </summary>
    Public sAppPath As String
    Public sUpdatePath As String
    Public sParsersPath As String
    Public sCachePath As String
    Public sFormsPath As String
    Public sWebPagesPath As String
    Public sSearchesPath As String
    Public sDomainsPath As String
    Public sScrapPath As String
    Public sScriptPath As String
    Public sThemesPath As String
    Public sWebThemesPath As String
    Public sTexturesPath As String
    Public sIEFavoritesPath As String
    Public sFireFoxFavoritesPath As String
    Public sOperaFavoritesPath As String

    ''' <summary>
    ''' Init sets CommandMode to True only when the first command-line argument names a script file
    ''' that exists. It then skips the browser checks, cache steps, scraps, form mode and colors,
    ''' and runs the script at the end.
    ''' </summary>
    Public CommandMode As Boolean = False
    Public StatusDisplayMode As StatusDisplayModes = StatusDisplayModes.SM_FIRST

    Public metaFont As Font

    Public ErrorForm As New ParseLib.frmError

    Public CurrentGroup As ProviderGroup
    Public CurrentSearchForm As SearchForm

    ''' <summary>
    ''' These Font objects are created at module load with fixed families and sizes, independent of
    ''' the private fonts that Init loads.
    ''' </summary>
    Public TabFont As New Font("Arial", 9)
    Public OuterTabFont As New Font("Wingdings", 9)

    Public TitleFont As New Font("Tahoma", 11, FontStyle.Underline)
    Public DescFont As New Font("Tahoma", 9)
    Public URLFont As New Font("Tahoma", 8)
    Public SourceFont As New Font("Tahoma", 8)

    Public TitleColor As Color = Color.Blue
    Public DescColor As Color = Color.Black
    Public URLColor As Color = Color.Green
    Public SourceColor As Color = Color.Gray
    Public BackgroundColor As Color = Color.White

    Public GroupHeadFont As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
    Public GroupTreeFont As New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
    Public SearchLabelFont As New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
    Public SearchCboFont As New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

    Public GroupHeadFore As Color = Color.White
    Public GroupHeadBack As Color = Color.FromArgb(66, 86, 138)
    Public GroupTreeFore As Color = Color.Black
    Public GroupTreeBack As Color = Color.WhiteSmoke
    Public SearchLabel As Color = Color.Black
    Public SearchPanel As Color = Color.WhiteSmoke
    Public SearchCboFore As Color = Color.Black
    Public SearchCboBack As Color = Color.White

    ''' <summary>
    ''' These page style settings are kept as text rather than as Font or Color objects. Sizes are
    ''' numeric strings, weights are style keywords, and colors are six hex digits with no leading
    ''' sign.
    ''' </summary>
    Public WebBackMode As String = "N"
    Public WebBackTexture As String = ""
    Public WebBackColor As String = "FFFFFF"
    Public WebMetaFontName As String = "Palatino Linotype"
    Public WebMetaFontSize As String = "42"
    Public WebMetaFontWeight As String = "normal"
    Public WebMetaFontColor As String = "1589FF"
    Public WebFindFontName As String = "Palatino Linotype"
    Public WebFindFontSize As String = "52"
    Public WebFindFontWeight As String = "bold"
    Public WebFindFontColor As String = "153E7E"
    Public WebCountFontName As String = "Arial"
    Public WebCountFontSize As String = "14"
    Public WebCountFontWeight As String = "normal"
    Public WebCountFontColor As String = "000000"
    Public WebViewFontName As String = "Arial"
    Public WebViewFontSize As String = "16"
    Public WebViewFontWeight As String = "normal"
    Public WebViewFontColor As String = "151B8D"
    Public WebOtherFontName As String = "Arial"
    Public WebOtherFontSize As String = "18"
    Public WebOtherFontWeight As String = "normal"
    Public WebOtherFontColor As String = "000000"
    Public WebPagesFontName As String = "Arial"
    Public WebPagesFontSize As String = "16"
    Public WebPagesFontWeight As String = "normal"
    Public WebPagesFontColor As String = "151B8D"
    Public WebHeadFontName As String = "Arial"
    Public WebHeadFontSize As String = "24"
    Public WebHeadFontWeight As String = "normal"
    Public WebHeadFontColor As String = "15317E"
    Public WebTitleFontName As String = "Arial"
    Public WebTitleFontSize As String = "18"
    Public WebTitleFontWeight As String = "normal"
    Public WebTitleFontColor As String = "0066CC"
    Public WebDescFontName As String = "Arial"
    Public WebDescFontSize As String = "14"
    Public WebDescFontWeight As String = "normal"
    Public WebDescFontColor As String = "000000"
    Public WebLinkFontName As String = "Arial"
    Public WebLinkFontSize As String = "12"
    Public WebLinkFontWeight As String = "normal"
    Public WebLinkFontColor As String = "347C17"
    Public WebTestFontName As String = "Arial"
    Public WebTestFontSize As String = "12"
    Public WebTestFontWeight As String = "normal"
    Public WebTestFontColor As String = "7E2217"
    Public WebTLinksFontName As String = "Arial"
    Public WebTLinksFontSize As String = "12"
    Public WebTLinksFontWeight As String = "normal"
    Public WebTLinksFontColor As String = "7F5A58"
    Public WebSourceFontName As String = "Arial"
    Public WebSourceFontSize As String = "12"
    Public WebSourceFontWeight As String = "normal"
    Public WebSourceFontColor As String = "717D7D"

    '****SQL****
    Public CurrentSearchEntry As New SearchCacheEntry

    ''' <summary>
    ''' The DataView fields are only declared in this module and are not created in it.
    ''' </summary>
    Public dvLink As DataView
    Public dvLinkURL As DataView
    Public dvLinkRank As DataView
    Public dvPLinkURL As DataView
    Public dvPLinkProvider As DataView
    Public dvAdLink As DataView
    Public dvAdLinkURL As DataView
    Public dvAdLinkRank As DataView
    Public dvAdPLinkURL As DataView
    Public dvAdPTitleLink As DataView
    Public dvAdPLinkProvider As DataView

    Public LocalZip As String

    '***Browser control***
    Public BrowserPool As New Microsoft.VisualBasic.Collection
    Public CurrentSiteChecker As SiteChecker
    Public CustomColors As New Microsoft.VisualBasic.Collection
    Public WebColors As New Microsoft.VisualBasic.Collection
    '***Fonts***
    Public FntFC As New PrivateFontCollection
    ''' <summary>
    ''' GetFont receives this list at the start of Init to fill FntFC. Baskerville = 1 and BellMT =
    ''' 2 are the zero-based positions of those names in MyFonts, and Init indexes FntFC.Families
    ''' with the same numbers.
    ''' </summary>
    Public MyFonts() As String = {"Akzent", "Baskerville", "BellMT", "Bernhard", "Neuzeit"}
    Private Const Baskerville As Integer = 1
    Private Const BellMT As Integer = 2
    Public fntBaskerville As Font
    Public fntBernhard As Font
    Public fntBellMT As Font

    '***Licensing***
    Private CurrentLicense As EncryptedLicense
    ''' <summary>
    ''' The file path is built from Application.StartupPath when the module is initialized, not
    ''' inside Init.
    ''' </summary>
    Private LicenseFile As String = Application.StartupPath & "\LicensedApp\LicensedApp.lic"
    Private LicenseProvider As New EncryptedLicenseProvider

    '***Browser locations and settings***
    Public sExplorerPath As String
    Public sFireFoxPath As String
    Public sOperaPath As String
    Public sFlockPath As String
    Public sChromePath As String
    Public sUserBrowser As String
    Public sUserBrowserArgs As String
    Public sUserBrowserName As String
    Public BrowserLaunchDelay As Short = 1000
    Public WebLaunchDelay As Short = 1000
    Public BrowserLimit As Short = 100
    Public BusyLimit As Short = 16
    Public TimeOutLimit As Integer = 30

    ''' <summary>
    ''' These three groups exist from module load with fixed names, so they can be used before any
    ''' providers are loaded.
    ''' </summary>
    Public PendingGroup As New ProviderGroup("Pending")
    Public ActiveGroup As New ProviderGroup("Active")
    Public HybridCategory As Category
    Public HybridWebGroup As ProviderGroup
    Public HybridTarget As String
    Public HybridLimit As Integer

    Public CurrentFormProviders As New Microsoft.VisualBasic.Collection
    Public TextFetchProviders As New Microsoft.VisualBasic.Collection
    Public TextFetchGroup As New ProviderGroup("TextFetch", True)
    Public DataVersions As New Microsoft.VisualBasic.Collection

    Public AllWindowInfos As New Microsoft.VisualBasic.Collection

    Public Categories As New Microsoft.VisualBasic.Collection

    Public BaseProviders As New Microsoft.VisualBasic.Collection
    Public MyProviders As New Microsoft.VisualBasic.Collection

    Public BaseProviderGroups As New Microsoft.VisualBasic.Collection
    Public MyProviderGroups As New Microsoft.VisualBasic.Collection

    ''' <summary>
    ''' Init fills AdvancedParamKeys before DataAdvanced.LoadAdvancedEntryTables and aLib.Init.
    ''' aLib.Init then receives dsAdvanced, AdvancedParams, these keys and the six dv views declared
    ''' below.
    ''' </summary>
    Public AdvancedParamKeys As New Microsoft.VisualBasic.Collection
    Public AdvancedParams As New Microsoft.VisualBasic.Collection
    Public dsAdvanced As New DataSet
    Public AccessList As String
    Public AccessPwd As String
    Public AdvRegions As DataTable
    Public dvRegions As DataView
    Public AdvLanguages As DataTable
    Public dvLanguages As DataView
    Public AdvAges As DataTable
    Public dvAges As DataView
    Public AdvContents As DataTable
    Public dvContents As DataView
    Public AdvLocations As DataTable
    Public dvLocations As DataView
    Public AdvFormats As DataTable
    Public dvFormats As DataView

    Public SiteCheckers As New Microsoft.VisualBasic.Collection
    Private colSources As New Microsoft.VisualBasic.Collection

    ''' <summary>
    ''' These are the starting values of the options. bInitializing stays True until the final steps
    ''' of Init. If an exception stops Init, bInitializing is left True.
    ''' </summary>
    Public StartTime As Date
    Public FormMode As FormModes = FormModes.FM_MINI
    Public SearchModeMain As SearchModes = SearchModes.SM_SIMPLE
    Public SearchModeMini As SearchModes = SearchModes.SM_SIMPLE
    Public ResultView As ResultViews = ResultViews.RV_TEXT
    Public bInitializing As Boolean = True
    Public ResultsZoom As Single = 1
    Public ScrapBookZoom As Single = 1
    Public ResultLimitProvider As Short = 20
    Public ResultLimitTotal As Short = 1000
    Public bBaseURLs As Boolean = True
    Public bCheckFavURLs As Boolean = True
    Public bFastExit As Boolean = False
    Public CacheDayLimit As Short = 10
    Public bSavingCacheEntry As Boolean = False
    Public bDisplayErrors As Boolean = False
    Public bMiniTopmost As Boolean = True
    Public bShowCheckersBrw As Boolean = True
    Public bShowSourcesBrw As Boolean = True
    Public bShowSources As Boolean = True
    Public bSideList As Boolean = False
    Public bPreTest As Boolean = False
    Public ViewRow As Short = -1
    Public CurrentBook As String = "Default"
    Public CurrentTOC As New Microsoft.VisualBasic.Collection
    Public InitialPage As String
    Public CurrentPage As String
    Public ScrapBookFindLocation As Point
    Public ResultsFindLocation As Point
    Public ResultsDest As BrowserTypes = BrowserTypes.BT_EXPLORER
    Public DefaultBrowser As BrowserTypes = BrowserTypes.BT_EXPLORER
    Public CurrentFindHost As FindHosts
    Public bCheckOnly As Boolean = False
    Public bHybridMetaPhase As Boolean = False
    Public FetchTextLimit As Short = 1000
    Public bAutoCompleteFlag As Boolean = False


    ''' <summary>
    ''' Processes pending window messages through Application.DoEvents. Any exception it raises is
    ''' swallowed, so a caller looping on it keeps running.
    ''' </summary>
    Public Sub PumpMessages()
        Try
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs startup in a fixed order. Each step relies on fields set earlier, such as sScriptPath
    ''' before the script check and AdvancedParamKeys before aLib.Init. Any exception jumps to the
    ''' Catch and skips all remaining steps.
    ''' </summary>
    Public Sub Init()
        Dim cmdLines() As String
        Dim ScriptFileName As String = ""
        Dim ScriptReader As StreamReader
        Dim ScriptText As String

        Try
            ' Element 0 is the program's own path, so a script name, if given, is element 1.
            cmdLines = Environment.GetCommandLineArgs()

            Scripting.InitScripting() 'Initialize internals, add standard macro (if one is specified)
            ' FntFC must be filled here before its Families are indexed in the next lines.
            GetFont(MyFonts)
            ' Index 1 matches the Baskerville constant. An index past the end of FntFC.Families
            ' throws, and the Catch below then skips every later step of Init.
            ' Fonts are made from the family's name: libgdiplus cannot measure a font made from
            ' a private family object.
            fntBaskerville = New Font(FntFC.Families(1).Name, 14.0F)
            fntBellMT = New Font(FntFC.Families(2).Name, 16.0F)
            metaFont = fntBellMT
            frmSelvaDor.btnFindAdvanced.Font = fntBaskerville
            frmSelvaDor.btnFindForm.Font = fntBaskerville
            frmSelvaDor.btnFindHybrid.Font = fntBaskerville
            frmSelvaDor.btnFindoMatic.Font = fntBaskerville
            frmSelvaDor.btnFindSimple.Font = fntBaskerville
            frmCustom.btnSearch.Font = fntBaskerville
            frmCustom.btnExit.Font = fntBaskerville
            frmSearchGroup.btnFind.Font = fntBaskerville
            frmSearchHybrid.btnFind.Font = fntBaskerville
            frmSearchHybrid.btnExit.Font = fntBaskerville
            frmSearchOMatic.btnFind.Font = fntBaskerville
            frmSearchOMatic.btnExit.Font = fntBaskerville
            frmMiniFind.btnSearch.Font = fntBaskerville


            ' AdjustForOS runs after the fonts are set and before any path is built. Of its cases,
            ' only Windows NT major version 6 changes anything.
            AdjustForOS()


            ' Every program folder hangs off the startup folder. WebPages sits inside Cache, which
            ' is why Cache is created first further down.
            sAppPath = Application.StartupPath & "\"
            sParsersPath = sAppPath & "Parsers\"
            sUpdatePath = sAppPath & "Updates\"
            sCachePath = sAppPath & "Cache\"
            sFormsPath = sAppPath & "Forms\"
            sWebPagesPath = sAppPath & "Cache\WebPages\"
            sSearchesPath = sAppPath & "Searches\"
            sDomainsPath = sAppPath & "Domains\"
            sScrapPath = sAppPath & "Books\"
            sScriptPath = sAppPath & "Scripts\"
            sThemesPath = sAppPath & "Themes\"
            sWebThemesPath = sAppPath & "WebThemes\"
            sTexturesPath = sAppPath & "Textures\"
            sIEFavoritesPath = Environment.GetFolderPath(Environment.SpecialFolder.Favorites)
            ' Where the system names no Favorites folder (Mono), the one in the user's home is used,
            ' as Windows places it.
            If sIEFavoritesPath = Nothing Then sIEFavoritesPath = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) & "\Favorites"
            sOperaFavoritesPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Opera\Opera\profile\"

            ' The browser install folders are fixed strings, except Chrome's, which is found under
            ' the local application data folder.
            sExplorerPath = "C:\Program Files\Internet Explorer\"
            sFireFoxPath = "C:\Program Files\Mozilla Firefox\"
            sOperaPath = "C:\Program Files\Opera\"
            sFlockPath = "C:\Program Files\Flock\flock\"
            sChromePath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Google\Chrome\Application\"

            ' Example: an argument "daily" becomes "daily.scr". "Daily.SCR" is kept as it is
            ' because the test compares in upper case. If the file is missing, the message is
            ' shown and End stops the program at once.
            If UBound(cmdLines) > 0 Then
                ScriptFileName = Trim(cmdLines(1))
                If UCase(Right(ScriptFileName, 4)) <> ".SCR" Then
                    ScriptFileName &= ".scr"
                End If
                If Dir(sScriptPath & ScriptFileName) = Nothing Then
                    MsgBox("Requested script: " & ScriptFileName & " does not exist on the scripts folder, exiting.", , )
                    End
                Else
                    CommandMode = True
                End If
            End If

            'Initialize parsers.  Success or failure is returned
            bDisplayErrors = (Dir(sAppPath & "ShowErr.Txt") <> Nothing)

            If pLib.Init(sAppPath, bDisplayErrors) = False Then
                MsgBox("Failed to initialize Parser Library - please try:" & vbCrLf & _
                       "  Restart SelvaDor" & vbCrLf & _
                       "  Re-install SelvaDor" & vbCrLf & vbCrLf & _
                       "If the above does not resolve this problem, please contact" & vbCrLf & _
                       "SelvaDor Support at support@vendor.example", MsgBoxStyle.Critical, "Fatal Error")
                End
            End If

            'Initialize advanced URL library and data (from encrypted table)
            'First load the keys
            AdvancedParamKeys.Add(sAge)
            AdvancedParamKeys.Add(sAllWords)
            AdvancedParamKeys.Add(sAnyWords)
            AdvancedParamKeys.Add(sContent)
            AdvancedParamKeys.Add(sDomain)
            AdvancedParamKeys.Add(sExactPhrase)
            AdvancedParamKeys.Add(sFormat)
            AdvancedParamKeys.Add(sLanguage)
            AdvancedParamKeys.Add(sLinksTo)
            AdvancedParamKeys.Add(sLocation)
            AdvancedParamKeys.Add(sNotWords)
            AdvancedParamKeys.Add(sRegion)

            ' The entry tables must be loaded before aLib.Init, which receives dsAdvanced and the
            ' views these tables feed.
            DataAdvanced.LoadAdvancedEntryTables()

            If aLib.Init(sAppPath, bDisplayErrors, dsAdvanced, AdvancedParams, AdvancedParamKeys, _
                      dvRegions, dvLanguages, dvAges, dvContents, dvLocations, dvFormats) = False Then
                MsgBox("Failed to initialize Advanced Criteria Library - please try:" & vbCrLf & _
                       "  Restart SelvaDor" & vbCrLf & _
                       "  Re-install SelvaDor" & vbCrLf & vbCrLf & _
                       "If the above does not resolve this problem, please contact" & vbCrLf & _
                       "SelvaDor Support at support@vendor.example", MsgBoxStyle.Critical, "Fatal Error")
                End
            End If

            ' Folders are created only after both libraries have started. The "Default" book
            ' folder matches the initial CurrentBook value.
            If Not Directory.Exists(sCachePath) Then MkDir(sCachePath)
            If Not Directory.Exists(sParsersPath) Then MkDir(sParsersPath)
            If Not Directory.Exists(sFormsPath) Then MkDir(sFormsPath)
            If Not Directory.Exists(sWebPagesPath) Then MkDir(sWebPagesPath)
            If Not Directory.Exists(sSearchesPath) Then MkDir(sSearchesPath)
            If Not Directory.Exists(sScrapPath) Then MkDir(sScrapPath)
            If Not Directory.Exists(sScriptPath) Then MkDir(sScriptPath)
            If Not Directory.Exists(sDomainsPath) Then MkDir(sDomainsPath)
            If Not Directory.Exists(sUpdatePath) Then MkDir(sUpdatePath)
            If Not Directory.Exists(sThemesPath) Then MkDir(sThemesPath)
            If Not Directory.Exists(sWebThemesPath) Then MkDir(sWebThemesPath)
            If Not Directory.Exists(sTexturesPath) Then MkDir(sTexturesPath)
            If Not Directory.Exists(sScrapPath & "Default") Then MkDir(sScrapPath & "Default")

            AddSearchForms()

            MakeSiteCheckers()

            LoadUserOptions()

            LoadCategories() 'Always load all categories - we now dynamically eliminate Categories with no enabled Providers 

            ' Passes the current limits, 1000 total and 20 per provider unless an earlier step
            ' changed them.
            pLib.SetLimits(ResultLimitTotal, ResultLimitProvider)

            ' Browser detection and cache cleanup are interactive-only work, so a script run skips
            ' them.
            If Not CommandMode Then
                SetBrowserAvailability()
                KillOldCacheEntries()
            End If

            ' *** Load providers
            Debug.WriteLine("Loading providers " & CStr(Date.Now()))
            ' Providers are loaded before groups, and base before user-owned, so that groups load
            ' after the providers.
            LoadBaseProviders()
            LoadMyProviders()
            LoadBaseProviderGroups()
            LoadMyProviderGroups()
            Debug.WriteLine("Done Loading providers " & CStr(Date.Now()))

            ' The forms are filled only after providers and groups exist, because they show groups
            ' and hybrid groups.
            frmMiniFind.Init()
            frmMiniFind.ShowGroups()
            frmSelvaDor.ShowHybridMetaGroups(False)
            frmSearchHybrid.ShowHybridMetaGroups(False)
            frmSearchHybrid.ShowMatchingHybridGroups()
            frmScrapBook.ShowBooks()

            LoadUserConfig()
            RestoreAllWindows()
            ' Once RestoreAllWindows has set the scrapbook window's visibility, the menu check
            ' mark is synced to it.
            frmSelvaDor.tsmScrapBook.Checked = frmScrapBook.Visible 'Update frmSelvaDor's ScrapBook menu item
            LoadSearchButtons()
            frmMiniFind.AddAllSearchButtonHandlers()

            ' frmSelvaDor.Init runs after the search buttons and groups above are loaded.
            frmSelvaDor.Init()

            If Not CommandMode Then
                RestoreCacheList(True)
            End If

            With frmSelvaDor
                .SetSearchMode(SearchModeMain)
                .SetViewMode(ResultView)
                ' Selecting ResultsTop and scrolling to the caret brings that spot into view.
                ' Moving the caret to ResultsCaret afterwards without scrolling restores both the
                ' view and the caret position.
                .rtfResults.SelectionStart = ResultsTop
                .rtfResults.SelectionLength = 0
                .rtfResults.ScrollToCaret()
                .rtfResults.SelectionStart = ResultsCaret
                .rtfResults.SelectionLength = 0
            End With


            If Not CommandMode Then LoadLastScraps()

            If Not CommandMode Then
                SetFormMode(FormMode)
                frmMiniFind.SetSearchMode(SearchModeMini)
                ' The group at FullListIndex is preselected in the mini form's list.
                frmMiniFind.lvwGroups.Items(FullListIndex).Selected = True

            End If

            frmScriptBuilder.InitForm()

            If Not CommandMode Then LoadColors(CustomColors, "UserColors.xml", True)

            ' This point is reached only if every earlier step succeeded.
            bInitializing = False

            If CommandMode Then
                ' The script is read whole, and the reader is closed before StartScript runs, so
                ' the file is not held open during the run.
                ScriptReader = New StreamReader(sScriptPath & ScriptFileName)
                ScriptText = ScriptReader.ReadToEnd()
                ScriptReader.Close()
                ScriptReader.Dispose()
                StartScript(ScriptText, ScriptFileName)
            End If

        Catch ex As Exception
            ' The error is logged and startup stops here, leaving the fields and forms partly
            ' initialized.
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Checks the operating system platform and version. Of its cases, only Windows NT major
    ''' version 6 acts, by widening frmMiniFind's menu panel to 120. Every other case leaves
    ''' settings unchanged.
    ''' </summary>
    Private Sub AdjustForOS()
        Dim osv As OperatingSystem
        Dim majorVersion As Integer
        Dim minorVersion As Integer
        Dim Platform As PlatformID
        Dim iRevision As Integer
        Dim sRevision As String
        Try
            osv = Environment.OSVersion
            Platform = osv.Platform

            With osv
                ' Only Platform values Win32Windows and Win32NT are examined, so any other
                ' platform falls through with no change.
                Select Case Platform
                    Case PlatformID.Win32Windows 'Windows 95,98,Me
                        minorVersion = .Version.Minor
                        Select Case minorVersion
                            Case 0      'Windows 95
                            Case 10     'Windows 98
                                iRevision = .Version.Revision
                                sRevision = iRevision.ToString
                                If sRevision = "2222A" Then       '98 Second Edition
                                Else                            '98 first Edition
                                End If
                            Case 90     'Windows Millennium
                        End Select
                    Case PlatformID.Win32NT 'Windows NT, 2000, XP, Vista, 7
                        majorVersion = .Version.Major
                        Select Case majorVersion
                            Case 3      'Windows NT 3.x
                            Case 4      'Windows NT 4.0
                            Case 5
                                minorVersion = .Version.Minor
                                Select Case minorVersion
                                    Case 0      'Windows 2000
                                    Case 1      'WindowsXP
                                    Case 2      'WindowsXP64, Server 2003
                                End Select
                            Case 6
                                frmMiniFind.pnlMenu.Width = 120
                        End Select
                End Select
            End With

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the six browser checks in order. An exception in one is logged and skips every later
    ''' check.
    ''' </summary>
    Public Sub SetBrowserAvailability()
        Try
            SetExlporerAvailability()
            SetFireFoxAvailability()
            SetOperaAvailability()
            SetFlockAvailability()
            SetChromeAvailability()
            SetUserBrowserAvailability()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

End Module
