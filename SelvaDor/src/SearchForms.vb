''' <summary>
''' Builds search-form controls at run time from a DataSet description, and reads and writes the
''' values of those controls by field name. DataSetToSearchForm turns the Globals, Panes, Labels,
''' Fields and per-pane "URL" tables into a SearchForm holding Pane, FieldLabel, Field and URLEntry
''' objects. CreateFloatSearchForm or CreateInternalSearchForm then puts labels and controls on a
''' host panel, tagging each with its name. Both then call LoadFieldMaps to fill drop-downs and
''' per-URL code lists from .map files. Both set Globals.CurrentSearchForm, which FindField reads,
''' so GetFieldValue and SetFieldValue depend on a form having been created first. Errors are logged
''' through LogError and turned into Nothing or default results rather than thrown.
''' </summary>
Public Module SearchForms

    '-------------------------------------------------------------
    ' CreateFloatSearchForm
    '-------------------------------------------------------------
    Public Sub CreateFloatSearchForm(SearchForm As SelvaDor.SearchForm, ByRef HostPanel As Panel, ProgressPanel As Panel)
        Dim Pane As SearchForms.Pane = Nothing
        Try
            'Create base form
            HostPanel.Controls.Clear()
            ' Every pane's controls go into the same HostPanel. Its size is the largest bounds of
            ' all panes, plus 8 on the width.
            Dim MaxBounds As New Size(0, 0)
            For Each Pane In SearchForm.Panes
                CreatePaneFields(SearchForm, Pane, HostPanel)
                ' Bounds are measured per pane after its controls are added. The panel size is
                ' reset from MaxBounds on every pass before adding 8, so the margin is applied
                ' once, not per pane. Example: panes measuring 200x150 and 250x120 give MaxBounds
                ' 250x150 and a 258x150 panel.
                Dim Bounds As Size = PaneBounds(Pane, ProgressPanel)
                MaxBounds = New Size(Math.Max(MaxBounds.Width, Bounds.Width), Math.Max(MaxBounds.Height, Bounds.Height))
                HostPanel.Size = MaxBounds
                HostPanel.Width += 8
            Next

            ' This must run after the controls exist, because LoadFieldMaps finds each drop-down
            ' through FindControl by its tag.
            LoadFieldMaps(SearchForm, HostPanel)              'Get map info for drop-downs

            ' Display as a drop-down search form
            With frmCustom
                .ShowProviders = False
                .tsmShowProviders.Text = "Show Sites"
                ' The form is 6 pixels wider and 52 taller than the host panel, leaving room
                ' around it for the top and bottom strips placed below.
                .Size = New Size(HostPanel.Width + 6, HostPanel.Height + 52)
                .pnlProviders.Top = .pnlForm.Top + .pnlForm.Height
                .pnlTop.Width = .Width
                .pnlBottom.Width = .Width
                ' The bottom strip sits directly under the host panel, so it moves with the panel
                ' height computed above.
                .pnlBottom.Top = HostPanel.Top + HostPanel.Height
                ' The exit panel is right-aligned 4 pixels from the form edge, and the search
                ' panel sits 8 pixels to its left.
                .pnlExit.Left = .Width - .pnlExit.Width - 4
                .pnlSearch.Left = .pnlExit.Left - .pnlSearch.Width - 8
                .pnlProgress.Visible = False
                ' The hidden progress panel is placed from the Stop location of the pane at index
                ' 1, offset 3 right and 20 down, whatever other panes exist.
                Pane = SearchForm.Panes(1)
                .pnlProgress.Location = New Drawing.Point(Pane.StopLoc.X + 3, Pane.StopLoc.Y + 20)
                .tmrFirstFocus.Enabled = True
            End With

            ' This is set only after every step above succeeds. If an exception is caught earlier,
            ' CurrentSearchForm keeps its previous value.
            Globals.CurrentSearchForm = SearchForm

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    '-------------------------------------------------------------
    ' CreateInternalSearchForm
    '-------------------------------------------------------------
    Public Function CreateInternalSearchForm(SearchForm As SelvaDor.SearchForm, ByRef HostPanel As Panel, ProgressPanel As Panel) As Int16
        Dim Pane As SearchForms.Pane = Nothing

        Try
            'Create base form
            HostPanel.Controls.Clear()
            ' Only the pane at index 1 is built here, unlike the floating form, which stacks every
            ' pane.
            Pane = SearchForm.Panes(1)
            CreatePaneFields(SearchForm, Pane, HostPanel)
            LoadFieldMaps(SearchForm, HostPanel)

            ' Display as an internal pane within the current form
            frmSelvaDor.ApplyPanelSettings(HostPanel, SearchPanel, SearchLabel, SearchLabelFont, SearchCboBack, SearchCboFore, SearchCboFont)

            Globals.CurrentSearchForm = SearchForm

            ' The height of the single pane is returned for the caller to size its layout. If an
            ' exception is caught, the function falls off its end and returns 0.
            Return CShort(PaneBounds(Pane, ProgressPanel).Height)

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Function

    '-------------------------------------------------------------
    ' CreatePaneFields
    '-------------------------------------------------------------
    Private Sub CreatePaneFields(SearchForm As SearchForm, Pane As Pane, Container As Control)
        Dim Label As FieldLabel
        Dim Field As Field
        Dim FieldControl As Control
        Dim Index As Int16 = 0

        Try
            Debug.WriteLine("Creating " & Container.Name)

            With Pane
                ' Labels are created before fields. CreateField brings each field to the front, so
                ' a field that overlaps a label is drawn above it.
                For Each Label In .FieldLabels
                    CreateLabel(Label, Container)
                Next

                For Each Field In .Fields
                    FieldControl = CreateField(Field, Container)
                Next
            End With

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    '-------------------------------------------------------------
    ' PaneBounds
    '-------------------------------------------------------------
    Private Function PaneBounds(Pane As Pane, ProgressPanel As Panel) As Size
        Dim Label As FieldLabel
        Dim Field As Field
        Dim nHeight As Int16 = 0
        Dim nWidth As Int16 = 0

        Try
            ' The starting height is the larger of 28 below the Find button and the progress
            ' panel's height below the Stop location. The starting width is the Stop location plus
            ' the progress panel width. Labels and fields then grow these extents, with 4 extra
            ' width and 8 extra height for fields.
            With Pane
                'Set maximum height
                nHeight = CShort(Max(.FindLoc.Y + 28, .StopLoc.Y + ProgressPanel.Height))
                nWidth = CShort(.StopLoc.X + ProgressPanel.Width)
                If IsNothing(.FieldLabels) = False Then
                    For Each Label In .FieldLabels
                        ' Worked example: StopLoc (100,40), progress panel 120x30 and FindLoc.Y 50
                        ' start the extents at width 220 and height max(78,70)=78. A field at
                        ' (10,60) sized 300x21 then raises them to 314x89.
                        nWidth = CShort(Max(nWidth, Label.Location.X + Label.Size.X))
                        nHeight = CShort(Max(nHeight, Label.Location.Y + Label.Size.Y))
                    Next
                End If

                If IsNothing(.Fields) = False Then
                    For Each Field In .Fields
                        nWidth = CShort(Max(nWidth, Field.Location.X + Field.Size.Width + 4))
                        nHeight = CShort(Max(nHeight, Field.Location.Y + Field.Size.Height + 8))
                    Next
                End If
                ' Every extent is cast to Int16, so a value above 32767 raises an overflow. That
                ' lands in the Catch, and the 300x300 default below is returned; that default is
                ' reached only by the Catch path.
                Return New Size(nWidth, nHeight)
            End With

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return New Size(300, 300)
    End Function

    '-------------------------------------------------------------
    ' CreateLabel
    '-------------------------------------------------------------
    Private Function CreateLabel(FieldLabel As FieldLabel, ByRef Container As Control) As Label
        Dim Label As New Label

        Try
            With Label
                ' The tag carries the label's name, which FindControl matches against.
                .Tag = FieldLabel.Name
                .Size = FieldLabel.Size
                ' Max compares the ContentAlignment numbers. Top alignments (1, 2, 4) and an unset
                ' 0 all become MiddleLeft (16), while middle and bottom alignments pass through
                ' unchanged.
                .TextAlign = CInt(Max(FieldLabel.Alignment, ContentAlignment.MiddleLeft))
                Container.Controls.Add(Label)
                ' TabIndex is read after Add, so the count already includes this label. The first
                ' label on an empty panel gets 1.
                .TabIndex = Container.Controls.Count
                .Location = FieldLabel.Location
                .Text = FieldLabel.Text
            End With

            Return Label
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    '-------------------------------------------------------------
    ' CreateField
    '-------------------------------------------------------------
    Private Function CreateField(Field As Field, ByRef Container As Control) As Control
        Dim Pane As Pane = Nothing
        Dim Control As Control = Nothing

        Try
            ' Display becomes a label, Text an editable combo, Check a checkbox, Combo a list-only
            ' combo and Date a date picker. For any other type Control stays Nothing, the calls
            ' below raise an exception, and the Catch returns Nothing.
            Select Case Field.FieldType
                Case SearchForms.Field.FieldTypes.FT_DISPLAY
                    Control = New Label
                Case SearchForms.Field.FieldTypes.FT_TEXT
                    Control = CreateComboBox(Field, True)
                Case SearchForms.Field.FieldTypes.FT_CHECK
                    Control = New CheckBox
                Case SearchForms.Field.FieldTypes.FT_COMBO
                    Control = CreateComboBox(Field, False)
                Case SearchForms.Field.FieldTypes.FT_DATE
                    Control = New DateTimePicker
            End Select

            Container.Controls.Add(Control)
            ' BringToFront also moves the control to the start of the container's Controls
            ' collection. This changes the order in which FindControl meets controls.
            Control.BringToFront()
            With Control
                .Tag = Field.Name
                ' Fields take their tab order from the data, whereas labels take the running
                ' control count.
                .TabIndex = Field.TabOrder
                .Size = Field.Size
                .Location = Field.Location
            End With

            Return Control
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    '-------------------------------------------------------------
    ' CreateComboBox
    '-------------------------------------------------------------
    Private Function CreateComboBox(Field As Field, Editable As Boolean) As ComboBox
        Dim Combo As New ComboBox

        Try
            With Combo
                ' The name set here matches the tag CreateField assigns next, which is what
                ' FindControl compares.
                .Name = Field.Name
                If Editable Then
                    ' A text field is typed into and offers its earlier entries, which the .mem
                    ' file fills in. Right-clicking picks it for the cmsFields commands.
                    .DropDownStyle = ComboBoxStyle.DropDown
                    .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                    .AutoCompleteSource = AutoCompleteSource.ListItems
                    .ContextMenuStrip = frmCustom.cmsFields
                    AddHandler .MouseDown, AddressOf frmCustom.CustomSearchCboMouseDown
                Else
                    ' A list field offers only the display items of its map file.
                    .DropDownStyle = ComboBoxStyle.DropDownList
                End If
            End With

            Return Combo
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    '-------------------------------------------------------------
    ' GetFieldValue
    '-------------------------------------------------------------
    Public Function GetFieldValue(FieldName As String, HostPanel As Panel) As Object
        Dim Field As SearchForms.Field
        Dim Parent As Control
        Dim Check As CheckBox
        Dim Combo As ComboBox
        Dim DateTimePicker As DateTimePicker

        Try
            ' The field definition decides how the control is read. Its lookup is
            ' case-insensitive, but the control is then found by the definition's own stored name.
            Field = FindField(FieldName)
            If IsNothing(Field) = False Then
                Parent = FindControl(Field.Name, HostPanel)
                If IsNothing(Parent) = False Then
                    Select Case Field.FieldType
                        ' Text gives the typed string, and Check gives the strings "True" or
                        ' "False", which CBool accepts again in SetFieldValue. Combo gives the
                        ' selected item object, Nothing when nothing is selected. Date gives a
                        ' culture-formatted short or long date to match the picker format. Display
                        ' fields, and any field or control not found, return Nothing.
                        Case SearchForms.Field.FieldTypes.FT_TEXT
                            Return Parent.Text
                        Case SearchForms.Field.FieldTypes.FT_CHECK
                            Check = CType(Parent, CheckBox)
                            If Check.Checked = True Then
                                Return "True"
                            Else
                                Return "False"
                            End If
                        Case SearchForms.Field.FieldTypes.FT_COMBO
                            Combo = CType(Parent, ComboBox)
                            Return Combo.SelectedItem
                        Case SearchForms.Field.FieldTypes.FT_DATE
                            DateTimePicker = CType(Parent, DateTimePicker)
                            If DateTimePicker.Format = DateTimePickerFormat.Short Then
                                Return DateTimePicker.Value.ToShortDateString
                            Else
                                Return DateTimePicker.Value.ToLongDateString
                            End If
                    End Select
                End If
            End If

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return Nothing
    End Function

    '-------------------------------------------------------------
    ' SetFieldValue
    '-------------------------------------------------------------
    Private Sub SetFieldValue(FieldName As String, Value As Object, HostPanel As Panel)
        Dim Field As SearchForms.Field
        Dim Parent As Control
        Dim Check As CheckBox
        Dim Combo As ComboBox
        Dim DateTimePicker As DateTimePicker

        Try
            Field = FindField(FieldName)
            If IsNothing(Field) = False Then
                Parent = FindControl(Field.Name, HostPanel)
                If IsNothing(Parent) = False Then
                    Select Case Field.FieldType
                        Case SearchForms.Field.FieldTypes.FT_DISPLAY
                            ' Display and text fields take the value as a string. Check uses CBool
                            ' and Date uses CDate, so a value those casts cannot convert raises an
                            ' exception that the Catch logs.
                            Parent.Text = CStr(Value)
                        Case SearchForms.Field.FieldTypes.FT_TEXT
                            Parent.Text = CStr(Value)
                        Case SearchForms.Field.FieldTypes.FT_CHECK
                            Check = CType(Parent, CheckBox)
                            Check.Checked = CBool(Value)
                        Case SearchForms.Field.FieldTypes.FT_COMBO
                            Combo = CType(Parent, ComboBox)
                            ' A Nothing value leaves the combo's selection unchanged; matching the
                            ' string to an item is left to SetCbo.
                            If IsNothing(Value) = False And IsNothing(Combo) = False Then
                                Call SetCbo(Combo, CStr(Value))
                            End If
                        Case SearchForms.Field.FieldTypes.FT_DATE
                            DateTimePicker = CType(Parent, DateTimePicker)
                            If DateTimePicker.Format = DateTimePickerFormat.Short Then
                                DateTimePicker.Value = CDate(Value)
                            Else
                                DateTimePicker.Value = CDate(Value)
                            End If
                    End Select
                End If
            End If

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    '-------------------------------------------------------------
    ' FindControl
    '-------------------------------------------------------------
    Public Function FindControl(FieldName As String, HostPanel As Panel) As Control
        Dim Control As Control

        Try
            ' Only direct children of the host panel are searched, and the first match wins;
            ' controls without a string tag are skipped. Because fields are brought to the front
            ' when created, they are met before labels, and a later-created control with a
            ' duplicate tag is met before an earlier one.
            For Each Control In HostPanel.Controls
                If TypeOf Control.Tag Is String Then
                    If Control.Tag = FieldName Then
                        Return Control
                    End If
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return Nothing
    End Function

    '-------------------------------------------------------------
    ' DataSetToSearchForm
    '-------------------------------------------------------------
    Public Function DataSetToSearchForm(dsForm As DataSet) As SearchForm
        Dim dtGlobals As DataTable
        Dim SearchForm As New SearchForm

        ' With the Globals table missing, the form keeps no name or description, but panes are
        ' still loaded.
        dtGlobals = dsForm.Tables("Globals")

        Try
            If IsNothing(dtGlobals) = False Then
                ExtractFormGlobals(dtGlobals, SearchForm)
            End If

            If IsNothing(dsForm) = False Then
                ' Panes must be loaded before URLs, since ExtractFormURLs walks the panes already
                ' added and looks up a "URL" table by each pane's name.
                ExtractFormPanes(dsForm, SearchForm)
                ExtractFormURLs(dsForm, SearchForm)
            End If

            Return SearchForm
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    '-------------------------------------------------------------
    ' ExtractFormGlobals
    '-------------------------------------------------------------
    Private Sub ExtractFormGlobals(dtGlobals As DataTable, ByRef SearchForm As SearchForm)
        ' Only the first Globals row is read. This line is outside the Try, so an empty table
        ' throws to DataSetToSearchForm, whose Catch returns Nothing.
        Dim drGlobals As DataRow = dtGlobals.Rows(0)

        Try
            With SearchForm
                .Name = CStr(Data.ColValue(drGlobals, "Name", Nothing))
                .Description = CStr(Data.ColValue(drGlobals, "Description", Nothing))
            End With

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    '-------------------------------------------------------------
    ' ExtractFormPanes
    '-------------------------------------------------------------
    Private Sub ExtractFormPanes(dsForm As DataSet, ByRef SearchForm As SearchForm)
        Dim dtPanes As DataTable
        Dim dtLabels As DataTable
        Dim dtFields As DataTable
        Dim drPane As DataRow
        Dim Pane As Pane
        Dim PaneRow As Int16 = 0
        Dim LabelRow As Int16 = 0
        Dim FieldRow As Int16 = 0

        Try
            dtPanes = dsForm.Tables("Panes")
            dtLabels = dsForm.Tables("Labels")
            dtFields = dsForm.Tables("Fields")
            If IsNothing(dtPanes) = False Then
                For Each drPane In dtPanes.Rows
                    ' Each pane row gives its name and where its Find and Stop buttons go. Labels
                    ' and fields name their pane by its row number, starting at 0.
                    Pane = New Pane(CStr(Data.ColValue(drPane, "Name", Nothing)))
                    ' FindLoc and StopLoc later drive PaneBounds and the progress panel position.
                    ' Values that CShort cannot convert end the whole pane load in the Catch.
                    Pane.FindLoc = New Point(CShort(Data.ColValue(drPane, "FindX", Nothing)), CShort(Data.ColValue(drPane, "FindY", Nothing)))
                    Pane.StopLoc = New Point(CShort(Data.ColValue(drPane, "StopX", Nothing)), CShort(Data.ColValue(drPane, "StopY", Nothing)))
                    ' LabelRow and FieldRow are passed ByRef, so each pane resumes scanning where
                    ' the previous pane stopped. Labels and Fields rows must therefore be sorted
                    ' by their Pane column in pane order. Example: Pane values 0,0,1 give rows 0
                    ' and 1 to pane 0 and row 2 to pane 1.
                    If IsNothing(dtLabels) = False Then ExtractFormLabels(dtLabels, Pane.FieldLabels, PaneRow, LabelRow)
                    If IsNothing(dtFields) = False Then ExtractFormFields(dtFields, Pane.Fields, PaneRow, FieldRow)
                    SearchForm.Panes.Add(Pane)
                    PaneRow += 1S
                Next
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    '-------------------------------------------------------------
    ' ExtractFormURLs
    '-------------------------------------------------------------
    Private Sub ExtractFormURLs(dsForm As DataSet, ByRef SearchForm As SearchForm)
        Dim dtURLS As DataTable
        Dim Pane As Pane
        Dim drURL As DataRow

        Try
            'Load URLs
            For Each Pane In SearchForm.Panes
                ' Each pane's URLs come from a table named "URL" followed by the pane name. A pane
                ' without one gets no URLs, and then no map codes in LoadFieldMaps.
                dtURLS = dsForm.Tables("URL" & Pane.Name)
                If IsNothing(dtURLS) = False Then
                    For Each drURL In dtURLS.Rows
                        ' Each entry is keyed by its Name. A duplicate name makes Collection.Add
                        ' throw, and the Catch ends URL loading for this pane and all later panes.
                        Pane.URLs.Add(New URLEntry(CStr(Data.ColValue(drURL, "Name", Nothing)), _
                                                   CStr(Data.ColValue(drURL, "URL", Nothing))), _
                                                   CStr(Data.ColValue(drURL, "Name", Nothing)))
                    Next
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    '-------------------------------------------------------------
    ' ExtractFormLabels
    '-------------------------------------------------------------
    Private Sub ExtractFormLabels(dtLabels As DataTable, ByRef FieldLabels As Collection, OwnerRow As Int16, ByRef LabelRow As Int16)
        Dim drLabel As DataRow

        Try
            While LabelRow < dtLabels.Rows.Count
                drLabel = dtLabels.Rows(LabelRow)
                ' The scan stops at the first row owned by another pane, leaving LabelRow on that
                ' row for the next pane's call.
                If drLabel.Item("Pane") <> OwnerRow Then
                    Exit While
                End If

                ' Width and height go into the label's Point-typed Size, as X and Y.
                FieldLabels.Add(New FieldLabel(CStr(Data.ColValue(drLabel, "Name", Nothing)), _
                                               CStr(Data.ColValue(drLabel, "Field", Nothing)), _
                                               CShort(Data.ColValue(drLabel, "X", Nothing)), _
                                               CShort(Data.ColValue(drLabel, "Y", Nothing)), _
                                               CShort(Data.ColValue(drLabel, "W", Nothing)), _
                                               CShort(Data.ColValue(drLabel, "H", Nothing)), _
                                               CType(CInt(Data.ColValue(drLabel, "Align", Nothing)), ContentAlignment), _
                                               CType(CInt(Data.ColValue(drLabel, "Border", Nothing)), BorderStyle), _
                                               CStr(Data.ColValue(drLabel, "Text", Nothing))))
                LabelRow += 1S
            End While
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    '-------------------------------------------------------------
    ' ExtractFormFields
    '-------------------------------------------------------------
    Private Sub ExtractFormFields(ByRef dtFields As DataTable, ByRef Fields As Collection, OwnerRow As Int16, ByRef FieldRow As Int16)
        Dim drField As DataRow
        Dim Field As Field

        Try
            While FieldRow < dtFields.Rows.Count
                drField = dtFields.Rows(FieldRow)
                ' The same ownership rule as for labels applies: the scan stops at the first row
                ' of another pane, and FieldRow is left there.
                If drField.Item("Pane") <> OwnerRow Then
                    Exit While
                End If

                ' The Type column holds the FieldTypes number that CreateField switches on.
                ' TabOrder becomes the control's TabIndex.
                Field = New Field(CStr(Data.ColValue(drField, "Name", Nothing)), _
                                  CType(CInt(Data.ColValue(drField, "Type", Nothing)), Field.FieldTypes), _
                                  CShort(Data.ColValue(drField, "X", Nothing)), _
                                  CShort(Data.ColValue(drField, "Y", Nothing)), _
                                  CShort(Data.ColValue(drField, "W", Nothing)), _
                                  CShort(Data.ColValue(drField, "H", Nothing)), _
                                  CType(CInt(Data.ColValue(drField, "Align", Nothing)), ContentAlignment), _
                                  CType(CInt(Data.ColValue(drField, "Border", Nothing)), BorderStyle), _
                                  CShort(Data.ColValue(drField, "TabOrder", Nothing)))

                Fields.Add(Field)
                FieldRow += 1S
            End While
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    '-------------------------------------------------------------
    ' FindField
    '-------------------------------------------------------------
    Public Function FindField(FieldName As String) As Field
        Dim Field As Field

        ' Both sides are upper-cased, so the match ignores case. Only the fields of the current
        ' form's pane at index 1 are searched. With no current form, the exception is logged and
        ' Nothing returned.
        FieldName = UCase(FieldName)
        Try
            For Each Field In CurrentSearchForm.Panes(1).Fields
                If UCase(Field.Name) = FieldName Then
                    Return Field
                End If
            Next

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return Nothing
    End Function

    '-------------------------------------------------------------
    ' LoadFieldMaps
    '-------------------------------------------------------------
    Public Sub LoadFieldMaps(SearchForm As SearchForm, HostPanel As Panel)
        Dim FieldCombo As ComboBox
        Dim Control As Control
        Dim Field As Field
        Dim MapFile As String
        Dim Pane As Pane
        Dim URL As URLEntry

        Try

            For Each Pane In SearchForm.Panes

                ' Every URL's maps are cleared first, so a reload does not hit duplicate keys when
                ' the per-field collections are added again below.
                For Each URL In Pane.URLs
                    URL.FieldMaps.Clear()
                Next

                For Each Field In Pane.Fields

                    If Field.FieldType = Field.FieldTypes.FT_COMBO Then
                        ' Map files live under the forms path in a folder named after the form,
                        ' one per drop-down field. Dir returns an empty string when the file is
                        ' absent, and that field's items are then left untouched.
                        MapFile = sFormsPath & SearchForm.Name & "\" & Field.Name & ".map"
                        Dim d = Dir(MapFile, FileAttribute.Normal)
                        If d <> vbNullString Then
                            Control = FindControl(Field.Name, HostPanel)
                            If IsNothing(Control) = False AndAlso TypeOf Control Is ComboBox Then
                                FieldCombo = CType(Control, ComboBox)
                                FieldCombo.Items.Clear()
                                ' Each URL of the pane gets an empty code list keyed by the field
                                ' name before reading. A provider with no section in the map file
                                ' still has an empty list.
                                For Each URL In Pane.URLs
                                    URL.FieldMaps.Add(New Collection(), Field.Name)
                                Next
                                ReadMapFile(Pane, Field.Name, MapFile, FieldCombo)
                            End If
                        End If
                    End If
                Next
            Next

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    '-------------------------------------------------------------
    ' ReadMapFile
    '-------------------------------------------------------------
    Private Sub ReadMapFile(Pane As Pane, FieldName As String, MapFile As String, FieldCombo As ComboBox)
        Dim FieldMaps As Collection = Nothing
        Dim Line As String
        Dim MapReader As System.IO.StreamReader
        Dim CurrentProvider As String = Nothing

        Try
            MapReader = New System.IO.StreamReader(MapFile)

            ' Lines are skipped until "#DISPLAY" is found, compared without case. Without that
            ' marker, nothing is loaded.
            Line = Trim(MapReader.ReadLine)
            While MapReader.EndOfStream = False And UCase(Line) <> "#DISPLAY"
                Line = Trim(MapReader.ReadLine)
            End While

            If MapReader.EndOfStream = False Then
                Line = Trim(MapReader.ReadLine)
                ' Up to "#END", each trimmed line longer than one character that does not start
                ' with "#" becomes a drop-down item, in file order.
                While MapReader.EndOfStream = False And UCase(Line) <> "#END"
                    If Len(Line) > 1 AndAlso Left(Line, 1) <> "#" Then
                        FieldCombo.Items.Add(Line)
                    End If
                    Line = Trim(MapReader.ReadLine)
                End While

                While MapReader.EndOfStream = False
                    Line = Trim(MapReader.ReadLine)

                    ' After the display block, "#PROVIDER" followed by a URL name starts that
                    ' URL's code list, and "#END" closes it. Every other line met while a list is
                    ' open is added to it, blank lines included, and lines outside any list are
                    ' ignored.
                    If Len(Line) > 0 AndAlso Left(Line, 1) = "#" Then
                        If UCase(Line) = "#END" Then
                            CurrentProvider = Nothing
                        ElseIf UCase(Line) = "#PROVIDER" Then
                            If MapReader.EndOfStream = False Then
                                Line = Trim(MapReader.ReadLine)
                                ' The provider name is accepted only if it is a key in the pane's
                                ' URL collection. Otherwise codes that follow are dropped until
                                ' the next valid "#PROVIDER".
                                If (MapReader.EndOfStream = False And Line <> vbNullString) AndAlso Pane.URLs.Contains(Line) = True Then
                                    CurrentProvider = Line
                                End If
                            End If
                        End If
                    Else
                        If CurrentProvider <> Nothing Then
                            ' Codes are appended in file order. DumpProviderFieldMaps pairs the
                            ' nth code with the nth drop-down item, so the order of both lists
                            ' must match.
                            Dim url = CType(Pane.URLs.Item(CurrentProvider), URLEntry)
                            FieldMaps = CType(url.FieldMaps(FieldName), Collection)
                            FieldMaps.Add(Line)
                        End If
                    End If
                End While
            End If
            MapReader.Close()
            MapReader.Dispose()

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Class ProviderFieldCodes
        ''' <summary>
        ''' Pairs a provider name with a collection of fields.
        ''' </summary>
        Public ProviderName As String
        Public Fields As New Collection
    End Class

    Public Class FieldCodes
        ''' <summary>
        ''' Pairs a field name with a collection of codes.
        ''' </summary>
        Public FieldName As String
        Public Codes As New Collection
    End Class

    '-------------------------------------------------------------
    ' DumpProviderFieldMaps - Not used in production code
    '-------------------------------------------------------------
    Private Sub DumpProviderFieldMaps(SearchForm As SearchForm, Provider As String, HostPanel As Panel)
        Dim FieldCodes As Collection
        Dim Control As Control
        Dim Combo As ComboBox
        Dim Field As Field
        Dim Index As Int16
        Dim Item As String
        Dim Pane As Pane
        Dim URL As URLEntry

        Try
            System.Diagnostics.Debug.WriteLine(vbCrLf & "Provider Map file dump: " & Provider)

            With SearchForm
                For Each Pane In .Panes
                    ' The provider is looked up by key in each pane's URLs. A pane without it
                    ' throws, and the Catch ends the dump.
                    URL = CType(Pane.URLs(Provider), URLEntry)

                    For Each Field In Pane.Fields
                        If Field.FieldType = Field.FieldTypes.FT_COMBO Then
                            Control = FindControl(Field.Name, HostPanel)
                            If IsNothing(Control) = False AndAlso TypeOf Control Is ComboBox Then
                                If URL.FieldMaps.Contains(Field.Name) Then
                                    System.Diagnostics.Debug.WriteLine("  Field: " & Field.Name)
                                    FieldCodes = CType(URL.FieldMaps(Field.Name), Collection)
                                    If FieldCodes.Count = 0 Then
                                        System.Diagnostics.Debug.WriteLine("  No codes ")
                                    Else
                                        Combo = CType(Control, ComboBox)
                                        ' Combo items are 0-based while the Collection is 1-based,
                                        ' hence Index + 1 when reading the code. Items beyond the
                                        ' code count are marked as missing.
                                        For Index = 0 To Combo.Items.Count - 1S
                                            Item = CStr(Combo.Items(Index))
                                            If FieldCodes.Count > Index Then
                                                System.Diagnostics.Debug.WriteLine("    " & Item & "    " & FieldCodes(Index + 1S))
                                            Else
                                                System.Diagnostics.Debug.WriteLine("    " & Item & "    " & "**Missing**")
                                            End If
                                        Next
                                    End If
                                    System.Diagnostics.Debug.WriteLine(vbCrLf)
                                End If
                            End If
                        End If
                    Next
                Next
            End With

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Class URLEntry
        Public Name As String
        Public Desc As String
        Public url As String
        ''' <summary>
        ''' Keyed by field name, each entry is a Collection of code strings in the same order as
        ''' that field's drop-down items.
        ''' </summary>
        Public FieldMaps As New Collection   'One for each drop-down

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Desc is not set by this constructor.
        ''' </summary>
        Public Sub New(Name As String, Optional URL As String = Nothing)
            Me.Name = Name
            Me.url = URL
        End Sub
    End Class

    Public Class Pane
        Public Name As String
        Public FieldLabels As New Collection
        Public Fields As New Collection
        ''' <summary>
        ''' URLEntry objects keyed by their Name, which ReadMapFile checks for provider sections.
        ''' </summary>
        Public URLs As New Collection
        ''' <summary>
        ''' FindLoc and StopLoc are the Find and Stop button positions; PaneBounds and the progress
        ''' panel placement are measured from them.
        ''' </summary>
        Public FindLoc As Point
        Public StopLoc As Point

        Public Sub New(Name As String)
            Me.Name = Name
        End Sub
    End Class

    Public Class FieldLabel
        Public Name As String
        Public Field As String
        Public Location As Point
        ''' <summary>
        ''' Holds the size as a Point: X is the width and Y the height, as PaneBounds reads it.
        ''' </summary>
        Public [Size] As Point
        Public Alignment As ContentAlignment
        Public BorderStyle As BorderStyle
        Public Text As String

        Public Sub New()

        End Sub

        Public Sub New(Name As String, Optional Field As String = Nothing, Optional Left As Int16 = 0, Optional Top As Int16 = 0, _
                       Optional Width As Int16 = 0, Optional Height As Int16 = 0, Optional Alignment As ContentAlignment = ContentAlignment.MiddleLeft, _
                       Optional BorderStyle As BorderStyle = BorderStyle.None, Optional Text As String = Nothing)
            Me.Name = Name
            Me.Field = Field
            ' Location and Size are fields, not properties, so their X and Y members can be
            ' assigned in place here.
            Me.Location.X = Left
            Me.Location.Y = Top
            Me.[Size].X = Width
            Me.[Size].Y = Height
            Me.Alignment = Alignment
            Me.BorderStyle = BorderStyle
            Me.Text = Text
        End Sub

    End Class

    Public Class Field

        Enum FieldTypes
            FT_NONE = 0
            ''' <summary>
            ''' FT_FIRST and FT_LAST share values with FT_DISPLAY (1) and FT_SHAPE (9), marking the
            ''' range of real types. CreateField builds controls for only five of them.
            ''' </summary>
            FT_FIRST = 1
            FT_DISPLAY = 1
            FT_TEXT = 2
            FT_CHECK = 3
            FT_RADIO = 4
            FT_COMBO = 5
            FT_CHECKED_COMBO = 6
            FT_DATE = 7
            FT_IMAGE = 8
            FT_SHAPE = 9
            FT_LAST = 9
        End Enum

        Public Name As String
        Public FieldType As FieldTypes
        Public Location As Point
        Public [Size] As Drawing.Size
        Public Alignment As ContentAlignment
        Public BorderStyle As BorderStyle
        Public TabOrder As Int16

        Public Sub New()

        End Sub

        ''' <summary>
        ''' With no type given, a field defaults to FT_TEXT, which CreateField turns into an
        ''' editable combo.
        ''' </summary>
        Public Sub New(Name As String, Optional FieldType As FieldTypes = FieldTypes.FT_TEXT, Optional Left As Int16 = 0, _
                       Optional Top As Int16 = 0, Optional Width As Int16 = 0, Optional Height As Int16 = 0, _
                       Optional Alignment As ContentAlignment = ContentAlignment.MiddleLeft, _
                       Optional BorderStyle As BorderStyle = BorderStyle.None, Optional TabOrder As Int16 = 0)
            Me.Name = Name
            Me.FieldType = FieldType
            Me.Location.X = Left
            Me.Location.Y = Top
            Me.[Size].Width = Width
            Me.[Size].Height = Height
            Me.Alignment = Alignment
            Me.BorderStyle = BorderStyle
            Me.TabOrder = TabOrder
        End Sub

        ''' <summary>
        ''' Returns the field name, so a Field object shows by name wherever it is turned into text.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class
End Module
