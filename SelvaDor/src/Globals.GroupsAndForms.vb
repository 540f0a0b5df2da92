' Builds search URLs and manages search-term history and provider groups for the search forms.
' Saving a group writes it out and refreshes every group list on the main, mini and hybrid forms.
' Search-form helpers walk the fields of the current search form's first pane in order and pair
' each text field with its combo box on the supplied panel by field name. That shared field order
' lets a term collection be gathered, saved, stored to a .mem file and later restored. A URL is
' filled in two passes: bracketed ###( ) conditionals are resolved first, then ~~~FieldName tokens
' are replaced with field values.
Partial Module Globals

    ''' <summary>
    ''' Opens the group editor as a modal dialog and saves all groups only when it closes with OK.
    ''' </summary>
    Public Sub EditProviderGroup(ByVal ProviderGroup As ProviderGroup)
        Try
            With frmSearchGroup
                .Text = "Edit Search Group: " & ProviderGroup.Name
                .ShowProviderGroup(ProviderGroup)
                CopyCbo(frmMiniFind.cboSearchFor, .cboTarget, False)
                ' Topmost is applied only in mini mode and is reset after the dialog closes, so
                ' the editor does not stay pinned above other windows on later use.
                If FormMode = FormModes.FM_MINI Then .TopMost = bMiniTopmost
                CopyCbo(frmMiniFind.cboSearchFor, .cboTarget, False)
                .ShowDialog()
                .TopMost = False
                If .DialogResult = DialogResult.OK Then SaveProviderGroups()
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Persists the groups and then redraws every group list that depends on them, so all forms
    ''' show the same set.
    ''' </summary>
    Public Sub SaveProviderGroups()
        Dim CurrentGroup As String = Nothing
        Try
            ' The quick-list selection is captured by its text before the lists are reshown, and
            ' is selected again by that text at the end.
            If frmMiniFind.cboQuickList.SelectedIndex > -1 Then CurrentGroup = frmMiniFind.cboQuickList.Text
            SaveMyProviderGroups()
            frmMiniFind.ShowGroups()
            frmSelvaDor.ShowSideListGroups(True, True)
            frmSelvaDor.ShowHybridMetaGroups(False)
            frmSelvaDor.ShowMatchingHybridGroups()
            frmSearchHybrid.ShowHybridMetaGroups(False)
            frmSearchHybrid.ShowMatchingHybridGroups()
            If CurrentGroup <> Nothing Then SetCbo(frmMiniFind.cboQuickList, CurrentGroup)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' A category whose ID is "0" matches every group; otherwise the IDs must be equal.
    ''' </summary>
    Public Function CategoryMatches(ByVal Category As Category, ByVal ProviderGroup As ProviderGroup) As Boolean
        Try
            Return Category.ID = ProviderGroup.Category Or Category.ID = "0"
        Catch ex As Exception
            LogError(ex)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Returns True at the first member that resolves to a provider with a non-empty Parser; names
    ''' that resolve to no provider are skipped.
    ''' </summary>
    Public Function GroupIsMeta(ByVal ProviderGroup As ProviderGroup) As Boolean
        'see if any included providers are meta (have a parser)
        Dim Provider As Provider = Nothing
        Try
            For Each PGE As ProviderGroupEntry In ProviderGroup.Providers
                Provider = FindProvider(PGE.ProviderName)
                If Provider IsNot Nothing Then
                    If Provider.Parser <> Nothing Then Return True
                End If
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' BaseProviders is searched before MyProviders, so a base provider hides a user provider of
    ''' the same name; a blank name returns Nothing.
    ''' </summary>
    Private Function FindProvider(ByVal ProviderName As String) As Provider
        Try
            If ProviderName <> Nothing Then
                If BaseProviders.Contains(ProviderName) Then Return BaseProviders.Item(ProviderName)
                If MyProviders.Contains(ProviderName) Then Return MyProviders.Item(ProviderName)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Joins the trimmed text of each text-field combo with no separator, so "red" and "fox" give
    ''' "redfox"; with no text combos the result stays Nothing.
    ''' </summary>
    Public Function FormSearchTerms(ByVal pnlForm As Panel) As String
        Dim Pane As SearchForms.Pane
        Dim Field As SearchForms.Field
        Dim Control As Control
        Dim cboControl As ComboBox
        Dim SearchTerms As String = Nothing
        Try
            Pane = CurrentSearchForm.Panes.Item(1)
            For Each Field In Pane.Fields
                If Field.FieldType = SearchForms.Field.FieldTypes.FT_TEXT Then
                    Control = SearchForms.FindControl(Field.Name, pnlForm)
                    If Control IsNot Nothing Then
                        If TypeOf (Control) Is ComboBox Then
                            cboControl = Control
                            SearchTerms &= Trim(cboControl.Text)
                        End If
                    End If
                End If
            Next Field
        Catch ex As Exception
            LogError(ex)
        End Try
        Return SearchTerms
    End Function
    ''' <summary>
    ''' Gathers one trimmed term per text-field combo, in pane field order, into a 1-based
    ''' Collection, which is the order RestoreFormSearchTermCollection expects.
    ''' </summary>
    Public Function FormSearchTermCollection(ByVal pnlForm As Panel) As Collection
        Dim Pane As SearchForms.Pane
        Dim Field As SearchForms.Field
        Dim Control As Control
        Dim cboControl As ComboBox
        Dim SearchTerms As New Collection
        Try
            Pane = CurrentSearchForm.Panes.Item(1)
            For Each Field In Pane.Fields
                If Field.FieldType = SearchForms.Field.FieldTypes.FT_TEXT Then
                    Control = SearchForms.FindControl(Field.Name, pnlForm)
                    If Control IsNot Nothing Then
                        If TypeOf (Control) Is ComboBox Then
                            cboControl = Control
                            SearchTerms.Add(Trim(cboControl.Text))
                        End If
                    End If
                End If
            Next Field
        Catch ex As Exception
            LogError(ex)
        End Try
        Return SearchTerms
    End Function
    Public Sub RestoreFormSearchTermCollection(ByVal SearchTerms As Collection, ByRef pnlForm As Panel)
        Dim Pane As SearchForms.Pane
        Dim Field As SearchForms.Field
        Dim Control As Control
        Dim cboControl As ComboBox
        Dim iCount As Short
        Dim idx As Short
        Try
            Pane = CurrentSearchForm.Panes.Item(1)
            ' Terms are paired with text combos in field order, so non-text fields do not use up
            ' a term.
            iCount = 0
            For idx = 1 To Pane.Fields.Count
                Field = Pane.Fields.Item(idx)
                If Field.FieldType = SearchForms.Field.FieldTypes.FT_TEXT Then
                    Control = SearchForms.FindControl(Field.Name, pnlForm)
                    If Control IsNot Nothing Then
                        If TypeOf (Control) Is ComboBox Then
                            cboControl = Control
                            ' Combos beyond the number of stored terms are left untouched.
                            iCount += 1
                            If iCount <= SearchTerms.Count Then SetCbo(cboControl, SearchTerms.Item(iCount))
                        End If
                    End If
                End If
            Next idx
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Adds each non-blank combo entry, trimmed, to its own drop-down list when InCbo does not
    ''' already find it there, building a per-field history.
    ''' </summary>
    Public Sub AddFormSearchTerms(ByVal pnlForm As Panel)
        Dim Pane As SearchForms.Pane
        Dim Field As SearchForms.Field
        Dim Control As Control
        Dim cboControl As ComboBox
        Try
            Pane = CurrentSearchForm.Panes.Item(1)
            For Each Field In Pane.Fields
                If Field.FieldType = SearchForms.Field.FieldTypes.FT_TEXT Then
                    Control = SearchForms.FindControl(Field.Name, pnlForm)
                    If Control IsNot Nothing Then
                        If TypeOf (Control) Is ComboBox Then
                            cboControl = Control
                            If Trim(cboControl.Text) <> Nothing Then
                                If Not InCbo(cboControl, cboControl.Text) Then
                                    cboControl.Items.Add(Trim(cboControl.Text))
                                End If
                            End If
                        End If
                    End If
                End If
            Next Field
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Writes each text combo's full item list to
    ''' &lt;FormsPath&gt;&lt;FormName&gt;\&lt;FormName&gt;.mem, replacing any existing file.
    ''' </summary>
    Public Sub SaveFormSearchTerms(ByVal pnlForm As Panel)
        Dim Control As Control
        Dim cboControl As ComboBox
        Dim Pane As SearchForms.Pane
        Dim Field As SearchForms.Field
        Dim EntryFileName As String
        Dim outFile As IO.StreamWriter
        Dim Entry As String

        Try
            EntryFileName = sFormsPath & CurrentSearchForm.Name & "\" & CurrentSearchForm.Name & ".mem"
            outFile = New IO.StreamWriter(EntryFileName)
            Pane = CurrentSearchForm.Panes.Item(1)
            For Each Field In Pane.Fields
                If Field.FieldType = SearchForms.Field.FieldTypes.FT_TEXT Then
                    Control = SearchForms.FindControl(Field.Name, pnlForm)
                    If Control IsNot Nothing Then
                        If TypeOf (Control) Is ComboBox Then
                            cboControl = Control
                            'save all entries in cbo
                            If cboControl.Items.Count > 0 Then
                                outFile.WriteLine("#" & Field.Name)
                                For Each Entry In cboControl.Items
                                    outFile.WriteLine(Entry)
                                Next
                            End If
                        End If
                    End If
                End If
            Next Field
            outFile.Close()
            outFile.Dispose()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Selects the word in the combo, first adding it to the list if it is not already there.
    ''' </summary>
    Public Sub RestoreSearchWord(ByVal cboTarget As ComboBox, ByVal SearchWord As String)
        Try
            If Not InCbo(cboTarget, SearchWord) Then
                cboTarget.Items.Add(SearchWord)
            End If
            SetCbo(cboTarget, SearchWord)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Produces the final URL for one URL entry, or Nothing if anything throws.
    ''' </summary>
    Public Function FillSearchFormURL(ByVal URLEntry As SearchForms.URLEntry, ByVal pnlForm As Panel) As String
        Dim Pane As SearchForms.Pane
        Dim Field As SearchForms.Field
        Dim Control As Control
        Dim cboControl As ComboBox
        Dim NewURL As String
        Dim Val As String
        Dim Token As String
        Dim FieldMaps As Collection
        Try


            ' Conditionals are resolved first, so tokens inside a dropped conditional are already
            ' gone before fields are substituted.
            NewURL = ReplaceConditionals(URLEntry, pnlForm)
            Pane = CurrentSearchForm.Panes.Item(1)
            For Each Field In Pane.Fields
                If Field.FieldType = SearchForms.Field.FieldTypes.FT_COMBO Or Field.FieldType = SearchForms.Field.FieldTypes.FT_TEXT Then
                    ' Whenever a "^^^:" marker is still present, the URL is handed to DateFill
                    ' before tokens are replaced.
                    If InStr(NewURL, "^^^:", CompareMethod.Text) <> 0 Then
                        DateFill(NewURL)
                    End If
                    Token = "~~~" & Field.Name
                    If InStr(NewURL, Token, CompareMethod.Text) <> 0 Then
                        Control = SearchForms.FindControl(Field.Name, pnlForm)
                        If Control IsNot Nothing Then
                            If TypeOf (Control) Is ComboBox Then
                                Val = ""
                                cboControl = Control
                                ' Without a field map the typed text is used; with one, the
                                ' selected index picks the mapped value.
                                If Not URLEntry.FieldMaps.Contains(Field.Name) Then
                                    Val = cboControl.Text
                                Else
                                    FieldMaps = URLEntry.FieldMaps.Item(Field.Name)
                                    ' SelectedIndex is 0-based and the Collection is 1-based,
                                    ' hence the +1; e.g. SelectedIndex 2 with three mapped values
                                    ' gives the third one, while no selection or an index past the
                                    ' map gives "".
                                    If cboControl.SelectedIndex > -1 And cboControl.SelectedIndex < FieldMaps.Count Then
                                        Val = FieldMaps.Item(cboControl.SelectedIndex + 1)
                                    End If
                                End If
                                NewURL = NewURL.Replace(Token, Val)
                            End If
                        End If
                    End If
                End If
            Next
            ' Every space in the finished URL becomes "+", so a value "red fox" appears as
            ' "red+fox".
            NewURL = NewURL.Replace(" ", "+")
            Return NewURL
        Catch ex As Exception
            LogError(ex)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Replaces each ###(rules|result) block with its result when all rules pass and removes it
    ''' otherwise; e.g. "###(NB:title|&amp;t=1)" becomes "&amp;t=1" only if the title field is not
    ''' blank.
    ''' </summary>
    Private Function ReplaceConditionals(ByVal URLEntry As SearchForms.URLEntry, ByVal pnlForm As Panel) As String
        Dim URL As String
        Dim Conditional As String
        Dim Token As String
        Dim Rules As String()
        Dim RuleResults As String
        Dim Pos1 As Short
        Dim Pos2 As Short
        Try

            URL = URLEntry.url
            Pos1 = InStr(URL, "###(")
            While Pos1 <> 0
                ' A missing ")" makes InStr return 0, which is not above Pos1, so the URL is
                ' returned with the remaining blocks left in place.
                Pos2 = InStr(Pos1 + 1, URL, ")")
                If Pos2 <= Pos1 Then Return URL
                Token = Mid(URL, Pos1, Pos2 - Pos1 + 1)
                ' Drops the four-character "###(" prefix and the closing ")"; for the 18-character
                ' token above, Mid(Token, 5, 13) gives "NB:title|&t=1".
                Conditional = Mid(Token, 5, Len(Token) - 5)
                ' Pos1 is reused here for the "|" position inside the conditional; a block without
                ' "|" ends the scan as well.
                Pos1 = InStr(Conditional, "|")
                If Pos1 < 1 Then Return URL
                RuleResults = Microsoft.VisualBasic.Right(Conditional, Len(Conditional) - Pos1)
                Conditional = Microsoft.VisualBasic.Left(Conditional, Pos1 - 1)
                ' Several rules may be joined with "~", and all must pass.
                Rules = Conditional.Split("~"c)
                If RulesPass(Rules, URLEntry, pnlForm) Then
                    URL = URL.Replace(Token, RuleResults)
                Else
                    URL = URL.Replace(Token, Nothing)
                End If
                ' Each resolved block has been replaced in the URL, so the search restarts from
                ' the beginning to find the next one.
                Pos1 = InStr(URL, "###(") 'read next conditional if any
            End While
            Return URL
        Catch ex As Exception
            LogError(ex)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' The field name starts after the third character, so "NB:title" checks the field named
    ''' "title"; the character after the prefix is skipped whatever it is.
    ''' </summary>
    Private Function RulesPass(ByVal Rules As String(), ByVal URLEntry As SearchForms.URLEntry, ByVal pnlForm As Panel) As Boolean
        '2 character prefix
        'IB = field must be blank
        'NB = field must not be blank
        Dim ValControl As Control
        Dim ValField As SearchForms.Field
        Dim ValFieldName As String = Nothing
        Dim Idx As Short
        Dim Pane As SearchForms.Pane
        Dim Prefix As String
        Dim TextVal As String
        Try

            Pane = CurrentSearchForm.Panes.Item(1)
            For Idx = LBound(Rules) To UBound(Rules)
                Prefix = Microsoft.VisualBasic.Left(Rules(Idx), 2)
                Select Case Prefix
                    Case "IB", "NB"
                        ValFieldName = Microsoft.VisualBasic.Right(Rules(Idx), Len(Rules(Idx)) - 3)
                End Select
                ' A lookup that throws, such as a field or control not found, is caught below and
                ' makes the rules fail, which removes the conditional.
                ValField = SearchForms.FindField(ValFieldName)
                ValControl = SearchForms.FindControl(ValField.Name, pnlForm)
                TextVal = Trim(ValControl.Text)
                Select Case Prefix
                    Case "IB" 'field must be blank, if not
                        If TextVal <> Nothing Then Return False
                    Case "NB" 'field must not be blank
                        If TextVal = Nothing Then Return False
                End Select
            Next
            Return True 'if got to here then all tests passed, return True
        Catch ex As Exception
            LogError(ex)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Indexes outside the list are ignored. After removal the item that moved into the same slot
    ''' is selected, or the previous one if the last item was removed; e.g. removing index 2 of 3
    ''' selects index 1. An emptied list gets no selection.
    ''' </summary>
    Public Sub RemoveComboEntry(ByRef cboTarget As ComboBox, ByVal Index As Short)
        Try
            With cboTarget
                If Index > -1 And Index < .Items.Count Then
                    .Items.RemoveAt(Index)
                    If .Items.Count > 0 Then
                        If Index < .Items.Count Then
                            .SelectedIndex = Index
                        Else
                            .SelectedIndex = Index - 1
                        End If
                    End If
                End If
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Edits a copy of the main combo's items in a list dialog and, on OK only, writes the edited
    ''' list and selection back to both the main and the mini combo so they stay identical.
    ''' </summary>
    Public Sub EditComboEntries(ByRef cboTargetMain As ComboBox, ByRef cboTargetMini As ComboBox)
        Dim iPos As Short
        Try
            If cboTargetMain.Items.Count = 0 Then
                MsgBox("There are no Search Targets to edit")
            Else
                With frmEditEntries
                    .Text = "Edit Search Targets List"
                    .lstEntries.Items.Clear()
                    For iPos = 0 To cboTargetMain.Items.Count - 1
                        .lstEntries.Items.Add(cboTargetMain.Items.Item(iPos))
                    Next
                    .lstEntries.SelectedIndex = cboTargetMain.SelectedIndex
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        cboTargetMain.Items.Clear()
                        For iPos = 0 To .lstEntries.Items.Count - 1
                            cboTargetMain.Items.Add(.lstEntries.Items.Item(iPos))
                        Next
                        cboTargetMain.SelectedIndex = .lstEntries.SelectedIndex
                        cboTargetMini.Items.Clear()
                        For iPos = 0 To .lstEntries.Items.Count - 1
                            cboTargetMini.Items.Add(.lstEntries.Items.Item(iPos))
                        Next
                        cboTargetMini.SelectedIndex = .lstEntries.SelectedIndex
                    End If
                End With
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' After a Yes confirmation, empties both combos and their edit text together.
    ''' </summary>
    Public Sub ClearComboEntries(ByVal Prompt As String, ByRef cboTargetMain As ComboBox, ByRef cboTargetMini As ComboBox)
        Try
            If MsgBox("Clear all " & Prompt & "?", MsgBoxStyle.YesNo, "Confirm " & Prompt & " List Reset") = MsgBoxResult.Yes Then
                cboTargetMain.Items.Clear()
                cboTargetMain.Text = Nothing
                cboTargetMini.Items.Clear()
                cboTargetMini.Text = Nothing
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a group named "SearchOMatic" of Count distinct providers drawn at random, skipping
    ''' providers that have a parser. Entries are keyed by provider name, which lets Contains reject
    ''' repeats; a Count of 0 returns an empty group.
    ''' </summary>
    Public Function RandomProviders(ByVal Count As Short) As ProviderGroup
        Dim Provider As Provider
        Dim Providers As ProviderGroup
        Dim i As Short = 0
        Try
            Providers = New ProviderGroup("SearchOMatic")
            While i < Count
                Provider = RandomProvider()
                If Provider.Parser = Nothing And Not Providers.Providers.Contains(Provider.Name) Then
                    Providers.Providers.Add(New ProviderGroupEntry(Provider.Name), Provider.Name)
                    i += 1
                End If
            End While
            Return Providers
        Catch ex As Exception
            LogError(ex)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Treats the base and user provider collections as one 1-based range, e.g. with 5 base and 3
    ''' user providers a draw of 7 returns MyProviders item 2.
    ''' </summary>
    Private Function RandomProvider() As Provider
        Dim Providers As Collection
        Dim Idx As Short
        Dim Count As Short
        Try

            Count = BaseProviders.Count + MyProviders.Count
            ' Rnd returns 0 to Count-1, so adding 1 gives a valid 1-based index from 1 to Count.
            Idx = Rnd(Count) + 1
            If Idx <= BaseProviders.Count Then
                Providers = BaseProviders
            Else
                Providers = MyProviders
                Idx -= BaseProviders.Count
            End If
            Return Providers(Idx)
        Catch ex As Exception
            LogError(ex)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns a whole number from 0 to HighValue-1, because VBMath.Rnd yields a value of at least
    ''' 0 and below 1; e.g. HighValue 8 gives 0 to 7. Within this module the name Rnd resolves to
    ''' this function, which is why the library call is written as VBMath.Rnd.
    ''' </summary>
    Public Function Rnd(ByVal HighValue As Short) As Integer
        Dim i As Integer
        Try
            ' Randomize reseeds the generator from the system timer on every call.
            Randomize()
            i = Int(HighValue * VBMath.Rnd())
            Return i
        Catch ex As Exception
            LogError(ex)
        End Try
        Return 0
    End Function

End Module
