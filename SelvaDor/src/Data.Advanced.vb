Partial Friend Module Data

    Private Function FixString(ByVal Source As String) As String

        ' Empty or whitespace-only input is returned unchanged, without trimming.
        If Len(Trim(Source)) = 0 Then Return Source

        ' The limit is applied after escaping, because each apostrophe adds a character. For
        ' example, "O'Brien " becomes "O''Brien", which is 8 characters.
        Const MAX_LEN As Integer = 255
        Dim dest As String

        'escape embedded apostrophes
        dest = Trim(Source.Replace("'", "''"))

        'truncate to allowed length
        If Len(dest) > MAX_LEN Then dest = Left(dest, MAX_LEN)

        Return dest

    End Function

End Module

Friend Module DataAdvanced

    ''' <summary>
    ''' Errors are only logged, so a missing or unreadable file leaves the tables and views unset.
    ''' </summary>
    Public Sub LoadAdvancedEntryTables()

        ' sAppPath is joined directly to the file name, so it must end with a path separator.
        Try

            '20080126
            'read advanced entry tables
            dsAdvanced.ReadXml(sAppPath & "Advanced.xml")

            'save data version
            DataVersions.Add(GetDataVersion(dsAdvanced), "Advanced")

            ' The tables must be assigned before MakeAdvDataViews, since the views wrap them. The
            ' names must match the element names in Advanced.xml.
            AdvRegions = dsAdvanced.Tables("Region")
            AdvLanguages = dsAdvanced.Tables("Language")
            AdvAges = dsAdvanced.Tables("Age")
            AdvContents = dsAdvanced.Tables("Content")
            AdvLocations = dsAdvanced.Tables("Location")
            AdvFormats = dsAdvanced.Tables("Format")

            'make dataviews for each table
            MakeAdvDataViews()

        Catch ex As Exception
            'log error
            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    Private Sub MakeAdvDataViews()

        Try

            '20080126
            'make sorted dataviews for advanced entries
            dvRegions = New DataView(AdvRegions)
            ' AdvancedParamValue depends on this Sort, because FindRows needs one. The combos are
            ' filled from the tables, not these views, so their order is the table order.
            dvRegions.Sort = "Display ASC"

            dvLanguages = New DataView(AdvLanguages)
            dvLanguages.Sort = "Display ASC"

            dvAges = New DataView(AdvAges)
            dvAges.Sort = "Display ASC"

            dvContents = New DataView(AdvContents)
            dvContents.Sort = "Display ASC"

            dvLocations = New DataView(AdvLocations)
            dvLocations.Sort = "Display ASC"

            dvFormats = New DataView(AdvFormats)
            dvFormats.Sort = "Display ASC"

        Catch ex As Exception
            'log error
            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' While bInitializing is set, both windows are filled; otherwise only the window for the
    ''' current FormMode is.
    ''' </summary>
    Public Sub FillAdvancedCombos(ByVal Provider As String)

        '20080126
        'set advanced entry comboboxes

        Try

            'do mini find
            If bInitializing Or FormMode = FormModes.FM_MINI Then
                With frmMiniFind
                    FillAdvCombo(AdvRegions, .cboRegion, Provider, " - All Regions - ")
                    FillAdvCombo(AdvLanguages, .cboLanguage, Provider, " - All Languages - ")
                    FillAdvCombo(AdvAges, .cboAge, Provider, " - Any Age - ")
                    ' Content gets no empty label, so a real content value is always selected
                    ' whenever the list has rows.
                    FillAdvCombo(AdvContents, .cboContent, Provider, Nothing)
                    FillAdvCombo(AdvLocations, .cboLocation, Provider, " - All Locations - ")
                    FillAdvCombo(AdvFormats, .cboFormat, Provider, " - All Formats - ")
                End With
            End If

            'do main window
            If bInitializing Or FormMode = FormModes.FM_MAIN Then
                With frmSelvaDor
                    FillAdvCombo(AdvRegions, .cboRegion, Provider, " - All Regions - ")
                    FillAdvCombo(AdvLanguages, .cboLanguage, Provider, " - All Languages - ")
                    FillAdvCombo(AdvAges, .cboAge, Provider, " - Any Age - ")
                    FillAdvCombo(AdvContents, .cboContent, Provider, Nothing)
                    FillAdvCombo(AdvLocations, .cboLocation, Provider, " - All Locations - ")
                    FillAdvCombo(AdvFormats, .cboFormat, Provider, " - All Formats - ")
                End With
            End If

        Catch ex As Exception

            'log error
            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' MatchAll decides whether a value must be supported by every provider in the group, or by at
    ''' least one.
    ''' </summary>
    Public Sub FillAdvancedCombos(ByVal Providers As ProviderGroup, Optional ByVal MatchAll As Boolean = False)

        '20090712
        'set advanced entry comboboxes given a ProviderGroup

        Try

            'do mini find
            If bInitializing Or FormMode = FormModes.FM_MINI Then
                With frmMiniFind
                    FillAdvCombo(AdvRegions, .cboRegion, Providers, MatchAll, " - All Regions - ")
                    FillAdvCombo(AdvLanguages, .cboLanguage, Providers, MatchAll, " - All Languages - ")
                    FillAdvCombo(AdvAges, .cboAge, Providers, MatchAll, " - Any Age - ")
                    FillAdvCombo(AdvContents, .cboContent, Providers, MatchAll, Nothing)
                    FillAdvCombo(AdvLocations, .cboLocation, Providers, MatchAll, " - All Locations - ")
                    FillAdvCombo(AdvFormats, .cboFormat, Providers, MatchAll, " - All Formats - ")
                End With
            End If

            'do main window
            If bInitializing Or FormMode = FormModes.FM_MAIN Then
                With frmSelvaDor
                    FillAdvCombo(AdvRegions, .cboRegion, Providers, MatchAll, " - All Regions - ")
                    FillAdvCombo(AdvLanguages, .cboLanguage, Providers, MatchAll, " - All Languages - ")
                    FillAdvCombo(AdvAges, .cboAge, Providers, MatchAll, " - Any Age - ")
                    FillAdvCombo(AdvContents, .cboContent, Providers, MatchAll, Nothing)
                    FillAdvCombo(AdvLocations, .cboLocation, Providers, MatchAll, " - All Locations - ")
                    FillAdvCombo(AdvFormats, .cboFormat, Providers, MatchAll, " - All Formats - ")
                End With
            End If

        Catch ex As Exception

            'log error
            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    Public Sub FillAdvCombo(ByVal SourceTable As DataTable, ByVal DestCombo As ComboBox, _
        ByVal EmptyLabel As String)

        '20080126
        'set value of specified combobox given a datatable

        Try

            'save combo text value
            Dim CurrentText As String

            'empty combo contents, save current text value
            With DestCombo
                ' The text is saved before Clear, because clearing drops the current selection.
                CurrentText = .Text
                .Items.Clear()

                'add empty item if specified
                If EmptyLabel <> Nothing Then .Items.Add(EmptyLabel)

                'add rows from table to combo
                Dim drRow As DataRow
                For Each drRow In SourceTable.Rows
                    .Items.Add(drRow.Item("Display"))
                Next

                'set selected item in list
                If .Items.Count > 0 Then

                    ' Reselecting by text keeps the user's choice when the list is rebuilt for
                    ' another provider. If that text is no longer offered, the first item is
                    ' chosen, which is the empty label when one was added.
                    Dim theItem As String
                    For Each theItem In .Items
                        'set selected value if match found
                        If theItem = CurrentText Then
                            .SelectedItem = theItem
                            Exit For
                        End If
                    Next

                    'set zero index if combo was empty
                    If .SelectedIndex = -1 Then .SelectedIndex = 0

                End If

            End With

        Catch ex As Exception

            'log error
            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    Public Sub FillAdvCombo(ByVal SourceTable As DataTable, ByVal DestCombo As ComboBox, _
        ByVal Provider As String, ByVal EmptyLabel As String)

        '20080126
        'set value of specified combobox given a datatable
        'enforce provider filter

        Try

            'save combo text value
            Dim CurrentText As String

            'empty combo contents, save current text value
            With DestCombo
                CurrentText = .Text
                .Items.Clear()

                'add empty item if specified
                If EmptyLabel <> Nothing Then .Items.Add(EmptyLabel)

                'add rows from table to combo, enforce filter
                Dim drRow As DataRow
                For Each drRow In SourceTable.Rows
                    ' Provider must be a column of SourceTable. A value is hidden when this
                    ' provider's cell is empty or "!".
                    If drRow.Item(Provider) <> "" And drRow.Item(Provider) <> "!" Then _
                        .Items.Add(drRow.Item("Display"))
                Next

                'set selected item in list
                If .Items.Count > 0 Then

                    Dim theItem As String
                    For Each theItem In .Items
                        'set selected value if match found
                        If theItem = CurrentText Then
                            .SelectedItem = theItem
                            Exit For
                        End If
                    Next

                    'set zero index if combo was empty
                    If .SelectedIndex = -1 Then .SelectedIndex = 0

                End If

            End With

        Catch ex As Exception

            'log error
            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    Public Sub FillAdvCombo(ByVal SourceTable As DataTable, ByVal DestCombo As ComboBox, _
        ByVal Providers As ProviderGroup, ByVal MatchAll As Boolean, ByVal EmptyLabel As String)

        '20090712
        'set value of specified combobox given a datatable and ProviderGroup
        'enforce filter

        Try

            'save combo text value
            Dim CurrentText As String

            'empty combo contents, save current text value
            With DestCombo
                CurrentText = .Text
                .Items.Clear()

                'add empty item if specified
                If EmptyLabel <> Nothing Then .Items.Add(EmptyLabel)

                'enforce filter
                Dim drRow As DataRow
                For Each drRow In SourceTable.Rows
                    If ProvidersMatch(drRow, Providers, MatchAll) Then _
                        .Items.Add(drRow.Item("Display"))
                Next

                'set selected item in list
                If .Items.Count > 0 Then

                    Dim theItem As String
                    For Each theItem In .Items
                        'set selected value if match found
                        If theItem = CurrentText Then
                            .SelectedItem = theItem
                            Exit For
                        End If
                    Next

                    'set zero index if combo was empty
                    If .SelectedIndex = -1 Then .SelectedIndex = 0

                End If

            End With

        Catch ex As Exception

            'log error
            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Decides whether a filter row is shown for a group of providers. MatchAll selects
    ''' all-providers mode, otherwise any-provider mode. On an exception the row is hidden.
    ''' </summary>
    Private Function ProvidersMatch(ByVal drSource As DataRow, ByVal ProviderGroup As ProviderGroup, _
        ByVal MatchAll As Boolean) As Boolean

        '20090712
        'analyze source data row to determine if data would be returned given the specified criteria

        Try

            ' With no providers in the group, the loop is skipped and the row is accepted.
            Dim bChecked As Boolean = False
            For Each ProviderEntry As ProviderGroupEntry In ProviderGroup.Providers
                bChecked = True

                'if target doesn't contain provider, return false
                If Not drSource.Table.Columns.Contains(ProviderEntry.ProviderName) Then Return False

                ' A provider cell holding "!" or an empty string means that provider has no code
                ' for this entry.
                If drSource.Item(ProviderEntry.ProviderName) = "!" Or _
                    drSource.Item(ProviderEntry.ProviderName) = "" Then

                    ' In all-providers mode the first unsupported provider rejects the row. In
                    ' any-provider mode the first supported provider accepts it.
                    If MatchAll Then Return False 'entry does not match all providers
                Else
                    If Not MatchAll Then Return True 'entry matches at least one provider in all
                End If

            Next

            'matched all alements
            Return MatchAll Or Not bChecked

        Catch ex As Exception

            'log error
            LogError(ex, Nothing, Nothing)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Returns the provider's code for the entry whose Display text is ValueName. It returns
    ''' Nothing when the value or the provider column is not found. A stored "~" comes back as an
    ''' empty string, so an empty code can be told apart from a missing one.
    ''' </summary>
    Public Function AdvancedParamValue(ByVal ParamDataView As DataView, ByVal ValueName As String, _
        ByVal Provider As String) As String

        '20080126
        'retrieve the value for the specified entry and provider

        Try

            'return null if table is empty or value not found
            AdvancedParamValue = Nothing
            Dim drvValue As DataRowView
            ' FindRows searches on the view's sort key, so ValueName is matched against the
            ' Display column. This works only because every view was given a Sort in
            ' MakeAdvDataViews. If several rows share the Display text, only the first one found
            ' is used.
            Dim drvEntries() As DataRowView = ParamDataView.FindRows(ValueName)

            'exit if none found
            If UBound(drvEntries) <= -1 Then Exit Function

            'retrieve value for specified provider
            drvValue = drvEntries(0)

            'if specified provider does not exist, exit
            If Not drvValue.DataView.Table.Columns.Contains(Provider) Then Exit Function

            'retrieve value
            AdvancedParamValue = drvValue(Provider)

            'translate "~" to ""
            If AdvancedParamValue = "~" Then AdvancedParamValue = ""

        Catch ex As Exception
            'log error
            LogError(ex, Nothing, Nothing)

        End Try

    End Function

End Module

'class for font settings
Public Class FontItem
    Public Name As String
    Public Regular As Boolean
    Public Bold As Boolean
    Public Underline As Boolean
    Public Index As Integer

    ''' <summary>
    ''' Index is left at -1 when the caller does not pass it.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal Regular As Boolean, _
        ByVal Bold As Boolean, ByVal Underline As Boolean, _
        Optional ByVal Index As Short = -1)

        Me.Name = Name
        Me.Regular = Regular
        Me.Bold = Bold
        Me.Underline = Underline
        Me.Index = Index
    End Sub

    ''' <summary>
    ''' Returning Name makes a list or combo box show the font name for this item.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
