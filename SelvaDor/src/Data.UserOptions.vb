' Loads the saved user preferences from UserPref.XML in the application folder into module-level
' settings, and defines the dataset layout those preferences are kept in. LoadUserOptions reads
' the file with DataSet.ReadXml and pulls each setting from the first row of the options table
' through GetNamedColumn, which substitutes a default for an absent column or an empty value. It
' then converts the text to numbers, booleans, fonts and colors. Fonts travel as
' semicolon-separated text through FontToDesc and FontFromDesc, and colors travel as signed ARGB
' integers. The paste button's extra menu items live in a second table, written by SavePasteValues
' and rebuilt by LoadPasteValues, and MakeUserPrefsDataSet builds both tables with the column
' names these readers look up.
Option Explicit On
Imports System.Math, System.Data, System.Xml, Microsoft.VisualBasic.FileIO, LANLAZO.Data, Microsoft.VisualBasic.Compatibility
Partial Module Data

    ''' <summary>
    ''' Every setting keeps its current value when the file is missing or has no options table, and
    ''' a guarded font, color or web entry also keeps its value when its column is absent, so
    ''' in-memory defaults must already be set before this runs. Any exception jumps to the single
    ''' Catch, for example CShort overflowing above 32767 or CInt failing on a non-numeric color.
    ''' The remaining settings and the paste values are then not loaded.
    ''' </summary>
    Public Sub LoadUserOptions()

        Dim UserInfo As DataSet = New DataSet
        Dim UserRows As DataTable

        Try
            'pick up persistent user options
            If Dir$(sAppPath & "UserPref.XML") <> Nothing Then
                UserInfo.ReadXml(sAppPath & "UserPref.XML")
                ' The table is looked up by the UserOptions name. When the file holds no table of
                ' that name the lookup returns Nothing, and the whole Else branch is skipped,
                ' paste values included.
                UserRows = UserInfo.Tables(UserOptions)
                If UserRows Is Nothing Then
                Else
                    ' With the table present but holding no rows, the scalar options below are
                    ' skipped, yet LoadPasteValues after this block still runs.
                    If UserRows.Rows.Count > 0 Then
                        ' Val reads only the leading number, so "25px" gives 25 and text without a
                        ' number gives 0. The literal default is used only when the column is
                        ' missing or empty, not when it holds text like that.
                        ResultLimitProvider = CShort(Val(GetNamedColumn(UserRows, cLimitP, "20")))
                        ResultLimitTotal = CShort(Val(GetNamedColumn(UserRows, cLimitT, "1000")))
                        bBaseURLs = BoolVal(GetNamedColumn(UserRows, cBaseURL, "F"))
                        bCheckFavURLs = BoolVal(GetNamedColumn(UserRows, cChkFavs, "T"))
                        bFastExit = BoolVal(GetNamedColumn(UserRows, cFstEx, "F"))
                        CacheDayLimit = CShort(Val(GetNamedColumn(UserRows, cCacheLim, CStr(10))))

                        ' No default is passed, so a missing column leaves LocalZip as the empty
                        ' string.
                        LocalZip = GetNamedColumn(UserRows, cMyZip)
                        bShowSources = BoolVal(GetNamedColumn(UserRows, cSources, "F"))
                        bPreTest = BoolVal(GetNamedColumn(UserRows, cPreTest, "F"))
                        ' The saved name is resolved through FindSiteChecker. An absent column
                        ' passes the empty string.
                        CurrentSiteChecker = FindSiteChecker(GetNamedColumn(UserRows, cTester), Nothing)
                        FetchTextLimit = CShort(Val(GetNamedColumn(UserRows, cFTextLim, CStr(1000))))
                        ' Font columns are guarded with HasNamedColumn, so a file lacking one
                        ' keeps the current font. A present column is always applied, and whatever
                        ' FontFromDesc returns is stored.
                        If HasNamedColumn(UserRows, cGroupHeadFont) Then GroupHeadFont = FontFromDesc(GetNamedColumn(UserRows, cGroupHeadFont))
                        If HasNamedColumn(UserRows, cGroupTreeFont) Then GroupTreeFont = FontFromDesc(GetNamedColumn(UserRows, cGroupTreeFont))
                        If HasNamedColumn(UserRows, cSearchLabelFont) Then SearchLabelFont = FontFromDesc(GetNamedColumn(UserRows, cSearchLabelFont))
                        If HasNamedColumn(UserRows, cSearchCboFont) Then SearchCboFont = FontFromDesc(GetNamedColumn(UserRows, cSearchCboFont))

                        ' Colors are stored as the signed 32-bit ARGB value, so opaque white reads
                        ' back from "-1" (0xFFFFFFFF) and opaque black from "-16777216"
                        ' (0xFF000000). CInt throws on text that is not a number.
                        If HasNamedColumn(UserRows, cGroupHeadFore) Then GroupHeadFore = System.Drawing.Color.FromArgb(CInt(GetNamedColumn(UserRows, cGroupHeadFore)))
                        If HasNamedColumn(UserRows, cGroupHeadBack) Then GroupHeadBack = System.Drawing.Color.FromArgb(CInt(GetNamedColumn(UserRows, cGroupHeadBack)))
                        If HasNamedColumn(UserRows, cGroupTreeFore) Then GroupTreeFore = System.Drawing.Color.FromArgb(CInt(GetNamedColumn(UserRows, cGroupTreeFore)))
                        If HasNamedColumn(UserRows, cGroupTreeBack) Then GroupTreeBack = System.Drawing.Color.FromArgb(CInt(GetNamedColumn(UserRows, cGroupTreeBack)))
                        If HasNamedColumn(UserRows, cSearchLabel) Then SearchLabel = System.Drawing.Color.FromArgb(CInt(GetNamedColumn(UserRows, cSearchLabel)))
                        If HasNamedColumn(UserRows, cSearchPanel) Then SearchPanel = System.Drawing.Color.FromArgb(CInt(GetNamedColumn(UserRows, cSearchPanel)))
                        If HasNamedColumn(UserRows, cSearchCboFore) Then SearchCboFore = System.Drawing.Color.FromArgb(CInt(GetNamedColumn(UserRows, cSearchCboFore)))
                        If HasNamedColumn(UserRows, cSearchCboBack) Then SearchCboBack = System.Drawing.Color.FromArgb(CInt(GetNamedColumn(UserRows, cSearchCboBack)))

                        If HasNamedColumn(UserRows, cTitleFont) Then TitleFont = FontFromDesc(GetNamedColumn(UserRows, cTitleFont))
                        If HasNamedColumn(UserRows, cDescFont) Then DescFont = FontFromDesc(GetNamedColumn(UserRows, cDescFont))
                        If HasNamedColumn(UserRows, cURLFont) Then URLFont = FontFromDesc(GetNamedColumn(UserRows, cURLFont))
                        If HasNamedColumn(UserRows, cSourceFont) Then SourceFont = FontFromDesc(GetNamedColumn(UserRows, cSourceFont))
                        If HasNamedColumn(UserRows, cTitleColor) Then TitleColor = System.Drawing.Color.FromArgb(CInt(GetNamedColumn(UserRows, cTitleColor)))
                        If HasNamedColumn(UserRows, cDescColor) Then DescColor = System.Drawing.Color.FromArgb(CInt(GetNamedColumn(UserRows, cDescColor)))
                        If HasNamedColumn(UserRows, cURLColor) Then URLColor = System.Drawing.Color.FromArgb(CInt(GetNamedColumn(UserRows, cURLColor)))
                        If HasNamedColumn(UserRows, cSourceColor) Then SourceColor = System.Drawing.Color.FromArgb(CInt(GetNamedColumn(UserRows, cSourceColor)))
                        If HasNamedColumn(UserRows, cBackgroundColor) Then BackgroundColor = System.Drawing.Color.FromArgb(CInt(GetNamedColumn(UserRows, cBackgroundColor)))

                        bMiniTopmost = BoolVal(GetNamedColumn(UserRows, cTopMost, "T"))
                        ' Unlike the other settings, this one is pushed to a form at once:
                        ' frmMiniFind's TopMost follows the loaded value.
                        frmMiniFind.TopMost = bMiniTopmost

                        bShowCheckersBrw = BoolVal(GetNamedColumn(UserRows, cBrwChk, "T"))
                        bShowSourcesBrw = BoolVal(GetNamedColumn(UserRows, cBrwShw, "T"))

                        ' The web style values are copied as raw text with no conversion or range
                        ' check, so later readers of these variables receive exactly what the file
                        ' holds.
                        If HasNamedColumn(UserRows, cWebBackMode) Then WebBackMode = GetNamedColumn(UserRows, cWebBackMode)
                        If HasNamedColumn(UserRows, cWebBackTexture) Then WebBackTexture = GetNamedColumn(UserRows, cWebBackTexture)
                        If HasNamedColumn(UserRows, cWebBackColor) Then WebBackColor = GetNamedColumn(UserRows, cWebBackColor)

                        If HasNamedColumn(UserRows, cWebMetaFontName) Then WebMetaFontName = GetNamedColumn(UserRows, cWebMetaFontName)
                        If HasNamedColumn(UserRows, cWebMetaFontSize) Then WebMetaFontSize = GetNamedColumn(UserRows, cWebMetaFontSize)
                        If HasNamedColumn(UserRows, cWebMetaFontWeight) Then WebMetaFontWeight = GetNamedColumn(UserRows, cWebMetaFontWeight)
                        If HasNamedColumn(UserRows, cWebMetaFontColor) Then WebMetaFontColor = GetNamedColumn(UserRows, cWebMetaFontColor)

                        If HasNamedColumn(UserRows, cWebFindFontName) Then WebFindFontName = GetNamedColumn(UserRows, cWebFindFontName)
                        If HasNamedColumn(UserRows, cWebFindFontSize) Then WebFindFontSize = GetNamedColumn(UserRows, cWebFindFontSize)
                        If HasNamedColumn(UserRows, cWebFindFontWeight) Then WebFindFontWeight = GetNamedColumn(UserRows, cWebFindFontWeight)
                        If HasNamedColumn(UserRows, cWebFindFontColor) Then WebFindFontColor = GetNamedColumn(UserRows, cWebFindFontColor)

                        If HasNamedColumn(UserRows, cWebHeadFontName) Then WebHeadFontName = GetNamedColumn(UserRows, cWebHeadFontName)
                        If HasNamedColumn(UserRows, cWebHeadFontSize) Then WebHeadFontSize = GetNamedColumn(UserRows, cWebHeadFontSize)
                        If HasNamedColumn(UserRows, cWebHeadFontWeight) Then WebHeadFontWeight = GetNamedColumn(UserRows, cWebHeadFontWeight)
                        If HasNamedColumn(UserRows, cWebHeadFontColor) Then WebHeadFontColor = GetNamedColumn(UserRows, cWebHeadFontColor)

                        If HasNamedColumn(UserRows, cWebCountFontName) Then WebCountFontName = GetNamedColumn(UserRows, cWebCountFontName)
                        If HasNamedColumn(UserRows, cWebCountFontSize) Then WebCountFontSize = GetNamedColumn(UserRows, cWebCountFontSize)
                        If HasNamedColumn(UserRows, cWebCountFontWeight) Then WebCountFontWeight = GetNamedColumn(UserRows, cWebCountFontWeight)
                        If HasNamedColumn(UserRows, cWebCountFontColor) Then WebCountFontColor = GetNamedColumn(UserRows, cWebCountFontColor)

                        If HasNamedColumn(UserRows, cWebViewFontName) Then WebViewFontName = GetNamedColumn(UserRows, cWebViewFontName)
                        If HasNamedColumn(UserRows, cWebViewFontSize) Then WebViewFontSize = GetNamedColumn(UserRows, cWebViewFontSize)
                        If HasNamedColumn(UserRows, cWebViewFontWeight) Then WebViewFontWeight = GetNamedColumn(UserRows, cWebViewFontWeight)
                        If HasNamedColumn(UserRows, cWebViewFontColor) Then WebViewFontColor = GetNamedColumn(UserRows, cWebViewFontColor)

                        If HasNamedColumn(UserRows, cWebOtherFontName) Then WebOtherFontName = GetNamedColumn(UserRows, cWebOtherFontName)
                        If HasNamedColumn(UserRows, cWebOtherFontSize) Then WebOtherFontSize = GetNamedColumn(UserRows, cWebOtherFontSize)
                        If HasNamedColumn(UserRows, cWebOtherFontWeight) Then WebOtherFontWeight = GetNamedColumn(UserRows, cWebOtherFontWeight)
                        If HasNamedColumn(UserRows, cWebOtherFontColor) Then WebOtherFontColor = GetNamedColumn(UserRows, cWebOtherFontColor)

                        If HasNamedColumn(UserRows, cWebPagesFontName) Then WebPagesFontName = GetNamedColumn(UserRows, cWebPagesFontName)
                        If HasNamedColumn(UserRows, cWebPagesFontSize) Then WebPagesFontSize = GetNamedColumn(UserRows, cWebPagesFontSize)
                        If HasNamedColumn(UserRows, cWebPagesFontWeight) Then WebPagesFontWeight = GetNamedColumn(UserRows, cWebPagesFontWeight)
                        If HasNamedColumn(UserRows, cWebPagesFontColor) Then WebPagesFontColor = GetNamedColumn(UserRows, cWebPagesFontColor)

                        If HasNamedColumn(UserRows, cWebTitleFontName) Then WebTitleFontName = GetNamedColumn(UserRows, cWebTitleFontName)
                        If HasNamedColumn(UserRows, cWebTitleFontSize) Then WebTitleFontSize = GetNamedColumn(UserRows, cWebTitleFontSize)
                        If HasNamedColumn(UserRows, cWebTitleFontWeight) Then WebTitleFontWeight = GetNamedColumn(UserRows, cWebTitleFontWeight)
                        If HasNamedColumn(UserRows, cWebTitleFontColor) Then WebTitleFontColor = GetNamedColumn(UserRows, cWebTitleFontColor)

                        If HasNamedColumn(UserRows, cWebDescFontName) Then WebDescFontName = GetNamedColumn(UserRows, cWebDescFontName)
                        If HasNamedColumn(UserRows, cWebDescFontSize) Then WebDescFontSize = GetNamedColumn(UserRows, cWebDescFontSize)
                        If HasNamedColumn(UserRows, cWebDescFontWeight) Then WebDescFontWeight = GetNamedColumn(UserRows, cWebDescFontWeight)
                        If HasNamedColumn(UserRows, cWebDescFontColor) Then WebDescFontColor = GetNamedColumn(UserRows, cWebDescFontColor)

                        If HasNamedColumn(UserRows, cWebLinkFontName) Then WebLinkFontName = GetNamedColumn(UserRows, cWebLinkFontName)
                        If HasNamedColumn(UserRows, cWebLinkFontSize) Then WebLinkFontSize = GetNamedColumn(UserRows, cWebLinkFontSize)
                        If HasNamedColumn(UserRows, cWebLinkFontWeight) Then WebLinkFontWeight = GetNamedColumn(UserRows, cWebLinkFontWeight)
                        If HasNamedColumn(UserRows, cWebLinkFontColor) Then WebLinkFontColor = GetNamedColumn(UserRows, cWebLinkFontColor)

                        If HasNamedColumn(UserRows, cWebTestFontName) Then WebTestFontName = GetNamedColumn(UserRows, cWebTestFontName)
                        If HasNamedColumn(UserRows, cWebTestFontSize) Then WebTestFontSize = GetNamedColumn(UserRows, cWebTestFontSize)
                        If HasNamedColumn(UserRows, cWebTestFontWeight) Then WebTestFontWeight = GetNamedColumn(UserRows, cWebTestFontWeight)
                        If HasNamedColumn(UserRows, cWebTestFontColor) Then WebTestFontColor = GetNamedColumn(UserRows, cWebTestFontColor)

                        If HasNamedColumn(UserRows, cWebTLinksFontName) Then WebTLinksFontName = GetNamedColumn(UserRows, cWebTLinksFontName)
                        If HasNamedColumn(UserRows, cWebTLinksFontSize) Then WebTLinksFontSize = GetNamedColumn(UserRows, cWebTLinksFontSize)
                        If HasNamedColumn(UserRows, cWebTLinksFontWeight) Then WebTLinksFontWeight = GetNamedColumn(UserRows, cWebTLinksFontWeight)
                        If HasNamedColumn(UserRows, cWebTLinksFontColor) Then WebTLinksFontColor = GetNamedColumn(UserRows, cWebTLinksFontColor)

                        If HasNamedColumn(UserRows, cWebSourceFontName) Then WebSourceFontName = GetNamedColumn(UserRows, cWebSourceFontName)
                        If HasNamedColumn(UserRows, cWebSourceFontSize) Then WebSourceFontSize = GetNamedColumn(UserRows, cWebSourceFontSize)
                        If HasNamedColumn(UserRows, cWebSourceFontWeight) Then WebSourceFontWeight = GetNamedColumn(UserRows, cWebSourceFontWeight)
                        If HasNamedColumn(UserRows, cWebSourceFontColor) Then WebSourceFontColor = GetNamedColumn(UserRows, cWebSourceFontColor)

                        ' Each browser folder default ends with a backslash. A saved value
                        ' replaces the default verbatim, so its trailing separator, or the lack of
                        ' one, is kept as written.
                        sExplorerPath = GetNamedColumn(UserRows, cIEPath, "C:\Program Files\Internet Explorer\")
                        sFireFoxPath = GetNamedColumn(UserRows, cFFPath, "C:\Program Files\Mozilla Firefox\")
                        sOperaPath = GetNamedColumn(UserRows, cOpPath, "C:\Program Files\Opera\")
                        sFlockPath = GetNamedColumn(UserRows, cFlPath, "C:\Program Files\Flock\flock\")
                        ' Chrome's default is built from the current user's local application data
                        ' folder rather than a fixed drive path, followed by
                        ' Google\Chrome\Application\.
                        sChromePath = GetNamedColumn(UserRows, cChPath, Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Google\Chrome\Application\")
                        sUserBrowser = GetNamedColumn(UserRows, cUsPath)
                        sUserBrowserArgs = GetNamedColumn(UserRows, cUsParm)
                        sUserBrowserName = GetNamedColumn(UserRows, cUsName)

                        ' Delays and limits go through CShort, so a stored value above 32767
                        ' throws and stops the rest of the load. TimeOutLimit uses CInt and
                        ' accepts larger numbers.
                        BrowserLaunchDelay = CShort(Val(GetNamedColumn(UserRows, cBrwPause, "1000")))
                        WebLaunchDelay = CShort(Val(GetNamedColumn(UserRows, cWebPause, "1000")))

                        BrowserLimit = CShort(Val(GetNamedColumn(UserRows, cBrwMax, "80")))
                        BusyLimit = CShort(Val(GetNamedColumn(UserRows, cBrwBusy, "20")))
                        TimeOutLimit = CInt(Val(GetNamedColumn(UserRows, cBrwTime, "30")))
                        ' Both values pass through Mung on load, so the text in the file is Mung's
                        ' input and not the value held at run time.
                        AccessList = Mung(GetNamedColumn(UserRows, cCatList))
                        AccessPwd = Mung(GetNamedColumn(UserRows, cCatPwd))
                    End If

                    ' Runs whenever the options table exists, even with zero rows. The dataset is
                    ' disposed only after the paste items have been built from it.
                    LoadPasteValues(UserInfo)
                    UserInfo.Dispose()
                    UserInfo = Nothing

                End If
            End If
        Catch ex As Exception
            ' The error is logged and swallowed, so the caller cannot tell a failed load from a
            ' complete one.
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing, after logging, when FontValue is Nothing or reading its properties throws.
    ''' </summary>
    Private Function FontToDesc(ByVal FontValue As Font) As String
        ' Turn a font into an XML-friendly string

        Try
            With FontValue
                ' Fields go in the order FontFromDesc reads them: name, size, bold, underline.
                ' Italic and strikeout are not written, so they are lost on a round trip. The size
                ' is written with a dot decimal separator. A name containing a semicolon would
                ' shift the later fields.
                Return .Name & ";" & .Size.ToString(System.Globalization.CultureInfo.InvariantCulture) & ";" & TorF(.Bold) & ";" & TorF(.Underline)
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Parses the text FontToDesc writes and fills missing trailing fields from the defaults of
    ''' Tahoma, 10 points, regular. For example "Arial;12" gives Arial 12 regular, and "Arial" alone
    ''' gives Arial 10 regular. Returns Nothing, after logging, when FontLine is Nothing or the Font
    ''' constructor throws.
    ''' </summary>
    Private Function FontFromDesc(ByVal FontLine As String) As Font
        ' Turn an XML encoded font into a font

        Dim FontName As String = "Tahoma"
        Dim FontSize As Single = 10
        Dim Bold As Boolean = False
        Dim Underline As Boolean = False
        Dim StyleAdder As FontStyle = FontStyle.Regular
        Dim Bits() As String

        Try
            ' Split yields one element per field, so an empty string still produces one empty
            ' element, which becomes the font name.
            Bits = FontLine.Split(CChar(";"))
            If Bits IsNot Nothing Then
                FontName = Bits(0)
                ' Size keeps its fraction, so "10.5" is 10.5. A comma decimal separator, as
                ' written by older saves in some cultures, is read as a dot. Text with no number
                ' yields size 0, which the Font constructor rejects, so the result is Nothing.
                If UBound(Bits) > 0 Then FontSize = CSng(Val(Bits(1).Replace(",", ".")))
                ' Fields beyond the fourth are ignored.
                If UBound(Bits) > 1 Then Bold = BoolVal(Bits(2))
                If UBound(Bits) > 2 Then Underline = BoolVal(Bits(3))
            End If

            ' FontStyle flags are Bold = 1 and Underline = 4, with Italic = 2 and Strikeout = 8
            ' never set here, so bold plus underline gives 5.
            If Bold Then StyleAdder = StyleAdder + 1
            If Underline Then StyleAdder = StyleAdder + 4         ' darn unnamed bit values!

            ' When a family in FntFC.Families has exactly this name, the font is built from that
            ' family's name. Otherwise the code falls through to building it from the name as
            ' given.
            For I As Short = LBound(FntFC.Families) To UBound(FntFC.Families)
                If FntFC.Families(I).Name = FontName Then
                    Return New Font(FntFC.Families(I).Name, FontSize, StyleAdder)
                End If
            Next

            Return New Font(FontName, FontSize, StyleAdder)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns False, after logging, when SourceTable is Nothing instead of throwing, so a missing
    ''' table reads like a missing column to the guarded lines in LoadUserOptions.
    ''' </summary>
    Private Function HasNamedColumn(ByVal SourceTable As DataTable, ByVal Column As String) As Boolean
        ' Just a shortcut

        Try
            Return SourceTable.Columns.Contains(Column)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Returns DefaultValue when the table has no row at index Row, lacks the column, holds an
    ''' empty value there, or any access throws. For example, an empty table with a default of "20"
    ''' returns "20". Row 0 is read unless the caller asks otherwise, matching the single-row
    ''' options table.
    ''' </summary>
    Private Function GetNamedColumn(ByVal SourceTable As DataTable, ByVal Column As String, _
                                                      Optional ByVal DefaultValue As String = "", _
                                                      Optional ByVal Row As Short = 0) As String
        ' Arguably just a shortcut for more readable code, also avoids oopsies due to column names changing

        Dim SourceRow As DataRow

        Try
            If SourceTable.Rows.Count > Row Then
                If SourceTable.Columns.Contains(Column) Then
                    SourceRow = SourceTable.Rows(Row)
                    ' Comparing with Nothing treats an empty string as equal, so a stored ""
                    ' yields the default rather than "".
                    If SourceRow(Column) <> Nothing Then Return CStr(SourceRow(Column))
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return DefaultValue
    End Function

    ''' <summary>
    ''' Writes Value only into an existing row and an existing column, and never adds either.
    ''' Writing to an empty table or an unknown column therefore does nothing, so only columns
    ''' declared in MakeUserPrefsDataSet can be set this way.
    ''' </summary>
    Private Sub SetNamedColumn(ByVal SourceTable As DataTable, ByVal Column As String, _
                                             ByVal Value As String, Optional ByVal Row As Short = 0)
        ' Just a shortcut for more readable code, also avoids oopsies due to column names changing
        Dim SourceRow As DataRow

        Try
            If SourceTable.Rows.Count > Row Then
                If SourceTable.Columns.Contains(Column) Then
                    SourceRow = SourceTable.Rows(Row)
                    SourceRow(Column) = Value
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one row per ToolStripMenuItem on the paste button's drop-down, holding its Text and
    ''' its Tag as text. Separators and other item kinds are skipped. Rows are added to whatever the
    ''' table already holds, so passing a fresh dataset from MakeUserPrefsDataSet avoids duplicates.
    ''' Without a paste table, the first Rows.Add throws and is logged, and nothing is saved.
    ''' </summary>
    Private Sub SavePasteValues(ByRef dsOptions As DataSet)
        ' Persist any extra items on the paste button
        Dim Values As DataTable = dsOptions.Tables(PasteValues)
        Dim TSI As Object
        Dim PasteItem As ToolStripMenuItem
        Dim Value As String

        Try
            For Each TSI In frmSelvaDor.tsbPaster.DropDownItems
                If TypeOf TSI Is System.Windows.Forms.ToolStripMenuItem Then
                    PasteItem = CType(TSI, ToolStripMenuItem)
                    Value = CStr(PasteItem.Tag)
                    ' Rows.Add fills columns by position, so this depends on the paste table
                    ' declaring the name column before the value column.
                    Values.Rows.Add(PasteItem.Text, Value)
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the paste button's drop-down with the saved items, each wired to the same click
    ''' handler.
    ''' </summary>
    Private Sub LoadPasteValues(ByVal dsOptions As DataSet)
        ' Rebuild the extra items of the paste button
        Dim Values As DataTable = dsOptions.Tables(PasteValues)
        Dim Row As DataRow
        Dim PasteItem As ToolStripMenuItem

        Try
            ' WriteXml leaves out an empty table, so no table means no paste values were saved.
            If Values IsNot Nothing Then
                ' Clearing removes every item currently on the drop-down, not only previously
                ' loaded ones, so the saved list becomes the whole menu. A present but empty table
                ' leaves the menu empty.
                frmSelvaDor.tsbPaster.DropDownItems.Clear()
                For Each Row In Values.Rows
                    ' The name is the menu text and the value its Tag, as SavePasteValues reads them.
                    PasteItem = New ToolStripMenuItem(ColValue(Row, cName))
                    PasteItem.Tag = ColValue(Row, cValue)
                    ' The handler is attached here and on no other path, so items added to this
                    ' drop-down by other code need the same handler to act alike.
                    AddHandler PasteItem.Click, AddressOf frmSelvaDor.PasteValueClick
                    frmSelvaDor.tsbPaster.DropDownItems.Add(PasteItem)
                Next
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the empty dataset written to UserPref.XML. It holds the single-row options table
    ''' named UserOptions and the two-column paste table. Returns Nothing, after logging, if
    ''' building or adding either table throws.
    ''' </summary>
    Private Function MakeUserPrefsDataSet() As DataSet
        ' Format the user options dataset
        Dim ds As DataSet = New DataSet(UserOptions)

        Try
            ' A new setting needs its column here as well as a read in LoadUserOptions. Because
            ' GetNamedColumn and HasNamedColumn tolerate missing columns, files written before a
            ' column existed still load, falling back to defaults. The table shares the
            ' UserOptions name that LoadUserOptions uses to find it after ReadXml.
            ds.Tables.Add(MakeDataTable(UserOptions, New String() {cLimitP, cLimitT, cBaseURL, cChkFavs, cFstEx, cCacheLim, _
                                                                   cMyZip, cTopMost, cBrwChk, _
                                                                   cBrwShw, cSources, cPreTest, _
                                                                   cTester, cFTextLim, _
                                                                   cGroupHeadFont, cGroupTreeFont, cSearchLabelFont, cSearchCboFont, _
                                                                   cGroupHeadFore, cGroupHeadBack, cGroupTreeFore, cGroupTreeBack, cSearchLabel, cSearchPanel, cSearchCboFore, cSearchCboBack, _
                                                                   cTitleFont, cDescFont, cURLFont, cSourceFont, _
                                                                   cTitleColor, cDescColor, cURLColor, cSourceColor, cBackgroundColor, _
                                                                   cWebBackMode, cWebBackTexture, cWebBackColor, _
                                                                   cWebMetaFontName, cWebMetaFontSize, cWebMetaFontWeight, cWebMetaFontColor, _
                                                                   cWebFindFontName, cWebFindFontSize, cWebFindFontWeight, cWebFindFontColor, _
                                                                   cWebHeadFontName, cWebHeadFontSize, cWebHeadFontWeight, cWebHeadFontColor, _
                                                                   cWebCountFontName, cWebCountFontSize, cWebCountFontWeight, cWebCountFontColor, _
                                                                   cWebViewFontName, cWebViewFontSize, cWebViewFontWeight, cWebViewFontColor, _
                                                                   cWebOtherFontName, cWebOtherFontSize, cWebOtherFontWeight, cWebOtherFontColor, _
                                                                   cWebPagesFontName, cWebPagesFontSize, cWebPagesFontWeight, cWebPagesFontColor, _
                                                                   cWebTitleFontName, cWebTitleFontSize, cWebTitleFontWeight, cWebTitleFontColor, _
                                                                   cWebDescFontName, cWebDescFontSize, cWebDescFontWeight, cWebDescFontColor, _
                                                                   cWebLinkFontName, cWebLinkFontSize, cWebLinkFontWeight, cWebLinkFontColor, _
                                                                   cWebTestFontName, cWebTestFontSize, cWebTestFontWeight, cWebTestFontColor, _
                                                                   cWebTLinksFontName, cWebTLinksFontSize, cWebTLinksFontWeight, cWebTLinksFontColor, _
                                                                   cWebSourceFontName, cWebSourceFontSize, cWebSourceFontWeight, cWebSourceFontColor, _
                                                                   cCatList, cCatPwd, _
                                                                   cIEPath, cFFPath, cOpPath, cFlPath, cChPath, cUsPath, cUsParm, cUsName, _
                                                                   cBrwPause, cWebPause, cBrwMax, cBrwBusy, cBrwTime}))

            ' The column order of name then value must stay as it is, since SavePasteValues adds
            ' rows by position.
            ds.Tables.Add(MakeDataTable(PasteValues, New String() {cName, cValue}))

            MakeUserPrefsDataSet = ds

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            MakeUserPrefsDataSet = Nothing
        End Try

    End Function

End Module
