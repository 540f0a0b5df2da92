' Handles the main form's menu, button and key events for search groups, the quick list,
' remembered combo entries and starting searches. Group actions come in variants suffixed S, Q, H
' and W, which read the chosen ProviderGroup from tvwSidelist, cboQuickList, cboHybridMeta or
' cboHybridGroups. They pass that group to shared helpers or dialogs such as EditProviderGroup and
' frmGroupMembers. Combo entries are removed, cleared and edited in pairs: a main-form combo and
' its twin on frmMiniFind or frmSearchOMatic. Pairing by index means the two lists must hold the
' same items in the same order. Most handlers wrap their work in Try blocks that send exceptions
' to LogError instead of letting them reach the user.
Partial Public Class frmSelvaDor
    Inherits System.Windows.Forms.Form

#Region "QuickList"

    ''' <summary>
    ''' Adds the group selected in the side tree to both quick lists, the main one and the one on
    ''' frmMiniFind, so they stay in step. Category nodes are ignored, and so is any group whose
    ''' node text is already in the main quick list.
    ''' </summary>
    Private Sub AddToQuickList()

        Try
            If tvwSidelist.SelectedNode IsNot Nothing Then
                ' only add groups
                If TypeOf tvwSidelist.SelectedNode.Tag Is ProviderGroup Then
                    ' The duplicate check looks only at the main combo, on the assumption that the
                    ' mini-find combo mirrors it.
                    If Not InCbo(cboQuickList, tvwSidelist.SelectedNode.Text) Then
                        ' quicklist is a combobox
                        ' so we save the object
                        cboQuickList.Items.Add(tvwSidelist.SelectedNode.Tag)
                        frmMiniFind.cboQuickList.Items.Add(tvwSidelist.SelectedNode.Tag)

                        ' the display will be the group name
                        SetCbo(cboQuickList, tvwSidelist.SelectedNode.Tag.Name)
                        SetCbo(frmMiniFind.cboQuickList, tvwSidelist.SelectedNode.Tag.Name)
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

#Region "SidelistGroups"

    ''' <summary>
    ''' On a right-click, the four group-only menu items are shown only when the clicked node holds
    ''' a ProviderGroup, so one context menu serves both category and group nodes.
    ''' </summary>
    Private Sub tvwSidelist_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles _
        tvwSidelist.NodeMouseClick

        Try
            If e.Button = MouseButtons.Right Then
                If TypeOf e.Node.Tag Is ProviderGroup Then
                    tsmGroupMembersS.Visible = True
                    tsmEditGroupS.Visible = True
                    tsmAddToQuickListS.Visible = True
                    tsmDeleteGroupS.Visible = True
                Else
                    tsmGroupMembersS.Visible = False
                    tsmEditGroupS.Visible = False
                    tsmAddToQuickListS.Visible = False
                    tsmDeleteGroupS.Visible = False
                End If

                ' The clicked node must be selected before the menu opens, because the menu
                ' handlers read tvwSidelist.SelectedNode, not the node that was clicked.
                tvwSidelist.SelectedNode = e.Node
                ' e.Location is relative to the tree, so it is converted to screen coordinates
                ' before Show.
                cmsSideList.Show(tvwSidelist.PointToScreen(e.Location))
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

#Region "Manage QuickList"

    Private Sub btnManageQuickList_Click(sender As Object, e As EventArgs) Handles _
        tsmManageQuickListQ.Click, _
        tsmManageQuickListS.Click

        Try
            ' The dialog is filled with the current quick list and groups before it opens. It is
            ' shown modally, so this handler waits until it closes.
            With frmQuickList
                .ShowQuickList()
                .ShowGroups()
                .ShowDialog()
            End With
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

#Region "GroupMembers/Edit/New/Delete"

    ''' <summary>
    ''' Lists the members of the group selected in the quick list. Nothing happens when nothing is
    ''' selected.
    ''' </summary>
    Private Sub tsmGroupMembersQ_Click(sender As Object, e As EventArgs) Handles _
        tsmGroupMembersQ.Click

        Try
            If cboQuickList.SelectedItem IsNot Nothing Then
                With frmGroupMembers
                    .ShowProviders(cboQuickList.SelectedItem)
                    .ShowDialog()
                End With
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmGroupMembersS_Click(sender As Object, e As EventArgs) Handles _
        tsmGroupMembersS.Click

        Try
            If tvwSidelist.SelectedNode IsNot Nothing Then
                With frmGroupMembers
                    ' The node's Tag is passed without a type check, because the context menu
                    ' shows this item only on group nodes.
                    .ShowProviders(tvwSidelist.SelectedNode.Tag)
                    .ShowDialog()
                End With
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same as the quick-list variant, but takes the group from cboHybridMeta.
    ''' </summary>
    Private Sub tsmGroupMembersH_Click(sender As Object, e As EventArgs) Handles _
        tsmGroupMembersH.Click

        Try
            If cboHybridMeta.SelectedItem IsNot Nothing Then
                With frmGroupMembers
                    .ShowProviders(cboHybridMeta.SelectedItem)
                    .ShowDialog()
                End With
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same again, but takes the group from cboHybridGroups.
    ''' </summary>
    Private Sub tsmGroupMembersW_Click(sender As Object, e As EventArgs) Handles _
        tsmGroupMembersW.Click

        Try
            If cboHybridGroups.SelectedItem IsNot Nothing Then
                With frmGroupMembers
                    .ShowProviders(cboHybridGroups.SelectedItem)
                    .ShowDialog()
                End With
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmEditGroupQ_Click(sender As Object, e As EventArgs) Handles _
        tsmEditGroupQ.Click

        Try
            If cboQuickList.SelectedItem IsNot Nothing Then
                ' The implicit conversion throws if the item is not a ProviderGroup, and that
                ' exception ends up in LogError.
                Dim grp As ProviderGroup = cboQuickList.SelectedItem
                EditProviderGroup(grp)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmEditGroupS_Click(sender As Object, e As EventArgs) Handles _
        tsmEditGroupS.Click

        Try
            If tvwSidelist.SelectedNode IsNot Nothing Then
                Dim grp As ProviderGroup = tvwSidelist.SelectedNode.Tag
                EditProviderGroup(grp)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmEditGroupH_Click(sender As Object, e As EventArgs) Handles _
        tsmEditGroupH.Click

        Try
            If cboHybridMeta.SelectedItem IsNot Nothing Then
                Dim grp As ProviderGroup = cboHybridMeta.SelectedItem
                EditProviderGroup(grp)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmEditGroupW_Click(sender As Object, e As EventArgs) Handles _
        tsmEditGroupW.Click

        Try
            If cboHybridGroups.SelectedItem IsNot Nothing Then
                Dim grp As ProviderGroup = cboHybridGroups.SelectedItem
                EditProviderGroup(grp)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Shared by all four New Group menus. A category is taken from the side tree only while its
    ''' panel is visible. A selected Category node gives its own ToString, and a group node gives
    ''' its parent Category's ToString. In every other case cat stays Nothing when it reaches
    ''' AddProviderGroup.
    ''' </summary>
    Private Sub tsmNewGroupClick(sender As Object, e As EventArgs) Handles _
        tsmNewGroupS.Click, _
        tsmNewGroupQ.Click, _
        tsmNewGroupH.Click, _
        tsmNewGroupW.Click


        Dim cat As String = Nothing

        Try

            If pnlSideList.Visible Then
                If tvwSidelist.SelectedNode IsNot Nothing Then
                    If TypeOf tvwSidelist.SelectedNode.Tag Is Category Then
                        cat = tvwSidelist.SelectedNode.Tag.ToString()
                    ElseIf TypeOf tvwSidelist.SelectedNode.Tag Is ProviderGroup Then
                        If tvwSidelist.SelectedNode.Parent IsNot Nothing Then
                            If TypeOf tvwSidelist.SelectedNode.Parent.Tag Is Category Then
                                cat = tvwSidelist.SelectedNode.Parent.Tag.ToString()
                            End If
                        End If
                    End If
                End If
            End If

            AddProviderGroup(cat)

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Serves both the side-tree and quick-list menus. Which one supplies the group depends on
    ''' whether pnlSideList is visible, not on which menu item was clicked.
    ''' </summary>
    Private Sub tsmDeleteGroup_Click(sender As Object, e As EventArgs) Handles _
        tsmDeleteGroupS.Click, _
        tsmDeleteGroupQ.Click


        Dim grp As ProviderGroup = Nothing
        Dim grpName As String = ""

        Try

            If pnlSideList.Visible Then
                If tvwSidelist.SelectedNode IsNot Nothing Then
                    grp = tvwSidelist.SelectedNode.Tag
                End If
            Else
                If cboQuickList.SelectedItem IsNot Nothing Then
                    grp = cboQuickList.SelectedItem
                End If
            End If

            ' The user is warned and nothing is deleted when neither source has a selection.
            If grp Is Nothing Then
                MsgBox("No Search Group is selected")
                Return
            End If

            grpName = grp.Name

            If MsgBox("Delete Search Group: " & grpName & "?", MsgBoxStyle.YesNo, _
            "Confirm Search Group Deletion") = MsgBoxResult.Yes Then

                ' Groups are removed by name. The steps run in order: remove from the collection,
                ' persist it, then trim both quick lists so neither keeps listing the deleted
                ' group.
                MyProviderGroups.Remove(grpName)
                SaveProviderGroups()
                TrimQuickList(frmMiniFind.cboQuickList, grpName)
                TrimQuickList(cboQuickList, grpName)
            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same confirm-and-delete sequence, taking the group from cboHybridMeta.
    ''' </summary>
    Private Sub tsmDeleteGroupH_Click(sender As Object, e As EventArgs) Handles _
        tsmDeleteGroupH.Click


        Dim grp As ProviderGroup = Nothing
        Dim grpName As String = ""

        Try

            If cboHybridMeta.SelectedItem IsNot Nothing Then
                grp = cboHybridMeta.SelectedItem
            End If
            If grp Is Nothing Then
                MsgBox("No Search Group is selected")
                Return
            End If

            grpName = grp.Name

            If MsgBox("Delete Search Group: " & grpName & "?", MsgBoxStyle.YesNo, _
            "Confirm Search Group Deletion") = MsgBoxResult.Yes Then

                MyProviderGroups.Remove(grpName)
                SaveProviderGroups()
                TrimQuickList(frmMiniFind.cboQuickList, grpName)
                TrimQuickList(cboQuickList, grpName)

            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same confirm-and-delete sequence, taking the group from cboHybridGroups.
    ''' </summary>
    Private Sub tsmDeleteGroupW_Click(sender As Object, e As EventArgs) Handles _
        tsmDeleteGroupW.Click

        Dim grp As ProviderGroup = Nothing
        Dim grpName As String = ""

        Try

            If cboHybridGroups.SelectedItem IsNot Nothing Then
                grp = cboHybridGroups.SelectedItem
            End If
            If grp Is Nothing Then
                MsgBox("No Search Group is selected")
                Return
            End If

            grpName = grp.Name

            If MsgBox("Delete Search Group: " & grpName & "?", MsgBoxStyle.YesNo, _
            "Confirm Search Group Deletion") = MsgBoxResult.Yes Then

                MyProviderGroups.Remove(grpName)
                SaveProviderGroups()
                TrimQuickList(frmMiniFind.cboQuickList, grpName)
                TrimQuickList(cboQuickList, grpName)

            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmAddToQuickListS_Click(sender As Object, e As EventArgs) Handles _
        tsmAddToQuickListS.Click

        Try
            ' The work is delegated to AddToQuickList, which reads the node selected when the
            ' context menu opened.
            AddToQuickList()
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

#Region "Tree Tab"

    Private Sub tsmRemoveEntry_Click(sender As Object, e As EventArgs) Handles _
        tsmRemoveEntry.Click

        Try
            ' Both quick lists lose the entry at the same index, which holds only while their
            ' items stay in the same order.
            Dim index As Short = cboQuickList.SelectedIndex
            RemoveComboEntry(cboQuickList, index)
            RemoveComboEntry(frmMiniFind.cboQuickList, index)
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmAddTabToFav_Click(sender As Object, e As EventArgs) Handles _
         tsmAddTabToFav.Click

        Dim br As WebBrowser
        Try
            ' FavSource is set before the favourites folders are shown, so that flow knows the
            ' link comes from a tab. It is set even when no browser is found.
            FavSource = FavSources.FS_TAB
            ' ProviderBrowser resolves the browser behind MenuTab. When it returns Nothing, no
            ' dialog opens.
            br = ProviderBrowser(MenuTab)
            If br IsNot Nothing Then
                ShowFavoriteFolders(BrowserTypes.BT_EXPLORER)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmSendTabLink_Click(sender As Object, e As EventArgs) Handles _
        tsmSendTabLink.Click

        Dim br As WebBrowser
        Try
            br = ProviderBrowser(MenuTab)
            If br IsNot Nothing Then
                ' Builds a mailto URI that the default mail handler opens. %0D%0A encodes the line
                ' breaks in the body, and the title is fully escaped. In the URL only & is
                ' escaped, so it cannot end the body parameter early; for example,
                ' "x.com/?a=1&b=2" becomes "x.com/?a=1%26b=2".
                Process.Start("mailto:?subject=Link from SelvaDor&body=" & ActiveTab & ":%0D%0A" & Uri.EscapeDataString(br.DocumentTitle) & "%0D%0A" _
                    & br.Url.ToString.Replace("&", "%26"))
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmCopyTabLink_Click(sender As Object, e As EventArgs) Handles _
        tsmCopyTabLink.Click

        Dim br As WebBrowser
        Try
            br = ProviderBrowser(MenuTab)
            If br IsNot Nothing Then
                ' The tab name, page title and URL go to the scrapbook on separate lines, followed
                ' by a blank line that separates them from the next entry.
                AddEntryToScrapBook(ActiveTab & vbNewLine & br.DocumentTitle & vbNewLine _
                    & br.Url.ToString() & vbNewLine & vbNewLine)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub


#End Region

#Region "Simple/Form"

    ''' <summary>
    ''' The search mode picks the combo pair. Simple mode uses cboSearchFor and its mini-find twin,
    ''' and every other mode uses cboSearchMatic and frmSearchOMatic.cboTarget. The same index is
    ''' removed from both.
    ''' </summary>
    Private Sub tsmRemoveTarget_Click(sender As Object, e As EventArgs) Handles _
        tsmRemoveTarget.Click

        Try
            Dim index As Short
            If SearchModeMain = SearchModes.SM_SIMPLE Then
                index = cboSearchFor.SelectedIndex
                RemoveComboEntry(cboSearchFor, index)
                RemoveComboEntry(frmMiniFind.cboSearchFor, index)
            Else
                index = cboSearchMatic.SelectedIndex
                RemoveComboEntry(cboSearchMatic, index)
                RemoveComboEntry(frmSearchOMatic.cboTarget, index)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmClearTargets_Click(sender As Object, e As EventArgs) Handles _
        tsmClearTargets.Click

        Try
            If SearchModeMain = SearchModes.SM_SIMPLE Then
                ' Both combos of the active pair are cleared in one call, so the twin cannot keep
                ' entries the main combo has lost.
                ClearComboEntries("Search Targets", cboSearchFor, frmMiniFind.cboSearchFor)
            Else
                ClearComboEntries("Search Targets", cboSearchMatic, frmSearchOMatic.cboTarget)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmEditTargets_Click(sender As Object, e As EventArgs) Handles _
        tsmEditTargets.Click

        Try
            If SearchModeMain = SearchModes.SM_SIMPLE Then
                ' Edits go through EditComboEntries with both combos of the pair, for the same
                ' reason.
                EditComboEntries(cboSearchFor, frmMiniFind.cboSearchFor)
            Else
                EditComboEntries(cboSearchMatic, frmSearchOMatic.cboTarget)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

#Region "Advanced"

    ''' <summary>
    ''' Records which advanced combo was right-clicked, because the remove, clear and edit menu
    ''' handlers below all act on MenuCombo.
    ''' </summary>
    Private Sub AdvancedSearchCboMouseDown(sender As Object, e As MouseEventArgs) Handles _
        cboExactPhrase.MouseDown, _
        cboAnyWords.MouseDown, _
        cboNotWords.MouseDown, _
        cboAllWords.MouseDown, _
        cboLinksTo.MouseDown, _
        cboDomain.MouseDown

        If e.Button = MouseButtons.Right Then
            MenuCombo = sender
        End If

    End Sub

    ''' <summary>
    ''' Maps a Tag string to the matching advanced combo; an unknown tag returns Nothing. The twin
    ''' form's AdvancedCombo is called with this form's combo Tags, so the Tag values must match on
    ''' both forms.
    ''' </summary>
    Public Function AdvancedCombo(ByVal Tag As String) As ComboBox

        Try
            Select Case Tag
                Case "All"
                    Return cboAllWords
                Case "Any"
                    Return cboAnyWords
                Case "Exact"
                    Return cboExactPhrase
                Case "Not"
                    Return cboNotWords
                Case "Domain"
                    Return cboDomain
                Case "Links"
                    Return cboLinksTo
            End Select
        Catch ex As Exception
            LogError(ex)
        End Try

        Return Nothing

    End Function

    Private Sub tsmRemoveAdv_Click(sender As Object, e As EventArgs) Handles _
        tsmRemoveAdv.Click

        Try
            ' Index and Tag are read from MenuCombo before anything is removed, and the mini-find
            ' twin is found through the combo's Tag string.
            Dim index As Short = MenuCombo.SelectedIndex
            RemoveComboEntry(MenuCombo, index)
            Dim cbo As ComboBox = frmMiniFind.AdvancedCombo(MenuCombo.Tag)
            RemoveComboEntry(cbo, index)

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmClearAdv_Click(sender As Object, e As EventArgs) Handles _
        tsmClearAdv.Click

        Try
            ' The mini-find twin is found by Tag and cleared together with the right-clicked
            ' combo.
            ClearComboEntries("Entries", MenuCombo, frmMiniFind.AdvancedCombo(MenuCombo.Tag))
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmEditAdv_Click(sender As Object, e As EventArgs) Handles _
        tsmEditAdv.Click

        Try
            ' The mini-find twin is found by Tag and edited together with the right-clicked combo.
            EditComboEntries(MenuCombo, frmMiniFind.AdvancedCombo(MenuCombo.Tag))
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

#Region "Simple Find"

    Private Sub btnFindSimple_Click(sender As Object, e As EventArgs) Handles _
        btnFindSimple.Click

        Try
            ' A search starts only when SearchGroupSelected returns True.
            If SearchGroupSelected() Then
                StartSearch()
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub cboSearchFor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
        cboSearchFor.SelectedIndexChanged

        Try
            ' Raising the flag and starting the timer makes KeyDown ignore keys for one timer
            ' interval after a selection change. This keeps the Enter that confirms a dropdown
            ' choice from also starting a search.
            bAutoCompleteFlag = True
            tmrAutoComplete.Start()
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tmrPreview_Tick(sender As Object, e As EventArgs) Handles _
        tmrAutoComplete.Tick

        Try
            ' The timer is stopped on its first tick, so the flag is cleared once per selection
            ' change instead of on every interval.
            tmrAutoComplete.Stop()
            bAutoCompleteFlag = False
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub


    Private Sub cboSearchFor_KeyDown(sender As Object, e As KeyEventArgs) Handles _
        cboSearchFor.KeyDown

        Try
            If bAutoCompleteFlag Then
                Return
            End If
            Select Case e.KeyCode
                Case Keys.Enter
                    ' Enter is ignored while the scrapbook's rich text box has focus.
                    If Not frmScrapBook.rtfScraps.Focused Then
                        ' Marking the key handled and suppressing the key press keeps the combo
                        ' from also processing the Enter.
                        e.Handled = True
                        e.SuppressKeyPress = True

                        If SearchGroupSelected() Then
                            StartSearch()
                        End If
                    End If
            End Select
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

#Region "Advanced Find"

    Private Sub btnFindAdvanced_Click(sender As Object, e As EventArgs) Handles _
        btnFindAdvanced.Click

        Try
            If SearchGroupSelected() Then
                StartSearch()
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

#Region "Form Find"

    Private Sub btnFindForm_Click(sender As Object, e As EventArgs) Handles _
        btnFindForm.Click

        Try
            ' Form searches need a custom provider to be selected, not a search group.
            If CustomProviderSelected() Then
                StartSearch()
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

#Region "oMatic"

    Private Sub btnFindoMatic_Click(sender As Object, e As EventArgs) Handles _
        btnFindoMatic.Click

        Try
            ' oMatic searches start with no group or provider check.
            StartSearch()
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub cboSearchMatic_KeyDown(sender As Object, e As KeyEventArgs) Handles _
        cboSearchMatic.KeyDown

        Try
            ' Enter starts the search directly. There is no autocomplete guard here, unlike
            ' cboSearchFor.
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                e.Handled = True
                StartSearch()
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

#Region "Hybrid"
    Private Sub cboHybridCategories_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
        cboHybridCategories.SelectedIndexChanged

        Try
            ' Changing the category rebuilds the hybrid group list.
            ShowMatchingHybridGroups()
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds cboHybridGroups and keeps the previous choice where possible. It saves the selected
    ''' item's text, clears the list, refills it through ShowGroups, then restores the choice by
    ''' name. If there was no previous choice, it selects the first item when the list is not empty.
    ''' </summary>
    Sub ShowMatchingHybridGroups()

        Dim prevGroup As String = ""

        Try

            If cboHybridGroups.SelectedIndex <> -1 Then
                prevGroup = cboHybridGroups.SelectedItem.ToString
            End If

            cboHybridGroups.Items.Clear()
            ShowGroups(MyProviderGroups)

            ' In VB, a string compared with Nothing is compared with an empty string, so an empty
            ' previous name also falls through to selecting index 0.
            If prevGroup <> Nothing Then
                SetCbo(cboHybridGroups, prevGroup)
            Else
                If cboHybridGroups.Items.Count > 0 Then
                    cboHybridGroups.SelectedIndex = 0
                End If
            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

End Class
