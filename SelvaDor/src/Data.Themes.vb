' Reads and writes two kinds of theme settings as single-row XML DataSet files: a desktop theme of
' fonts and ARGB colors, and a web theme made only of strings. Each save routine gets an empty
' DataSet from a Make...DataSet helper, adds one row, fills it column by column with
' SetNamedColumn and writes it with WriteXml. Each load routine reads the file back with ReadXml,
' finds the table by the same name the save used, and copies every column present into the
' caller's ByRef variables. Columns missing from the file leave the caller's values untouched, so
' partial or older files still load. Every routine catches its own exceptions and hands them to
' LogError instead of rethrowing.
Option Strict Off
Option Explicit On 

Imports System.Data.OleDb
Imports System.Xml.Serialization
Imports ParseLib
Imports UrlLib

Partial Module Data

    ''' <summary>
    ''' Callers pass their current fonts and colors in, and each parameter is overwritten only when
    ''' the file has the matching column, so the incoming values act as defaults. Fonts go through
    ''' FontFromDesc, the counterpart of the FontToDesc calls in SaveTheme. Colors are parsed back
    ''' from the signed integer text that SaveTheme writes. The parameter order is the same as in
    ''' SaveTheme, so one set of variables can be passed to both.
    ''' </summary>
    Public Sub LoadTheme(ByVal ThemeFile As String, ByRef tTitleFont As Font, ByRef tDescFont As Font, ByRef tURLFont As Font, ByRef tSourceFont As Font, ByRef tGroupHeadFont As Font, ByRef tGroupTreeFont As Font, ByRef tSearchLabelFont As Font, ByRef tSearchCboFont As Font, ByRef tTitleColor As Color, ByRef tDescColor As Color, ByRef tURLColor As Color, ByRef tSourceColor As Color, ByRef tBackgroundColor As Color, ByRef tGroupHeadFore As Color, ByRef tGroupHeadBack As Color, ByRef tGroupTreeFore As Color, ByRef tGroupTreeBack As Color, ByRef tSearchLabel As Color, ByRef tSearchPanel As Color, ByRef tSearchCboFore As Color, ByRef tSearchCboBack As Color)
        ' A fresh, schema-less DataSet, so the tables and columns come entirely from what the file
        ' contains.
        Dim tData As DataSet = New DataSet
        Dim tMainTable As DataTable
        Dim bHasColumn As Boolean

        Try
            ' With no schema, ReadXml infers tables and columns from the elements and treats every
            ' value as text. A missing or malformed file throws here and goes straight to the
            ' Catch, leaving every parameter exactly as passed.
            tData.ReadXml(ThemeFile)

            ' The name must equal the one MakeThemeDataSet gives its table. The name indexer
            ' returns Nothing when no table of that name was inferred, and the next check turns
            ' that case into a no-op.
            tMainTable = tData.Tables(UserTheme)

            If Not tMainTable Is Nothing Then
                ' An empty table is skipped just like a missing one. Every read below passes 0,
                ' matching the 0 that SaveTheme passes when it fills the single row it adds.
                If tMainTable.Rows.Count > 0 Then ' only row

                    ' fonts
                    bHasColumn = HasNamedColumn(tMainTable, cGroupHeadFont)
                    ' Testing for the column first is what makes each setting optional: a file
                    ' without that element keeps the caller's value instead of failing.
                    If bHasColumn Then
                        ' Any exception from the font conversion lands in the Catch and stops all
                        ' later assignments, so a bad value here also leaves every setting after
                        ' it at its passed-in value.
                        tGroupHeadFont = FontFromDesc(GetNamedColumn(tMainTable, cGroupHeadFont, "", 0))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cGroupTreeFont)
                    If bHasColumn Then
                        tGroupTreeFont = FontFromDesc(GetNamedColumn(tMainTable, cGroupTreeFont, "", 0))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cSearchLabelFont)
                    If bHasColumn Then
                        tSearchLabelFont = FontFromDesc(GetNamedColumn(tMainTable, cSearchLabelFont, "", 0))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cSearchCboFont)
                    If bHasColumn Then
                        tSearchCboFont = FontFromDesc(GetNamedColumn(tMainTable, cSearchCboFont, "", 0))
                    End If

                    ' colors
                    bHasColumn = HasNamedColumn(tMainTable, cGroupHeadFore)
                    If bHasColumn Then
                        ' Colors are stored as the decimal text of Color.ToArgb, and CInt turns
                        ' that text back into the packed 32-bit value. Color.Red, for example, is
                        ' saved as "-65536" (alpha 255, red 255, green and blue 0), parsed to
                        ' -65536, and FromArgb rebuilds an opaque red. Option Strict Off allows
                        ' CInt on the untyped column value. An empty or non-numeric value raises
                        ' InvalidCastException and aborts the rest of the load.
                        tGroupHeadFore = Color.FromArgb(CInt(GetNamedColumn(tMainTable, cGroupHeadFore, "", 0)))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cGroupHeadBack)
                    If bHasColumn Then
                        ' Background and foreground are separate columns, so a file can supply one
                        ' without the other.
                        tGroupHeadBack = Color.FromArgb(CInt(GetNamedColumn(tMainTable, cGroupHeadBack, "", 0)))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cGroupTreeFore)
                    If bHasColumn Then
                        tGroupTreeFore = Color.FromArgb(CInt(GetNamedColumn(tMainTable, cGroupTreeFore, "", 0)))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cGroupTreeBack)
                    If bHasColumn Then
                        tGroupTreeBack = Color.FromArgb(CInt(GetNamedColumn(tMainTable, cGroupTreeBack, "", 0)))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cSearchLabel)
                    If bHasColumn Then
                        ' Search colors use the same integer text as the group colors above.
                        tSearchLabel = Color.FromArgb(CInt(GetNamedColumn(tMainTable, cSearchLabel, "", 0)))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cSearchPanel)
                    If bHasColumn Then
                        tSearchPanel = Color.FromArgb(CInt(GetNamedColumn(tMainTable, cSearchPanel, "", 0)))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cSearchCboFore)
                    If bHasColumn Then
                        tSearchCboFore = Color.FromArgb(CInt(GetNamedColumn(tMainTable, cSearchCboFore, "", 0)))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cSearchCboBack)
                    If bHasColumn Then
                        ' This is the last of the group and search settings. The title,
                        ' description, URL, source and background settings follow. Because they
                        ' are read afterwards, a conversion failure anywhere above keeps all of
                        ' them from loading.
                        tSearchCboBack = Color.FromArgb(CInt(GetNamedColumn(tMainTable, cSearchCboBack, "", 0)))
                    End If

                    ' optional stuff later
                    bHasColumn = HasNamedColumn(tMainTable, cTitleFont)
                    ' These four fonts and five colors are the second half of the column list in
                    ' MakeThemeDataSet. A file that lacks them still loads the first twelve
                    ' settings and leaves these at the caller's values.
                    If bHasColumn Then
                        tTitleFont = FontFromDesc(GetNamedColumn(tMainTable, cTitleFont, "", 0))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cDescFont)
                    If bHasColumn Then
                        tDescFont = FontFromDesc(GetNamedColumn(tMainTable, cDescFont, "", 0))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cURLFont)
                    If bHasColumn Then
                        tURLFont = FontFromDesc(GetNamedColumn(tMainTable, cURLFont, "", 0))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cSourceFont)
                    If bHasColumn Then
                        tSourceFont = FontFromDesc(GetNamedColumn(tMainTable, cSourceFont, "", 0))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cTitleColor)
                    If bHasColumn Then
                        ' The text color for titles is parsed the same way; alpha travels with the
                        ' value, so a partly transparent color is restored with its transparency.
                        tTitleColor = Color.FromArgb(CInt(GetNamedColumn(tMainTable, cTitleColor, "", 0)))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cDescColor)
                    If bHasColumn Then
                        tDescColor = Color.FromArgb(CInt(GetNamedColumn(tMainTable, cDescColor, "", 0)))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cURLColor)
                    If bHasColumn Then
                        tURLColor = Color.FromArgb(CInt(GetNamedColumn(tMainTable, cURLColor, "", 0)))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cSourceColor)
                    If bHasColumn Then
                        tSourceColor = Color.FromArgb(CInt(GetNamedColumn(tMainTable, cSourceColor, "", 0)))
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cBackgroundColor)
                    If bHasColumn Then
                        ' Transparency also round-trips here. Color.Transparent, for example,
                        ' gives ToArgb 16777215 (alpha 0, red, green and blue 255) and is rebuilt
                        ' from that number unchanged.
                        tBackgroundColor = Color.FromArgb(CInt(GetNamedColumn(tMainTable, cBackgroundColor, "", 0)))
                    End If
                End If
            End If

            ' Everything needed has already been assigned to the parameters, so the DataSet can be
            ' released here.
            tData.Dispose()
            tData = Nothing
        Catch ex As Exception
            ' Errors are logged, not rethrown, so a caller cannot tell a failed load from a file
            ' that held no settings. The two Nothing arguments are passed the same way in every
            ' routine here.
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every setting unconditionally, so a file saved here contains all 21 columns that
    ''' LoadTheme checks for.
    ''' </summary>
    Public Sub SaveTheme(ByVal ThemeFile As String, ByVal tTitleFont As Font, ByVal tDescFont As Font, ByVal tURLFont As Font, ByVal tSourceFont As Font, ByVal tGroupHeadFont As Font, ByVal tGroupTreeFont As Font, ByVal tSearchLabelFont As Font, ByVal tSearchCboFont As Font, ByVal tTitleColor As Color, ByVal tDescColor As Color, ByVal tURLColor As Color, ByVal tSourceColor As Color, ByVal tBackgroundColor As Color, ByVal tGroupHeadFore As Color, ByVal tGroupHeadBack As Color, ByVal tGroupTreeFore As Color, ByVal tGroupTreeBack As Color, ByVal tSearchLabel As Color, ByVal tSearchPanel As Color, ByVal tSearchCboFore As Color, ByVal tSearchCboBack As Color)
        ' MakeThemeDataSet logs its own failure and returns Nothing. The Tables access on the next
        ' line would then throw inside this Try, be logged again, and no file would be written.
        Dim tData As DataSet = MakeThemeDataSet()

        Try
            ' This lookup uses the same UserTheme name that LoadTheme searches for after reading
            ' the file back.
            Dim tMainTable As DataTable = tData.Tables(UserTheme)

            ' Rows.Add with no values appends one empty row. It must exist before the
            ' SetNamedColumn calls, which all pass 0 to target it.
            tMainTable.Rows.Add()

            ' Fonts are turned into text by FontToDesc so that the XML holds only strings;
            ' LoadTheme reverses this with FontFromDesc.
            SetNamedColumn(tMainTable, cGroupHeadFont, FontToDesc(tGroupHeadFont), 0)
            SetNamedColumn(tMainTable, cGroupTreeFont, FontToDesc(tGroupTreeFont), 0)
            SetNamedColumn(tMainTable, cSearchLabelFont, FontToDesc(tSearchLabelFont), 0)
            SetNamedColumn(tMainTable, cSearchCboFont, FontToDesc(tSearchCboFont), 0)

            ' ToArgb packs alpha, red, green and blue into one signed Integer, and CStr writes it
            ' in decimal. Any fully opaque color is therefore stored as a negative number; opaque
            ' white, for example, becomes "-1".
            SetNamedColumn(tMainTable, cGroupHeadFore, CStr(tGroupHeadFore.ToArgb()), 0)
            SetNamedColumn(tMainTable, cGroupHeadBack, CStr(tGroupHeadBack.ToArgb()), 0)
            SetNamedColumn(tMainTable, cGroupTreeFore, CStr(tGroupTreeFore.ToArgb()), 0)

            SetNamedColumn(tMainTable, cGroupTreeBack, CStr(tGroupTreeBack.ToArgb()), 0)
            SetNamedColumn(tMainTable, cSearchLabel, CStr(tSearchLabel.ToArgb()), 0)
            SetNamedColumn(tMainTable, cSearchPanel, CStr(tSearchPanel.ToArgb()), 0)
            SetNamedColumn(tMainTable, cSearchCboFore, CStr(tSearchCboFore.ToArgb()), 0)

            SetNamedColumn(tMainTable, cSearchCboBack, CStr(tSearchCboBack.ToArgb()), 0)

            ' optional stuff later
            SetNamedColumn(tMainTable, cTitleFont, FontToDesc(tTitleFont), 0)
            ' The second group of settings is written in the same order MakeThemeDataSet declares
            ' it and LoadTheme reads it.
            SetNamedColumn(tMainTable, cDescFont, FontToDesc(tDescFont), 0)
            SetNamedColumn(tMainTable, cURLFont, FontToDesc(tURLFont), 0)
            SetNamedColumn(tMainTable, cSourceFont, FontToDesc(tSourceFont), 0)

            SetNamedColumn(tMainTable, cTitleColor, CStr(tTitleColor.ToArgb()), 0)
            SetNamedColumn(tMainTable, cDescColor, CStr(tDescColor.ToArgb()), 0)
            SetNamedColumn(tMainTable, cURLColor, CStr(tURLColor.ToArgb()), 0)
            SetNamedColumn(tMainTable, cSourceColor, CStr(tSourceColor.ToArgb()), 0)
            ' Background color is the last column filled, matching the last name passed to
            ' MakeDataTable.
            SetNamedColumn(tMainTable, cBackgroundColor, CStr(tBackgroundColor.ToArgb()), 0)

            ' WriteXml writes data only, without a schema, which is why LoadTheme reads every
            ' value back as text. The DataSet name becomes the root element and the row an element
            ' named after the table. Any existing file at the path is replaced.
            tData.WriteXml(ThemeFile)

            tData.Dispose()
            tData = Nothing
        Catch ex As Exception
            ' Failures are only logged. If the exception comes before WriteXml, any existing file
            ' at the path is left as it was.
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the empty container that SaveTheme fills: a DataSet and a single table, both named
    ''' UserTheme, with one column per theme setting. MakeDataTable receives the table name first
    ''' and then the 21 column names.
    ''' </summary>
    Private Function MakeThemeDataSet() As DataSet
        ' Naming the DataSet sets the root element name that WriteXml puts in the file.
        Dim tData As DataSet = New DataSet(UserTheme)

        Try
            ' This column list must include every name SaveTheme writes. Adding a setting means
            ' adding its name here, in SaveTheme and in LoadTheme.
            tData.Tables.Add(MakeDataTable(UserTheme, _
                            cGroupHeadFont, cGroupTreeFont, cSearchLabelFont, cSearchCboFont, _
                            cGroupHeadFore, cGroupHeadBack, cGroupTreeFore, cGroupTreeBack, cSearchLabel, cSearchPanel, cSearchCboFore, cSearchCboBack, _
                            cTitleFont, cDescFont, cURLFont, cSourceFont, cTitleColor, cDescColor, cURLColor, cSourceColor, cBackgroundColor))

            Return tData
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            ' On failure the caller gets Nothing rather than a partly built DataSet.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Follows the same pattern as LoadTheme, but for the web page theme, and all 55 settings are
    ''' strings copied as they are. They are a background mode, texture and color, then name, size,
    ''' weight and color for each of thirteen page elements. Nothing is parsed, so unlike the color
    ''' reads in LoadTheme, no conversion step here can reject a value.
    ''' </summary>
    Public Sub LoadWebTheme(ByVal WebThemeFile As String, _
                ByRef tWebBackMode As String, _
                ByRef tWebBackTexture As String, _
                ByRef tWebBackColor As String, _
                ByRef tWebMetaFontName As String, _
                ByRef tWebMetaFontSize As String, _
                ByRef tWebMetaFontWeight As String, _
                ByRef tWebMetaFontColor As String, _
                ByRef tWebFindFontName As String, _
                ByRef tWebFindFontSize As String, _
                ByRef tWebFindFontWeight As String, _
                ByRef tWebFindFontColor As String, _
                ByRef tWebHeadFontName As String, _
                ByRef tWebHeadFontSize As String, _
                ByRef tWebHeadFontWeight As String, _
                ByRef tWebHeadFontColor As String, _
                ByRef tWebCountFontName As String, _
                ByRef tWebCountFontSize As String, _
                ByRef tWebCountFontWeight As String, _
                ByRef tWebCountFontColor As String, _
                ByRef tWebViewFontName As String, _
                ByRef tWebViewFontSize As String, _
                ByRef tWebViewFontWeight As String, _
                ByRef tWebViewFontColor As String, _
                ByRef tWebOtherFontName As String, _
                ByRef tWebOtherFontSize As String, _
                ByRef tWebOtherFontWeight As String, _
                ByRef tWebOtherFontColor As String, _
                ByRef tWebPagesFontName As String, _
                ByRef tWebPagesFontSize As String, _
                ByRef tWebPagesFontWeight As String, _
                ByRef tWebPagesFontColor As String, _
                ByRef tWebTitleFontName As String, _
                ByRef tWebTitleFontSize As String, _
                ByRef tWebTitleFontWeight As String, _
                ByRef tWebTitleFontColor As String, _
                ByRef tWebDescFontName As String, _
                ByRef tWebDescFontSize As String, _
                ByRef tWebDescFontWeight As String, _
                ByRef tWebDescFontColor As String, _
                ByRef tWebLinkFontName As String, _
                ByRef tWebLinkFontSize As String, _
                ByRef tWebLinkFontWeight As String, _
                ByRef tWebLinkFontColor As String, _
                ByRef tWebTestFontName As String, _
                ByRef tWebTestFontSize As String, _
                ByRef tWebTestFontWeight As String, _
                ByRef tWebTestFontColor As String, _
                ByRef tWebTLinksFontName As String, _
                ByRef tWebTLinksFontSize As String, _
                ByRef tWebTLinksFontWeight As String, _
                ByRef tWebTLinksFontColor As String, _
                ByRef tWebSourceFontName As String, _
                ByRef tWebSourceFontSize As String, _
                ByRef tWebSourceFontWeight As String, _
                ByRef tWebSourceFontColor As String)
        Dim tData As DataSet = New DataSet
        Dim tMainTable As DataTable
        Dim bHasColumn As Boolean

        Try
            ' The file is read with an inferred schema again, so every column arrives as text.
            tData.ReadXml(WebThemeFile)

            ' UserWebTheme must match the table name in the DataSet that SaveWebTheme writes. A
            ' desktop theme file has no such table and so changes nothing.
            tMainTable = tData.Tables(UserWebTheme)

            If Not tMainTable Is Nothing Then
                ' An empty table leaves all 55 parameters as passed.
                If tMainTable.Rows.Count > 0 Then ' only row

                    ' colors
                    bHasColumn = HasNamedColumn(tMainTable, cWebBackMode)
                    If bHasColumn Then
                        ' The value replaces the caller's string whatever it holds, including an
                        ' empty string. Nothing here checks that a mode, texture or color is well
                        ' formed.
                        tWebBackMode = GetNamedColumn(tMainTable, cWebBackMode, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebBackTexture)
                    If bHasColumn Then
                        tWebBackTexture = GetNamedColumn(tMainTable, cWebBackTexture, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebBackColor)
                    If bHasColumn Then
                        tWebBackColor = GetNamedColumn(tMainTable, cWebBackColor, "", 0)
                    End If

                    ' From here on the settings come in groups of four per page element (name,
                    ' size, weight, color), thirteen groups in all, read in parameter order.
                    bHasColumn = HasNamedColumn(tMainTable, cWebMetaFontName)
                    If bHasColumn Then
                        tWebMetaFontName = GetNamedColumn(tMainTable, cWebMetaFontName, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebMetaFontSize)
                    If bHasColumn Then
                        tWebMetaFontSize = GetNamedColumn(tMainTable, cWebMetaFontSize, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebMetaFontWeight)
                    If bHasColumn Then
                        tWebMetaFontWeight = GetNamedColumn(tMainTable, cWebMetaFontWeight, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebMetaFontColor)
                    If bHasColumn Then
                        tWebMetaFontColor = GetNamedColumn(tMainTable, cWebMetaFontColor, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebFindFontName)
                    If bHasColumn Then
                        tWebFindFontName = GetNamedColumn(tMainTable, cWebFindFontName, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebFindFontSize)
                    If bHasColumn Then
                        ' Sizes and weights stay strings, so their format is exactly what was
                        ' saved.
                        tWebFindFontSize = GetNamedColumn(tMainTable, cWebFindFontSize, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebFindFontWeight)
                    If bHasColumn Then
                        tWebFindFontWeight = GetNamedColumn(tMainTable, cWebFindFontWeight, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebFindFontColor)
                    If bHasColumn Then
                        tWebFindFontColor = GetNamedColumn(tMainTable, cWebFindFontColor, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebHeadFontName)
                    If bHasColumn Then
                        tWebHeadFontName = GetNamedColumn(tMainTable, cWebHeadFontName, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebHeadFontSize)
                    If bHasColumn Then
                        tWebHeadFontSize = GetNamedColumn(tMainTable, cWebHeadFontSize, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebHeadFontWeight)
                    If bHasColumn Then
                        tWebHeadFontWeight = GetNamedColumn(tMainTable, cWebHeadFontWeight, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebHeadFontColor)
                    If bHasColumn Then
                        tWebHeadFontColor = GetNamedColumn(tMainTable, cWebHeadFontColor, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebCountFontName)
                    If bHasColumn Then
                        tWebCountFontName = GetNamedColumn(tMainTable, cWebCountFontName, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebCountFontSize)
                    If bHasColumn Then
                        tWebCountFontSize = GetNamedColumn(tMainTable, cWebCountFontSize, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebCountFontWeight)
                    If bHasColumn Then
                        tWebCountFontWeight = GetNamedColumn(tMainTable, cWebCountFontWeight, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebCountFontColor)
                    If bHasColumn Then
                        tWebCountFontColor = GetNamedColumn(tMainTable, cWebCountFontColor, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebViewFontName)
                    If bHasColumn Then
                        tWebViewFontName = GetNamedColumn(tMainTable, cWebViewFontName, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebViewFontSize)
                    If bHasColumn Then
                        tWebViewFontSize = GetNamedColumn(tMainTable, cWebViewFontSize, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebViewFontWeight)
                    If bHasColumn Then
                        tWebViewFontWeight = GetNamedColumn(tMainTable, cWebViewFontWeight, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebViewFontColor)
                    If bHasColumn Then
                        tWebViewFontColor = GetNamedColumn(tMainTable, cWebViewFontColor, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebOtherFontName)
                    If bHasColumn Then
                        tWebOtherFontName = GetNamedColumn(tMainTable, cWebOtherFontName, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebOtherFontSize)
                    If bHasColumn Then
                        tWebOtherFontSize = GetNamedColumn(tMainTable, cWebOtherFontSize, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebOtherFontWeight)
                    If bHasColumn Then
                        tWebOtherFontWeight = GetNamedColumn(tMainTable, cWebOtherFontWeight, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebOtherFontColor)
                    If bHasColumn Then
                        tWebOtherFontColor = GetNamedColumn(tMainTable, cWebOtherFontColor, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebPagesFontName)
                    If bHasColumn Then
                        tWebPagesFontName = GetNamedColumn(tMainTable, cWebPagesFontName, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebPagesFontSize)
                    If bHasColumn Then
                        tWebPagesFontSize = GetNamedColumn(tMainTable, cWebPagesFontSize, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebPagesFontWeight)
                    If bHasColumn Then
                        tWebPagesFontWeight = GetNamedColumn(tMainTable, cWebPagesFontWeight, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebPagesFontColor)
                    If bHasColumn Then
                        tWebPagesFontColor = GetNamedColumn(tMainTable, cWebPagesFontColor, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebTitleFontName)
                    If bHasColumn Then
                        tWebTitleFontName = GetNamedColumn(tMainTable, cWebTitleFontName, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebTitleFontSize)
                    If bHasColumn Then
                        tWebTitleFontSize = GetNamedColumn(tMainTable, cWebTitleFontSize, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebTitleFontWeight)
                    If bHasColumn Then
                        tWebTitleFontWeight = GetNamedColumn(tMainTable, cWebTitleFontWeight, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebTitleFontColor)
                    If bHasColumn Then
                        tWebTitleFontColor = GetNamedColumn(tMainTable, cWebTitleFontColor, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebDescFontName)
                    If bHasColumn Then
                        tWebDescFontName = GetNamedColumn(tMainTable, cWebDescFontName, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebDescFontSize)
                    If bHasColumn Then
                        tWebDescFontSize = GetNamedColumn(tMainTable, cWebDescFontSize, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebDescFontWeight)
                    If bHasColumn Then
                        tWebDescFontWeight = GetNamedColumn(tMainTable, cWebDescFontWeight, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebDescFontColor)
                    If bHasColumn Then
                        tWebDescFontColor = GetNamedColumn(tMainTable, cWebDescFontColor, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebLinkFontName)
                    If bHasColumn Then
                        tWebLinkFontName = GetNamedColumn(tMainTable, cWebLinkFontName, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebLinkFontSize)
                    If bHasColumn Then
                        tWebLinkFontSize = GetNamedColumn(tMainTable, cWebLinkFontSize, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebLinkFontWeight)
                    If bHasColumn Then
                        tWebLinkFontWeight = GetNamedColumn(tMainTable, cWebLinkFontWeight, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebLinkFontColor)
                    If bHasColumn Then
                        tWebLinkFontColor = GetNamedColumn(tMainTable, cWebLinkFontColor, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebTestFontName)
                    If bHasColumn Then
                        tWebTestFontName = GetNamedColumn(tMainTable, cWebTestFontName, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebTestFontSize)
                    If bHasColumn Then
                        tWebTestFontSize = GetNamedColumn(tMainTable, cWebTestFontSize, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebTestFontWeight)
                    If bHasColumn Then
                        tWebTestFontWeight = GetNamedColumn(tMainTable, cWebTestFontWeight, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebTestFontColor)
                    If bHasColumn Then
                        tWebTestFontColor = GetNamedColumn(tMainTable, cWebTestFontColor, "", 0)
                    End If

                    ' The TLinks group has the same four settings as every other group.
                    bHasColumn = HasNamedColumn(tMainTable, cWebTLinksFontName)
                    If bHasColumn Then
                        tWebTLinksFontName = GetNamedColumn(tMainTable, cWebTLinksFontName, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebTLinksFontSize)
                    If bHasColumn Then
                        tWebTLinksFontSize = GetNamedColumn(tMainTable, cWebTLinksFontSize, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebTLinksFontWeight)
                    If bHasColumn Then
                        tWebTLinksFontWeight = GetNamedColumn(tMainTable, cWebTLinksFontWeight, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebTLinksFontColor)
                    If bHasColumn Then
                        tWebTLinksFontColor = GetNamedColumn(tMainTable, cWebTLinksFontColor, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebSourceFontName)
                    If bHasColumn Then
                        tWebSourceFontName = GetNamedColumn(tMainTable, cWebSourceFontName, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebSourceFontSize)
                    If bHasColumn Then
                        tWebSourceFontSize = GetNamedColumn(tMainTable, cWebSourceFontSize, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebSourceFontWeight)
                    If bHasColumn Then
                        tWebSourceFontWeight = GetNamedColumn(tMainTable, cWebSourceFontWeight, "", 0)
                    End If

                    bHasColumn = HasNamedColumn(tMainTable, cWebSourceFontColor)
                    If bHasColumn Then
                        ' This is the last of the 55 columns. A column missing anywhere in the
                        ' file skips only that setting, and the others still load.
                        tWebSourceFontColor = GetNamedColumn(tMainTable, cWebSourceFontColor, "", 0)
                    End If
                End If
            End If

            ' All values are already copied into the parameters, so the DataSet is no longer
            ' needed.
            tData.Dispose()
            tData = Nothing
        Catch ex As Exception
            ' A read failure is logged and the parameters not yet assigned keep their incoming
            ' values.
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Writes all 55 strings into one row and saves it, always emitting the full column set that
    ''' LoadWebTheme checks for. The strings are stored exactly as given, and LoadWebTheme hands
    ''' them back unchanged.
    ''' </summary>
    Public Sub SaveWebTheme(ByVal WebThemeFile As String, _
                ByVal tWebBackMode As String, _
                ByVal tWebBackTexture As String, _
                ByVal tWebBackColor As String, _
                ByVal tWebMetaFontName As String, _
                ByVal tWebMetaFontSize As String, _
                ByVal tWebMetaFontWeight As String, _
                ByVal tWebMetaFontColor As String, _
                ByVal tWebFindFontName As String, _
                ByVal tWebFindFontSize As String, _
                ByVal tWebFindFontWeight As String, _
                ByVal tWebFindFontColor As String, _
                ByVal tWebHeadFontName As String, _
                ByVal tWebHeadFontSize As String, _
                ByVal tWebHeadFontWeight As String, _
                ByVal tWebHeadFontColor As String, _
                ByVal tWebCountFontName As String, _
                ByVal tWebCountFontSize As String, _
                ByVal tWebCountFontWeight As String, _
                ByVal tWebCountFontColor As String, _
                ByVal tWebViewFontName As String, _
                ByVal tWebViewFontSize As String, _
                ByVal tWebViewFontWeight As String, _
                ByVal tWebViewFontColor As String, _
                ByVal tWebOtherFontName As String, _
                ByVal tWebOtherFontSize As String, _
                ByVal tWebOtherFontWeight As String, _
                ByVal tWebOtherFontColor As String, _
                ByVal tWebPagesFontName As String, _
                ByVal tWebPagesFontSize As String, _
                ByVal tWebPagesFontWeight As String, _
                ByVal tWebPagesFontColor As String, _
                ByVal tWebTitleFontName As String, _
                ByVal tWebTitleFontSize As String, _
                ByVal tWebTitleFontWeight As String, _
                ByVal tWebTitleFontColor As String, _
                ByVal tWebDescFontName As String, _
                ByVal tWebDescFontSize As String, _
                ByVal tWebDescFontWeight As String, _
                ByVal tWebDescFontColor As String, _
                ByVal tWebLinkFontName As String, _
                ByVal tWebLinkFontSize As String, _
                ByVal tWebLinkFontWeight As String, _
                ByVal tWebLinkFontColor As String, _
                ByVal tWebTestFontName As String, _
                ByVal tWebTestFontSize As String, _
                ByVal tWebTestFontWeight As String, _
                ByVal tWebTestFontColor As String, _
                ByVal tWebTLinksFontName As String, _
                ByVal tWebTLinksFontSize As String, _
                ByVal tWebTLinksFontWeight As String, _
                ByVal tWebTLinksFontColor As String, _
                ByVal tWebSourceFontName As String, _
                ByVal tWebSourceFontSize As String, _
                ByVal tWebSourceFontWeight As String, _
                ByVal tWebSourceFontColor As String)
        ' The lookup below expects this DataSet to hold a table named UserWebTheme with every
        ' column written here. If it is Nothing or lacks the table, the lookup or Rows.Add throws,
        ' and the Catch logs it without writing a file.
        Dim tData As DataSet = MakeWebThemeDataSet()

        Try
            Dim tMainTable As DataTable = tData.Tables(UserWebTheme)

            ' One empty row has to exist before the per-column writes, which all pass 0 to target
            ' it.
            tMainTable.Rows.Add()

            ' Background mode, texture and color come first, then the thirteen four-field groups,
            ' in the same order LoadWebTheme reads them.
            SetNamedColumn(tMainTable, cWebBackMode, tWebBackMode, 0)
            SetNamedColumn(tMainTable, cWebBackTexture, tWebBackTexture, 0)
            SetNamedColumn(tMainTable, cWebBackColor, tWebBackColor, 0)

            SetNamedColumn(tMainTable, cWebMetaFontName, tWebMetaFontName, 0)
            SetNamedColumn(tMainTable, cWebMetaFontSize, tWebMetaFontSize, 0)
            SetNamedColumn(tMainTable, cWebMetaFontWeight, tWebMetaFontWeight, 0)
            SetNamedColumn(tMainTable, cWebMetaFontColor, tWebMetaFontColor, 0)

            SetNamedColumn(tMainTable, cWebFindFontName, tWebFindFontName, 0)
            SetNamedColumn(tMainTable, cWebFindFontSize, tWebFindFontSize, 0)
            SetNamedColumn(tMainTable, cWebFindFontWeight, tWebFindFontWeight, 0)
            SetNamedColumn(tMainTable, cWebFindFontColor, tWebFindFontColor, 0)

            SetNamedColumn(tMainTable, cWebHeadFontName, tWebHeadFontName, 0)
            SetNamedColumn(tMainTable, cWebHeadFontSize, tWebHeadFontSize, 0)
            SetNamedColumn(tMainTable, cWebHeadFontWeight, tWebHeadFontWeight, 0)
            SetNamedColumn(tMainTable, cWebHeadFontColor, tWebHeadFontColor, 0)

            SetNamedColumn(tMainTable, cWebCountFontName, tWebCountFontName, 0)
            SetNamedColumn(tMainTable, cWebCountFontSize, tWebCountFontSize, 0)
            SetNamedColumn(tMainTable, cWebCountFontWeight, tWebCountFontWeight, 0)
            SetNamedColumn(tMainTable, cWebCountFontColor, tWebCountFontColor, 0)

            SetNamedColumn(tMainTable, cWebViewFontName, tWebViewFontName, 0)
            SetNamedColumn(tMainTable, cWebViewFontSize, tWebViewFontSize, 0)
            SetNamedColumn(tMainTable, cWebViewFontWeight, tWebViewFontWeight, 0)
            SetNamedColumn(tMainTable, cWebViewFontColor, tWebViewFontColor, 0)

            SetNamedColumn(tMainTable, cWebOtherFontName, tWebOtherFontName, 0)
            SetNamedColumn(tMainTable, cWebOtherFontSize, tWebOtherFontSize, 0)
            SetNamedColumn(tMainTable, cWebOtherFontWeight, tWebOtherFontWeight, 0)
            SetNamedColumn(tMainTable, cWebOtherFontColor, tWebOtherFontColor, 0)

            SetNamedColumn(tMainTable, cWebPagesFontName, tWebPagesFontName, 0)
            SetNamedColumn(tMainTable, cWebPagesFontSize, tWebPagesFontSize, 0)
            SetNamedColumn(tMainTable, cWebPagesFontWeight, tWebPagesFontWeight, 0)
            SetNamedColumn(tMainTable, cWebPagesFontColor, tWebPagesFontColor, 0)

            SetNamedColumn(tMainTable, cWebTitleFontName, tWebTitleFontName, 0)
            SetNamedColumn(tMainTable, cWebTitleFontSize, tWebTitleFontSize, 0)
            SetNamedColumn(tMainTable, cWebTitleFontWeight, tWebTitleFontWeight, 0)
            SetNamedColumn(tMainTable, cWebTitleFontColor, tWebTitleFontColor, 0)

            SetNamedColumn(tMainTable, cWebDescFontName, tWebDescFontName, 0)
            SetNamedColumn(tMainTable, cWebDescFontSize, tWebDescFontSize, 0)
            SetNamedColumn(tMainTable, cWebDescFontWeight, tWebDescFontWeight, 0)
            SetNamedColumn(tMainTable, cWebDescFontColor, tWebDescFontColor, 0)

            SetNamedColumn(tMainTable, cWebLinkFontName, tWebLinkFontName, 0)
            SetNamedColumn(tMainTable, cWebLinkFontSize, tWebLinkFontSize, 0)
            SetNamedColumn(tMainTable, cWebLinkFontWeight, tWebLinkFontWeight, 0)
            SetNamedColumn(tMainTable, cWebLinkFontColor, tWebLinkFontColor, 0)

            SetNamedColumn(tMainTable, cWebTestFontName, tWebTestFontName, 0)
            SetNamedColumn(tMainTable, cWebTestFontSize, tWebTestFontSize, 0)
            SetNamedColumn(tMainTable, cWebTestFontWeight, tWebTestFontWeight, 0)
            SetNamedColumn(tMainTable, cWebTestFontColor, tWebTestFontColor, 0)

            SetNamedColumn(tMainTable, cWebTLinksFontName, tWebTLinksFontName, 0)
            SetNamedColumn(tMainTable, cWebTLinksFontSize, tWebTLinksFontSize, 0)
            SetNamedColumn(tMainTable, cWebTLinksFontWeight, tWebTLinksFontWeight, 0)
            SetNamedColumn(tMainTable, cWebTLinksFontColor, tWebTLinksFontColor, 0)

            SetNamedColumn(tMainTable, cWebSourceFontName, tWebSourceFontName, 0)
            SetNamedColumn(tMainTable, cWebSourceFontSize, tWebSourceFontSize, 0)
            SetNamedColumn(tMainTable, cWebSourceFontWeight, tWebSourceFontWeight, 0)
            SetNamedColumn(tMainTable, cWebSourceFontColor, tWebSourceFontColor, 0)

            ' The whole file is rewritten with just this one row, replacing any earlier web theme
            ' at the path.
            tData.WriteXml(WebThemeFile)

            tData.Dispose()
            tData = Nothing
        Catch ex As Exception
            ' As in the other routines, the error is logged and not rethrown, so the caller gets
            ' no sign that the save failed.
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

End Module
