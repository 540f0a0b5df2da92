' Builds and lays out the main search window: Init creates the tabs, tab bar, button images,
' progress bars, side list and colours in a fixed order, and the remaining methods refill the
' side-list tree, the hybrid meta combo and the search-form menu, or react to moves, resizes and
' dragging of the side-list splitter. The resize handlers share LastWidth, LastHeight and
' bWasMaxed, so ResizeBegin and Resize record state that ResizeEnd and later Resize calls compare
' against. Every method catches its own exceptions and hands them to LogError rather than letting
' them reach the caller.
#Region " Imports "

Imports VB = Microsoft.VisualBasic

#End Region

Partial Public Class frmSelvaDor
    Inherits System.Windows.Forms.Form

    Public Sub Init()

        ' Tabs are built before the tab bar and divider are painted, and the side-list tree is
        ' filled before its saved expansion and group are applied. An exception at any step skips
        ' all the steps after it.
        Try

            MakeOuterTabs()

            MakeInnerTabs()

            MakeTabBar()

            Call PaintDivider(pnlTabDivider, pnlTabs.Width)

            ' Each search button's own background bitmap is painted in place, so the gradient
            ' becomes part of the button image.
            Call PaintImageLower(CType(btnFindSimple.BackgroundImage, System.Drawing.Bitmap))
            Call PaintImageLower(CType(btnFindAdvanced.BackgroundImage, System.Drawing.Bitmap))
            Call PaintImageLower(CType(btnFindForm.BackgroundImage, System.Drawing.Bitmap))
            Call PaintImageLower(CType(btnFindoMatic.BackgroundImage, System.Drawing.Bitmap))
            Call PaintImageLower(CType(btnFindHybrid.BackgroundImage, System.Drawing.Bitmap))

            Debug.WriteLine("Form Init - SetFirstTabActive")
            Call SetFirstTabActive()

            Call MakeProgressBars(False)

            ' The searches combo shares its context menu with the results area.
            CType(tscSearches.ComboBox, Windows.Forms.ComboBox).ContextMenuStrip = cmsResults

            Debug.WriteLine("Form Init - ShowSideListGroups")
            Call ShowSideListGroups()
            ' This restores expansion separately because ShowSideListGroups is called here without
            ' Expand, so it neither stores nor restores expanded nodes itself.
            Call RestoreExpandedNodes()

            Debug.WriteLine("Form Init - SetSideListGroup")
            Call SetSideListGroup(Data.SideListGroup)

            Call ShowMatchingHybridGroups()

            Call SetBrowserControls(Nothing)

            Call ApplyColorAndFontSettings()

            Debug.WriteLine("Form Init - Done")

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Header and tree backgrounds go through SafeBackgroundColor, but foreground colours and fonts
    ''' are applied unchanged. The same search settings are applied to all four search panels.
    ''' </summary>
    Public Sub ApplyColorAndFontSettings()

        Try

            lblSidelistHeader.ForeColor = GroupHeadFore
            lblSidelistHeader.BackColor = SafeBackgroundColor(GroupHeadBack)
            lblSidelistHeader.Font = GroupHeadFont

            tvwSidelist.ForeColor = GroupTreeFore
            tvwSidelist.BackColor = SafeBackgroundColor(GroupTreeBack)
            tvwSidelist.Font = GroupTreeFont

            Call ApplyPanelSettings(pnlSearchSimple, SearchPanel, SearchLabel, SearchLabelFont, SearchCboBack, SearchCboFore, SearchCboFont)
            Call ApplyPanelSettings(pnlSearchAdvanced, SearchPanel, SearchLabel, SearchLabelFont, SearchCboBack, SearchCboFore, SearchCboFont)
            Call ApplyPanelSettings(pnlSearchMatic, SearchPanel, SearchLabel, SearchLabelFont, SearchCboBack, SearchCboFore, SearchCboFont)
            Call ApplyPanelSettings(pnlSearchHybrid, SearchPanel, SearchLabel, SearchLabelFont, SearchCboBack, SearchCboFore, SearchCboFont)

            pnlProgress.BackColor = SafeBackgroundColor(SearchPanel)

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Only direct children of the panel are styled, so labels or combos inside a nested container
    ''' keep their look. The panel and its labels share LabelBack as their background, while combo
    ''' backgrounds pass through SafeBackgroundColor; controls that are neither labels nor combos
    ''' are left untouched.
    ''' </summary>
    Public Sub ApplyPanelSettings(ByRef TargetPanel As Panel, ByVal LabelBack As Color, ByVal LabelFore As Color, ByVal LabelFont As Font, _
                                                                    ByVal ComboBack As Color, ByVal ComboFore As Color, ByVal ComboFont As Font)

        Try

            TargetPanel.BackColor = LabelBack

            For Each ctl As Control In TargetPanel.Controls
                If TypeOf ctl Is Label Then
                    ctl.Font = LabelFont
                    ctl.BackColor = LabelBack
                    ctl.ForeColor = LabelFore
                ElseIf TypeOf ctl Is ComboBox Then
                    ctl.Font = ComboFont
                    ctl.BackColor = SafeBackgroundColor(ComboBack)
                    ctl.ForeColor = ComboFore
                End If
            Next

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

#Region " Hybrid Groups "

    ''' <summary>
    ''' Rebuilds the hybrid meta combo from MyProviderGroups, keeping only groups GroupIsMeta
    ''' accepts, in their list order. With SaveIndex the previous selection is put back by object
    ''' reference, which only matches if the same ProviderGroup instance is still in the list.
    ''' </summary>
    Public Sub ShowHybridMetaGroups(Optional ByVal SaveIndex As Boolean = False)

        Dim MetaGroup As ProviderGroup, PrevMeta As ProviderGroup = Nothing

        Try

            If SaveIndex Then
                PrevMeta = CType(cboHybridMeta.SelectedItem, ProviderGroup)
            End If

            cboHybridMeta.Items.Clear()

            For Each MetaGroup In MyProviderGroups
                If GroupIsMeta(MetaGroup) Then
                    cboHybridMeta.Items.Add(MetaGroup)
                End If
            Next

            If SaveIndex And PrevMeta IsNot Nothing Then cboHybridMeta.SelectedItem = PrevMeta

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

#End Region

#Region " Dynamic Menus "

    ''' <summary>
    ''' Each new menu item carries its file name in Tag, and every item added here shares
    ''' FormLoadClick as its Click handler. Calling this twice with the same name adds two items.
    ''' </summary>
    Public Sub AddSearchForm(ByVal FormName As String, ByVal FileName As String)

        Dim i As ToolStripMenuItem

        Try

            i = New ToolStripMenuItem(FormName)
            i.Tag = FileName

            tsmSearchForms.DropDownItems.Add(i)
            AddHandler i.Click, AddressOf FormLoadClick

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' The label shows the factor as a rounded percentage, e.g. 1.25 gives "125%", and the results
    ''' are reformatted at once with the new zoom.
    ''' </summary>
    Public Sub SetZoomFactor(ByVal ZoomFactor As Single)

        Try

            ResultsZoom = ZoomFactor
            tssZoom.Text = CInt(100 * ZoomFactor).ToString & "%"
            Call ReformatResults("SetZoomFactor", True)

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Widths outside the range 13 to Me.Width - 41 are ignored without notice; e.g. on an
    ''' 800-pixel form a width of 200 is kept. The search and results panels then start at x = 200
    ''' and are 800 - 8 - 200 = 592 wide, and the minimum form width becomes 550.
    ''' </summary>
    Public Sub SetSideListWidth(ByVal NewWidth As Short)

        Try

            If NewWidth > 12 And NewWidth < Me.Width - 40 Then
                pnlSideList.Width = NewWidth
                lblSidelistHeader.Width = pnlSidelistHeader.Width - 6
                tvwSidelist.Width = pnlSideList.Width - 4
                pnlSearchMain.Left = pnlSideList.Width
                pnlResultsMain.Left = pnlSideList.Width
                pnlSearchMain.Width = Me.Width - 8 - pnlSideList.Width
                pnlResultsMain.Width = Me.Width - 8 - pnlSideList.Width
                Me.MinimumSize = New Size(350 + pnlSideList.Width, Me.MinimumSize.Height)
            End If

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

#End Region

#Region " Side List "

    ''' <summary>
    ''' Clears and rebuilds the tree: one node per allowed category, with that category's provider
    ''' groups below it sorted by name. Category nodes are keyed by name, which RestoreExpandedNodes
    ''' relies on.
    ''' </summary>
    Public Sub ShowSideListGroups(Optional ByVal SaveIndex As Boolean = False, Optional ByVal Expand As Boolean = False)

        Dim Cat As Category, CategoryNode As TreeNode, _
                Category As Category = Nothing, ProviderGroup As ProviderGroup = Nothing, _
                GroupNode As TreeNode, ProviderGroups As New Collection, PG As ProviderGroup

        Try

            ' A selected group node is remembered together with its parent category, while a
            ' selected category node is remembered alone.
            If SaveIndex _
                    And tvwSidelist.SelectedNode IsNot Nothing Then

                If TypeOf tvwSidelist.SelectedNode.Tag Is Category Then
                    Category = CType(tvwSidelist.SelectedNode.Tag, Category)
                Else
                    Category = CType(tvwSidelist.SelectedNode.Parent.Tag, Category)
                    ProviderGroup = CType(tvwSidelist.SelectedNode.Tag, ProviderGroup)
                End If

            End If

            ' Expansion is stored before Nodes.Clear because clearing drops every node's expanded
            ' state.
            If Expand Then
                Call StoreExpandedNodes()
            End If

            tvwSidelist.Nodes.Clear()

            For Each Cat In Categories

                ' This is a case-insensitive test. A category shows when its whole name stands
                ' between dots in AccessList.
                If InStr("." & AccessList & ".", "." & Cat.Name & ".", CompareMethod.Text) <> 0 Then

                    ' For example, with AccessList "News.Web" a category named "web" is listed,
                    ' but one named "We" is not, because it is not a whole dot-separated part.
                    CategoryNode = tvwSidelist.Nodes.Add(Cat.Name, Cat.Name)
                    CategoryNode.Tag = Cat
                    CategoryNode.ImageIndex = 0
                    CategoryNode.SelectedImageIndex = 1

                    ' One collection is reused for every category, so it must be cleared before
                    ' each category's groups are gathered.
                    ProviderGroups.Clear()

                    For Each PG In MyProviderGroups
                        If PG.Category = Cat.ID Then ProviderGroups.Add(PG)
                    Next

                    Call SortGroups(ProviderGroups)

                    For Each PG In ProviderGroups
                        GroupNode = CategoryNode.Nodes.Add(PG.Name, PG.Name)
                        GroupNode.Tag = PG
                        GroupNode.ImageIndex = 2
                        GroupNode.SelectedImageIndex = 2
                    Next

                End If

            Next

            If Expand Then
                Call RestoreExpandedNodes()
            End If

            ' The saved selection is looked up by comparing each node tag's ToString with the
            ' remembered name. A match returns at once, which skips the fallback below; if nothing
            ' matches, the first category is selected.
            If SaveIndex And Category IsNot Nothing Then
                For Each CategoryNode In tvwSidelist.Nodes
                    If ProviderGroup Is Nothing Then
                        If CategoryNode.Tag.ToString = Category.Name Then
                            tvwSidelist.SelectedNode = CategoryNode
                            Return
                        End If
                    Else
                        For Each GroupNode In CategoryNode.Nodes
                            If GroupNode.Tag.ToString = ProviderGroup.Name Then
                                tvwSidelist.SelectedNode = GroupNode
                                Return
                            End If
                        Next
                    End If
                Next
            End If

            If tvwSidelist.Nodes.Count > 0 Then
                tvwSidelist.SelectedNode = tvwSidelist.Nodes(0)
            End If

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Sorts the 1-based Collection in place by Name with a selection sort: for each position i,
    ''' the smallest name from i onward is removed and reinserted before position i. For example, C,
    ''' A, B becomes A, C, B after i = 1 and then A, B, C after i = 2. Empty or single-item
    ''' collections are left as they are.
    ''' </summary>
    Public Sub SortGroups(ByRef Groups As Collection)

        Dim Found As Boolean, PG As ProviderGroup, _
                i As Integer, j As Integer, Low As Integer, Key As Object

        Try

            For i = 1 To Groups.Count - 1

                PG = CType(Groups.Item(i), ProviderGroup)
                Key = PG.Name

                Low = i

                For j = i + 1 To Groups.Count
                    PG = CType(Groups.Item(j), ProviderGroup)
                    ' Only a strictly smaller name moves Low, so among equal names the first one
                    ' found stays at i.
                    Found = PG.Name < Key
                    If Found Then
                        Key = PG.Name
                        Low = j
                    End If
                    PG = Nothing
                Next

                If Low <> i Then
                    PG = CType(Groups.Item(Low), ProviderGroup)
                    Call Groups.Remove(Low)
                    ' The third argument is Before, so the item is inserted at position i and the
                    ' items from i onward shift down by one.
                    Call Groups.Add(PG, , i)
                    PG = Nothing
                End If

                PG = Nothing

            Next

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Only top-level category nodes are recorded, by their text, which equals the key given to
    ''' them in ShowSideListGroups.
    ''' </summary>
    Private Sub StoreExpandedNodes()

        Dim CategoryNode As TreeNode

        Try

            Data.ExpandedNodes.Clear()

            For Each CategoryNode In tvwSidelist.Nodes
                If CategoryNode.IsExpanded Then
                    Data.ExpandedNodes.Add(CategoryNode.Text)
                End If
            Next

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Names no longer present in the tree, such as categories dropped from AccessList, are
    ''' skipped.
    ''' </summary>
    Public Sub RestoreExpandedNodes()

        Dim CategoryName As String

        Try

            For Each CategoryName In Data.ExpandedNodes
                If tvwSidelist.Nodes.ContainsKey(CategoryName) Then
                    tvwSidelist.Nodes(CategoryName).Expand()
                End If
            Next

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Fills a vertical SteelBlue-to-White gradient over the bitmap, sized by pnlBottom rather than
    ''' by the bitmap, and starts at (1, 1) so a one-pixel edge stays unpainted. The brush and
    ''' Graphics are disposed in Finally even when painting fails.
    ''' </summary>
    Private Sub PaintImageLower(ByVal i As Bitmap)

        Dim g As Graphics = Nothing, r As Rectangle, b As Drawing2D.LinearGradientBrush = Nothing

        Try

            g = System.Drawing.Graphics.FromImage(i)
            r = New Rectangle(0, 0, i.Width, pnlBottom.Height)

            b = New System.Drawing.Drawing2D.LinearGradientBrush(r, Color.SteelBlue, Color.White, Drawing2D.LinearGradientMode.Vertical)
            g.FillRectangle(b, 1, 1, pnlBottom.Width - 2, pnlBottom.Height - 2)

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        Finally
            If b IsNot Nothing Then b.Dispose()
            If g IsNot Nothing Then g.Dispose()
        End Try

    End Sub

#Region " Form Resize "

    ''' <summary>
    ''' Moves while minimized are ignored, so LastLeft and LastTop keep the last position of the
    ''' visible window.
    ''' </summary>
    Private Sub frmSelvaDor_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged

        Try

            If WindowState = FormWindowState.Minimized Then Exit Sub

            LastLeft = Me.Left
            LastTop = Me.Top

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Private Sub frmSelvaDor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            ' The X saves as File > Exit does, unless Fast (no save) Exit on X-Click is set. An
            ' Exit from a menu has saved already and closes this window through frmStartup.
            If e.CloseReason = CloseReason.UserClosing And Not bFastExit Then SaveOnExit()
            ' frmStartup is closed for every close reason, not only when the user closes the
            ' window.
            frmStartup.Close()

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Records the size before a drag so ResizeEnd can tell whether the size really changed. It
    ''' also records the caret and the first visible character of the active tab's results, either
    ''' in the All Providers fields or on the matching Provider.
    ''' </summary>
    Private Sub frmSelvaDor_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin

        Dim P As Provider

        Try

            If WindowState = FormWindowState.Minimized Then Exit Sub

            LastWidth = Me.Width
            LastHeight = Me.Height

            If ActiveTab = "All Providers" Then

                AllProvidersCaret = rtfResults.SelectionStart
                AllProvidersTop = rtfResults.GetFirstCharIndexFromLine(GetFirstLineVisible(rtfResults))

            Else

                P = FindProvider(ActiveTab)

                If P IsNot Nothing Then
                    P.Caret = rtfResults.SelectionStart
                    P.TopLine = rtfResults.GetFirstCharIndexFromLine(GetFirstLineVisible(rtfResults))
                End If

            End If

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Private Sub frmSelvaDor_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        Dim o As ToolStrip

        Try

            If WindowState = FormWindowState.Minimized Then Exit Sub

            Debug.WriteLine("frmSelvaDor_Resize")

            ' The side list only takes horizontal room in simple and advanced search modes;
            ' otherwise the panels span the full form width. The 80 pixels taken from the height
            ' are left for the form's other rows, and the searches combo is never narrower than
            ' 120.
            If bSideList And (SearchModeMain = SearchModes.SM_SIMPLE Or SearchModeMain = SearchModes.SM_ADVANCED) Then

                Debug.WriteLine("frmSelvaDor_Resize - setting panel sizes 1")

                pnlSearchMain.Width = Me.Width - 8 - pnlSideList.Width
                pnlResultsMain.Size = New Size(Me.Width - 8 - pnlSideList.Width, Me.Height - pnlSearchMain.Height - 80)

                tscSearches.Width = Max(120, Me.Width - 320 - pnlSideList.Width)

                pnlSideList.Height = Me.Height - 80
                tvwSidelist.Height = pnlSideList.Height - 33

            Else

                Debug.WriteLine("frmSelvaDor_Resize - setting panel sizes 2")

                pnlSearchMain.Width = Me.Width - 8
                pnlResultsMain.Size = New Size(Me.Width - 8, Me.Height - pnlSearchMain.Height - 80)

                tscSearches.Width = Max(120, Me.Width - 320)

            End If

            ' Widening tsResults by one and narrowing it back leaves its width unchanged overall
            ' but sets Width twice.
            If bWasMaxed Then
                o = tsResults
                o.Width = o.Width + 1
                o = tsResults
                o.Width = o.Width - 1
            End If

            ' A drag is handled once in ResizeEnd, but maximizing, restoring from maximized and
            ' resizing during initialization do the full relayout here, and only when the size
            ' differs from the last recorded one.
            If bInitializing Or WindowState = FormWindowState.Maximized Or bWasMaxed Then
                If Me.Width <> LastWidth Or Me.Height <> LastHeight Then
                    Debug.WriteLine("frmSelvaDor_Resize - calling ResizeResultsMain")
                    Call ResizeResultsMain("frmSelvaDor_Resize")
                    Call PaintDivider(pnlTabDivider, pnlTabs.Width)
                    Call CreateProviderTabs("frmSelvaDor_Resize", True)
                    Call RefreshAllProgressBars()
                    Debug.WriteLine("frmSelvaDor_Resize - calling ReformatResults")
                    Call ReformatResults("frmSelvaDor_Resize", True)
                End If
            End If

            ' Kept for the next Resize, so restoring from a maximized window is still treated as a
            ' full relayout.
            bWasMaxed = WindowState = FormWindowState.Maximized

            Debug.WriteLine("frmSelvaDor_Resize - Done")

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' A drag that only moved the form leaves the size equal to the one saved in ResizeBegin, so
    ''' the costly relayout is skipped.
    ''' </summary>
    Private Sub frmSelvaDor_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

        Try

            If WindowState = FormWindowState.Minimized Then Exit Sub

            If Me.Width <> LastWidth Or Me.Height <> LastHeight Then

                Debug.WriteLine("frmSelvaDor_ResizeEnd")

                Call ResizeResultsMain("frmSelvaDor_ResizeEnd")

                Call PaintDivider(pnlTabDivider, pnlTabs.Width)
                Call CreateProviderTabs("frmSelvaDor_ResizeEnd", False)
                Call RefreshAllProgressBars()

                Call ReformatResults("frmSelvaDor_ResizeEnd", True)

                Debug.WriteLine("frmSelvaDor_ResizeEnd - Done")
            End If

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Stretches the tab rows to the results panel's width, centres the error panel horizontally on
    ''' the form, and pins the scroll-right control 20 pixels from the right edge when it exists.
    ''' The inner tabs are then rebuilt and repainted to fit.
    ''' </summary>
    Private Sub ResizeResultsMain(ByVal Caller As String)

        Dim o As Control

        Try

            If WindowState = FormWindowState.Minimized Then Exit Sub

            Debug.WriteLine("ResizeResultsMain called by " & Caller)

            pnlTabProgress.Width = pnlResultsMain.Width
            pnlTabBar.Width = pnlResultsMain.Width
            pnlTabsOuter.Width = pnlResultsMain.Width

            pnlError.Left = (Me.Width / 2) - (pnlError.Width / 2)

            o = pnlTabsOuter.Controls(ScrollRightName)
            If o IsNot Nothing Then o.Left = pnlTabsOuter.Width - 20

            Call MakeInnerTabs()
            Call PaintTabs()

            Debug.WriteLine("ResizeResultsMain - Done")

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Only the left button starts a splitter drag, and the width at the start is kept so MouseUp
    ''' can tell whether anything changed.
    ''' </summary>
    Private Sub lblSideListSizer_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblSideListSizer.MouseDown

        Try

            If e.Button = MouseButtons.Left Then
                bSizingSideList = True
                LastSideWidth = pnlSideList.Width
            End If

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Private Sub lblSideListSizer_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblSideListSizer.MouseMove

        Dim w As Short

        Try

            If bSizingSideList Then

                ' The new width is the cursor's screen X less the form's left edge; e.g. a form at
                ' Left 100 with the cursor at X 350 gives 250. SetSideListWidth applies the same
                ' range check again.
                w = Cursor.Position.X - Me.Left

                If w > 12 And w < (Me.Width - 40) Then
                    Call SetSideListWidth(w)
                End If

            End If

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Any button release ends the drag, but the results and tabs are only rebuilt when the final
    ''' width differs from the width at MouseDown.
    ''' </summary>
    Private Sub lblSideListSizer_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblSideListSizer.MouseUp

        Try

            bSizingSideList = False

            If LastSideWidth <> pnlSideList.Width Then
                Call ReformatResults("SideListSizer", True)
                Call ResizeResultsMain("lblSideListSizer_MouseUp")
                Call PaintDivider(pnlTabDivider, pnlTabs.Width)
                Call CreateProviderTabs("SideListSizer", True)
                Call RefreshAllProgressBars()
            End If

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Keeps frmSearchOMatic's provider count in step with this one after initialization. It only
    ''' writes when the two values differ.
    ''' </summary>
    Private Sub updProviders_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles updProviders.ValueChanged

        Try

            If Not bInitializing Then
                If frmSearchOMatic.updProviders.Value <> updProviders.Value Then frmSearchOMatic.updProviders.Value = updProviders.Value
            End If

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Only selecting a meta provider group fills the advanced combos; selecting a category, a
    ''' non-meta group or nothing leaves them as they are.
    ''' </summary>
    Private Sub tvwSidelist_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwSidelist.AfterSelect

        Try

            If tvwSidelist.SelectedNode Is Nothing OrElse _
                    Not TypeOf tvwSidelist.SelectedNode.Tag Is ProviderGroup OrElse _
                    Not GroupIsMeta(CType(tvwSidelist.SelectedNode.Tag, ProviderGroup)) Then

                Exit Try

            End If

            FillAdvancedCombos(tvwSidelist.SelectedNode.Tag)

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' A double-click anywhere in the tree, and the quick-list button handler below, both go to
    ''' AddToQuickList.
    ''' </summary>
    Private Sub tvwSidelist_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwSidelist.MouseDoubleClick

        Try

            Call AddToQuickList()

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Private Sub btnAddToQuickList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            Call AddToQuickList()

        Catch ex As Exception
            Call LogError(ex, Nothing, Nothing)
        End Try

    End Sub

End Class
