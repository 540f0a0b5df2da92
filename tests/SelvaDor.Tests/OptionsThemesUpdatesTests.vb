Imports System.Drawing
Imports System.Reflection

''' <summary>
''' Options, fonts and colours, updates and About, through SelvaDor's own routines
''' and forms, with the program folder (sAppPath) in a folder of the test's own.
''' </summary>
<Collection("Web servers")>
Public Class OptionsThemesUpdatesTests

    Private Function NewProgramFolder(ByVal Name As String) As String
        ' The global program folder gets a trailing separator because the code adds file names to
        ' it directly, as in sAppPath & "UserColors.xml".
        sAppPath = NewFolder(Name) & Path.DirectorySeparatorChar
        Return sAppPath
    End Function

    ''' <summary>
    ''' Runs Check with Advanced.xml's version 1.0 known, as LoadAdvancedEntryTables records it,
    ''' and leaves DataVersions as it found it for the tests that load Advanced.xml themselves.
    ''' </summary>
    Private Sub WithAdvancedVersion(ByVal Check As Action)
        ' Adds version 1.0 only when no Advanced entry exists, and removes only what it added. A
        ' version recorded by another test is left untouched.
        Dim bAdded As Boolean = Not DataVersions.Contains("Advanced")
        If bAdded Then DataVersions.Add("1.0", "Advanced")
        Try
            Check()
        Finally
            If bAdded Then DataVersions.Remove("Advanced")
        End Try
    End Sub

    <Fact>
    Public Sub OptionsOfEveryTabSurviveARestart()
        NewProgramFolder("options")
        ' The access settings are kept here and written back at the end, since other tests read
        ' AccessList.
        Dim sAccessList As String = AccessList, sAccessPwd As String = AccessPwd
        ResultLimitProvider = 25 : bFastExit = True                 ' General
        FetchTextLimit = 1500 : bMiniTopmost = False                ' Windows
        sUserBrowserName = "OtherBrowser"                           ' External Programs
        TimeOutLimit = 45                                           ' Performance
        AccessList = "News.Reference" : AccessPwd = "pw"            ' Categories
        SaveUserOptions()

        ' Every option is changed after the save, so each assertion below can only pass if
        ' LoadUserOptions read the value back from the file.
        ResultLimitProvider = 20 : bFastExit = False : FetchTextLimit = 1000 : bMiniTopmost = True
        sUserBrowserName = Nothing : TimeOutLimit = 30 : AccessList = Nothing : AccessPwd = Nothing
        LoadUserOptions()

        ' The S suffix makes the expected values Short, matching these options' type, so
        ' Assert.Equal compares like types.
        Assert.Equal(25S, ResultLimitProvider)
        Assert.True(bFastExit)
        Assert.Equal(1500S, FetchTextLimit)
        Assert.False(bMiniTopmost)
        Assert.Equal("OtherBrowser", sUserBrowserName)
        Assert.Equal(45, TimeOutLimit)
        Assert.Equal("News.Reference", AccessList)
        Assert.Equal("pw", AccessPwd)
        AccessList = sAccessList : AccessPwd = sAccessPwd
    End Sub

    <Fact>
    Public Sub TextThemeSavedIsOpenedWithItsFontsAndColours()
        Dim sTheme As String = Path.Combine(NewProgramFolder("themes"), "Crimson.xml")
        Dim fntHead As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Bold)
        Dim fntPlain As New Font(FontFamily.GenericSansSerif, 8)
        ' Only the title font (serif, 12, underlined) and the header font (bold) differ from the
        ' plain font. Among the colours, title is Crimson, background White and header back Navy,
        ' which the checks below look for.
        SaveTheme(sTheme, New Font(FontFamily.GenericSerif, 12, FontStyle.Underline), fntPlain, fntPlain, fntPlain, fntHead, fntPlain, fntPlain, fntPlain,
                  Color.Crimson, Color.Black, Color.Green, Color.Gray, Color.White, Color.White, Color.Navy, Color.Black, Color.WhiteSmoke, Color.Black, Color.WhiteSmoke, Color.Black, Color.White)

        Dim tTitle, tDesc, tURL, tSource, tHead, tTree, tLabel, tCbo As Font
        ' All fonts start as the plain font, so the checks on the title and header fonts can only
        ' pass if they came from the file.
        tTitle = fntPlain : tDesc = fntPlain : tURL = fntPlain : tSource = fntPlain : tHead = fntPlain : tTree = fntPlain : tLabel = fntPlain : tCbo = fntPlain
        Dim cTitle, cDesc, cURL, cSource, cBack, cHeadFore, cHeadBack, cTreeFore, cTreeBack, cLabel, cPanel, cCboFore, cCboBack As Color
        LoadTheme(sTheme, tTitle, tDesc, tURL, tSource, tHead, tTree, tLabel, tCbo,
                  cTitle, cDesc, cURL, cSource, cBack, cHeadFore, cHeadBack, cTreeFore, cTreeBack, cLabel, cPanel, cCboFore, cCboBack)

        Assert.Equal(FontFamily.GenericSerif.Name, tTitle.Name)
        Assert.Equal(12.0F, tTitle.Size)
        Assert.True(tTitle.Underline)
        Assert.True(tHead.Bold)
        ' Colours are compared with ToArgb because Color equality also compares names, and a
        ' loaded colour is not the named Crimson.
        Assert.Equal(Color.Crimson.ToArgb, cTitle.ToArgb)
        Assert.Equal(Color.Navy.ToArgb, cHeadBack.ToArgb)
        Assert.Equal(Color.White.ToArgb, cBack.ToArgb)
    End Sub

    <Fact>
    Public Sub FontsPutBackByResetAreStillUsable()
        NewProgramFolder("fonts")
        GroupHeadFont = New Font(FontFamily.GenericSansSerif, 10, FontStyle.Bold)
        Using frm As New frmColorFont
            frm.Init()
            frm.Show()
            frm.optSetGroupHeadFore.Checked = True
            ' Picking another font remakes (and disposes) the working header font.
            frm.lstFonts.SelectedIndex = (frm.lstFonts.SelectedIndex + 1) Mod frm.lstFonts.Items.Count
            frm.btnReset.PerformClick()

            ' GetHeight throws on a disposed Font, so these checks confirm Reset put back fonts
            ' that are still alive.
            Assert.True(GroupHeadFont.GetHeight() > 0)
            Assert.True(frm.lblSidelistHeader.Font.GetHeight() > 0)
        End Using
    End Sub

    <Fact>
    Public Sub CancelOnALaterShowingKeepsTheThemeAppliedBefore()
        NewProgramFolder("cancel")
        ' The colour starts as Blue and Apply plus OK make it Crimson. Cancel on the second
        ' showing must keep Crimson, not return to Blue.
        TitleColor = Color.Blue
        Using frm As New frmColorFont
            frm.Init()
            frm.Show()
            frm.optSetTitle.Checked = True
            frm.lstStdColors.SelectedItem = frm.lstStdColors.Items.Cast(Of ColorItem)().First(Function(ci) ci.Name = "Crimson")
            frm.btnApply.PerformClick()
            frm.btnOK.PerformClick()
            ' Shown again and cancelled: the colours in use are the ones it puts back.
            frm.Init()
            frm.Show()
            frm.btnCancel.PerformClick()

            Assert.Equal(Color.Crimson.ToArgb, TitleColor.ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub CustomColourSavedIsListedInTheOpenColourWindow()
        NewProgramFolder("colours")
        ' These are the shared default instances, so the test hides them at the end rather than
        ' disposing them.
        Dim frmColours As frmColorFont = SelvaDor.My.MyProject.Forms.frmColorFont
        frmColours.Init()
        frmColours.Show()
        Dim frmEdit As frmEditColors = SelvaDor.My.MyProject.Forms.frmEditColors
        frmEdit.Init(CType(frmColours.lstStdColors.Items(0), ColorItem))
        frmEdit.Show()
        ' The random suffix keeps the name from matching any colour already listed.
        Dim sName As String = "Teal" & Guid.NewGuid().ToString("N")
        frmEdit.txtColorName.Text = sName
        frmEdit.btnSaveColor.PerformClick()

        Assert.Contains(sName, File.ReadAllText(sAppPath & "UserColors.xml"))
        Assert.Contains(frmColours.lstStdColors.Items.Cast(Of ColorItem)(), Function(ci) ci.Name = sName)

        ' A value typed in lower case shows in upper case, each key where it was typed.
        frmEdit.txtNewValue.Text = ""
        For Each cKey As Char In "00aabb"
            ' Setting SelectedText inserts at the caret as typing does, one key at a time.
            frmEdit.txtNewValue.SelectedText = cKey
        Next
        Assert.Equal("00AABB", frmEdit.txtNewValue.Text)
        frmEdit.Hide()
        frmColours.Hide()
    End Sub

    <Fact>
    Public Sub WebColoursAreWrittenWithSixDigitsAndReadAsOpaque()
        ' Navy is 0, 0, 128, written "000080". A colour with alpha 0 and blue 128 gives the same
        ' text, so alpha is not written.
        Assert.Equal("000080", WebBackgroundColor(Color.Navy))
        Assert.Equal("000080", WebBackgroundColor(Color.FromArgb(&H80)))
        Assert.Equal(Color.Navy.ToArgb, IntValue("000080"))
        ' Both six and eight digit values read back as Navy's opaque ARGB.
        Assert.Equal(Color.Navy.ToArgb, IntValue("FF000080"))
    End Sub

    <Fact>
    Public Sub WebThemeWindowShowsTheStoredFontWeight()
        NewProgramFolder("webfonts")
        ' The stored lower-case "bold" must select the "Bold" entry. The value is set back to
        ' "normal" afterwards.
        WebTitleFontWeight = "bold"
        Using frm As New frmColorFontWeb
            frm.Init()
            Assert.Equal("Bold", frm.cboFontWeight.SelectedItem)
        End Using
        WebTitleFontWeight = "normal"
    End Sub

    <Fact>
    Public Sub UpdateIsNeededOnlyForANewerVersion()
        ' UpdateNeeded is private, so it is called through reflection.
        Dim UpdateNeeded As MethodInfo = GetType(frmUpdate).GetMethod("UpdateNeeded", BindingFlags.NonPublic Or BindingFlags.Instance)
        WithAdvancedVersion(
            Sub()
                Using frm As New frmUpdate
                    ' Check for Updates reads the server's list over https, the server's certificate checked.
                    NewProgramFolder("updates")
                    Dim sChecked As String = Nothing
                    ' The callback records the certificate's subject and accepts it only with no
                    ' policy errors. It is reset in Finally so other connections use the default
                    ' check.
                    Net.ServicePointManager.ServerCertificateValidationCallback =
                        Function(oSender, crtServer, chChain, errPolicy)
                            sChecked = crtServer.Subject
                            Return errPolicy = Net.Security.SslPolicyErrors.None
                        End Function
                    Try
                        Assert.True(frm.Init(True))
                    Finally
                        Net.ServicePointManager.ServerCertificateValidationCallback = Nothing
                    End Try
                    Assert.StartsWith("CN=dl.example", sChecked)
                    Assert.Contains("Advanced", frm.lvwUpdates.Items.Cast(Of ListViewItem)().Select(Function(lvwItem) lvwItem.Text))
                    ' With Advanced at 1.0 known, 1.1 is newer and needs an update, while 1.0 does
                    ' not. For ParseLib, the given 0.9 does not need an update and 2.0 does.
                    Assert.True(CBool(UpdateNeeded.Invoke(frm, New Object() {New UpdateInfo("Advanced", "1", "1", "2010-03-15", "Advanced.xml")})))
                    Assert.False(CBool(UpdateNeeded.Invoke(frm, New Object() {New UpdateInfo("Advanced", "1", "0", "2010-02-01", "Advanced.xml")})))
                    Assert.False(CBool(UpdateNeeded.Invoke(frm, New Object() {New UpdateInfo("ParseLib", "0", "9", "2009-12-01", "ParseLib.dll")})))
                    Assert.True(CBool(UpdateNeeded.Invoke(frm, New Object() {New UpdateInfo("ParseLib", "2", "0", "2011-01-01", "ParseLib.dll")})))
                    ' Minor numbers are compared as numbers, so 1.10 is newer than 1.9.
                    Dim sVersion As String = DataVersions("Advanced")
                    ' With 1.9 known, 1.10 must count as newer. A text comparison would put "10"
                    ' before "9".
                    DataVersions.Remove("Advanced") : DataVersions.Add("1.9", "Advanced")
                    Try
                        Assert.True(CBool(UpdateNeeded.Invoke(frm, New Object() {New UpdateInfo("Advanced", "1", "10", "2011-02-01", "Advanced.xml")})))
                    Finally
                        DataVersions.Remove("Advanced") : DataVersions.Add(sVersion, "Advanced")
                    End Try
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheTrialDaysAndTheComponentVersions()
        WithAdvancedVersion(
            Sub()
                Using frm As New abMain
                    frm.Init()
                    ' Both component versions read 1.0, the Advanced one coming from the entry
                    ' WithAdvancedVersion adds.
                    Assert.Matches("^Trial mode - \d+ days remaining", frm.TextBoxDescription.Text)
                    Assert.Contains("Parser Library:  1.0", frm.TextBoxDescription.Text)
                    Assert.Contains("Advanced Parameter Metadata:  1.0", frm.TextBoxDescription.Text)
                End Using
            End Sub)
    End Sub

End Class
