' Builds and draws a custom tab strip for the form and a drop-down list of every tab.
' MakeOuterTabs creates the fixed list and scroll tabs. MakeInnerTabs rebuilds the visible window
' of tabs, FirstTab to LastTab out of AllTabs, through MakeTab, which makes each tab as a Panel
' holding one PictureBox whose bitmap PaintTab draws on. When a chosen tab lies outside that
' window, the window is shifted and the strip is rebuilt in a fixed order: MakeInnerTabs,
' PaintTabs, MakeProgressBars, then ChangeActiveTab. The popup list is sized, placed under the
' mouse pointer and hidden by tmrCloseTabList once the pointer leaves it.
Imports System.Security.Cryptography
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Collections.ObjectModel
Imports System.Text.RegularExpressions

Partial Public Class frmSelvaDor
    Inherits System.Windows.Forms.Form

    '######################################################################################################################
    '#
    '#   Tab Constants
    '#
    '#######################################################################################################################

    '######################################################################################################################
    '#
    '#   Public Variables
    '#
    '#######################################################################################################################

    '######################################################################################################################
    '#
    '#   Private Variables
    '#
    '#######################################################################################################################

#Region " Tabs "
    '######################################################################################################################
    '#
    '#   Tab List template group.
    '#   This group of Tabs uses a template to produce a list of tabs.  These CANNOT take focus.
    '#
    '#######################################################################################################################
    Private Sub ShowTabList(ByVal Location As Point)
        ' Built fresh on each call: the old labels are disposed and one 18-pixel label per tab is
        ' stacked down pnlScrollListInner.
        Dim TabLabel As Label
        Dim top As Short = 0
        ' Used only to measure text for FitString, and disposed at the end of the Try.
        Dim gr As Graphics = pnlScrollListInner.CreateGraphics
        Dim ListScreenPosition As New Point

        Try
            ' Disposing a control removes it from its parent's Controls collection, so this loop
            ' ends once every old label is gone.
            Do While pnlScrollListInner.Controls.Count > 0
                Dim OldLabel As Control = pnlScrollListInner.Controls(0)
                Dim OldFont As Font = OldLabel.Font
                OldLabel.Dispose()
                ' A label whose Font was never set returns its parent's font object, so only fonts
                ' this method created, such as the underlined one, are disposed here.
                If OldFont IsNot pnlScrollListInner.Font Then OldFont.Dispose()
            Loop
            pnlScrollListInner.Controls.Clear()
            pnlScrollListInner.Height = 0

            ' AllTabs is indexed from 1 to Count, so an empty collection adds no labels and leaves
            ' the inner panel at height 0.
            For i As Short = 1 To AllTabs.Count
                Dim Tab As Tab = AllTabs.Item(i)
                TabLabel = New Label
                With TabLabel
                    .UseMnemonic = False
                    ' The tab name kept in Tag is how the hover and click handlers find the tab
                    ' again.
                    .Tag = Tab.Name
                    .Width = pnlScrollListInner.Width
                    .Height = 18
                    .TextAlign = ContentAlignment.MiddleLeft
                    ' Tabs that FindTab returns are drawn LightSteelBlue and the rest WhiteSmoke;
                    ' TabListLabelMouseLeave applies the same rule to restore a label's colours.
                    If FindTab(Tab.Name) Is Nothing Then
                        .BackColor = Color.WhiteSmoke
                        .ForeColor = Color.Black
                    Else
                        .BackColor = Color.LightSteelBlue
                        .ForeColor = Color.Black
                    End If
                    ' The active tab is marked by underlining a new Font based on the label's
                    ' font; the clearing loop later disposes that font.
                    If Tab.Name = ActiveTab Then .Font = New Font(.Font, FontStyle.Underline)
                    .Text = FitString(gr, .Font, " " & Tab.Text, pnlScrollListInner.Width)
                End With 'tabLabel
                AddHandler TabLabel.MouseEnter, AddressOf TabListLabelMouseEnter
                AddHandler TabLabel.MouseLeave, AddressOf TabListLabelMouseLeave
                AddHandler TabLabel.MouseClick, AddressOf TabListLabelClick
                pnlScrollListInner.Controls.Add(TabLabel)
                TabLabel.Top = top
                ' Each label is placed directly below the previous one, so ten tabs give a list
                ' 180 pixels high.
                top = top + TabLabel.Height
                pnlScrollListInner.Height = top
            Next

            ' When the list would reach past 66 pixels above the bottom of pnlResultsMain, the
            ' outer panel is clamped to that height (86 when the progress panel is shown) and
            ' given 19 extra pixels of width. Otherwise it wraps the list with a 1-pixel margin on
            ' each side.
            If pnlScrollListInner.Top + pnlScrollListInner.Height > pnlResultsMain.Height - 66 Then
                If pnlProgress.Visible Then
                    pnlScrollListOuter.Height = pnlResultsMain.Height - 86
                Else
                    pnlScrollListOuter.Height = pnlResultsMain.Height - 66
                End If
                pnlScrollListOuter.Width = pnlScrollListInner.Left + pnlScrollListInner.Width + 19
            Else
                pnlScrollListOuter.Height = pnlScrollListInner.Height + 2
                pnlScrollListOuter.Width = pnlScrollListInner.Width + 2
            End If

            pnlScrollListOuter.Parent = pnlResultsMain
            pnlScrollListOuter.Location = Location
            pnlScrollListOuter.Visible = True
            pnlScrollListOuter.BringToFront()

            ' The pointer is moved 10 pixels inside the list's top-left corner, so the popup opens
            ' under the mouse.
            ListScreenPosition = pnlScrollListOuter.PointToScreen(New Point(0, 0))
            Windows.Forms.Cursor.Position = New Point(ListScreenPosition.X + 10, ListScreenPosition.Y + 10)

            gr.Dispose()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hovering a label highlights it navy and stops the close timer, so the list stays open while
    ''' the pointer is on any label.
    ''' </summary>
    Private Sub TabListLabelMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TabLabel As Label = sender

        Try
            tmrCloseTabList.Enabled = False
            With TabLabel
                .BackColor = Color.Navy
                .ForeColor = Color.White
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the label's normal colour and restarts the close timer; the timer only hides the
    ''' list if the pointer has really left it.
    ''' </summary>
    Private Sub TabListLabelMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TabLabel As Label = sender

        Try
            With TabLabel
                If FindTab(.Tag) Is Nothing Then
                    .BackColor = Color.WhiteSmoke
                    .ForeColor = Color.Black
                Else
                    .BackColor = Color.LightSteelBlue
                    .ForeColor = Color.Black
                End If
            End With
            tmrCloseTabList.Enabled = True
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the list, then either activates the tab at once or first scrolls the strip so that the
    ''' chosen tab is in view.
    ''' </summary>
    Private Sub TabListLabelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim i, tabCount As Short
        Dim TabLabel As Label = sender
        Dim Tab As Tab

        Try
            pnlScrollListOuter.Visible = False
            ' A Nothing result here leads to the window being moved below so that the tab falls
            ' inside it, after which FindTab is called again.
            Tab = FindTab(sender.tag)
            If Tab IsNot Nothing Then
                If Tab.Name <> ActiveTab Then ChangeActiveTab(Tab)
            Else
                For i = 1 To AllTabs.Count
                    Tab = AllTabs(i)
                    If Tab.Name = sender.tag Then Exit For
                Next
                If Tab IsNot Nothing Then
                    ' The window keeps its span. Example: window 3 to 6 with 8 tabs and tab 7
                    ' chosen gives 7 to 10, and the loop then slides it back to 5 to 8, which
                    ' still holds tab 7.
                    tabCount = LastTab - FirstTab
                    FirstTab = i
                    LastTab = FirstTab + tabCount
                    Do While (FirstTab > 1) And (LastTab > AllTabs.Count)
                        FirstTab -= 1
                        LastTab -= 1
                    Loop
                    ' The strip must be rebuilt and repainted before FindTab is called again,
                    ' because the lookup follows the newly built tabs.
                    MakeInnerTabs()
                    PaintTabs()
                    MakeProgressBars(True)
                    Tab = FindTab(sender.tag)
                    ChangeActiveTab(Tab)
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    '######################################################################################################################
    '#
    '#   Tab (general)
    '#
    '#######################################################################################################################
    Private Sub ChangeToTab(ByVal TargetTab As Tab)
        ' Does the same as TabListLabelClick, but takes a Tab object instead of a clicked label's
        ' Tag, and matches it by Name.
        Dim i, tabCount As Short
        Dim Tab As Tab

        Try
            Tab = FindTab(TargetTab.Name)
            If Tab IsNot Nothing Then
                If Tab.Name <> ActiveTab Then ChangeActiveTab(Tab)
            Else
                For i = 1 To AllTabs.Count
                    Tab = AllTabs(i)
                    If Tab.Name = TargetTab.Name Then Exit For
                Next

                If Tab IsNot Nothing Then
                    ' Keeps the window's span and starts it at the target tab, then shifts it left
                    ' until LastTab no longer runs past the end or FirstTab reaches 1.
                    tabCount = LastTab - FirstTab
                    FirstTab = i
                    LastTab = FirstTab + tabCount
                    Do While (FirstTab > 1) And (LastTab > AllTabs.Count)
                        FirstTab -= 1
                        LastTab -= 1
                    Loop

                    MakeInnerTabs()
                    PaintTabs()
                    MakeProgressBars(True)
                    Tab = FindTab(TargetTab.Name)
                    ChangeActiveTab(Tab)
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the list once the pointer is outside the outer panel's rectangle. The rectangle is
    ''' converted to screen coordinates so it can be compared with Cursor.Position.
    ''' </summary>
    Private Sub tmrCloseTabList_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCloseTabList.Tick
        Dim ListUL, ListLR As Point
        Try
            'Listbox = screen coordinates
            With pnlScrollListOuter
                ListUL = pnlResultsMain.PointToScreen(New Point(.Left, .Top))
                ListLR = pnlResultsMain.PointToScreen(New Point(.Left + .Width, .Top + .Height))
            End With
            Dim ScreenPosition As Point = Windows.Forms.Cursor.Position
            ' The edges count as inside, so the list closes only when the pointer is strictly
            ' beyond one of them.
            If ScreenPosition.X < ListUL.X Or ScreenPosition.X > ListLR.X Or ScreenPosition.Y < ListUL.Y Or ScreenPosition.Y > ListLR.Y Then
                tmrCloseTabList.Enabled = False
                pnlScrollListOuter.Visible = False
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The list tab is greyed when there are no tabs. The left scroll tab is greyed when the window
    ''' already starts at tab 1, and the right one when it already reaches the last tab. The inner
    ''' tabs are then repainted.
    ''' </summary>
    Private Sub PaintTabs()
        Try
            PaintScrollTab(ListName, False, (AllTabs.Count = 0))
            PaintScrollTab(ScrollLeftName, False, (AllTabs.Count = 0) Or (FirstTab < 2))
            PaintScrollTab(ScrollRightName, False, (AllTabs.Count = 0) Or (LastTab >= AllTabs.Count))
            PaintContainedTabs(pnlTabsInner)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only child panels carrying a Tag are painted, and each is looked up by that tag; other
    ''' controls in the container are skipped.
    ''' </summary>
    Private Sub PaintContainedTabs(ByVal pnlTabs As Panel)
        Dim TabPanel As Panel
        Try
            For Each TabPanel In pnlTabs.Controls
                If TypeOf TabPanel Is Panel AndAlso Not TabPanel.Tag Is Nothing Then
                    PaintTab(FindTab(TabPanel.Tag))
                End If
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lets callers name an outer tab without looking it up themselves; an unknown name draws
    ''' nothing.
    ''' </summary>
    Private Sub PaintScrollTab(ByVal TabName As String, ByVal MouseOver As Boolean, ByVal Dimmed As Boolean)
        Try
            Dim Tab As Tab = FindTab(TabName)
            If Tab IsNot Nothing Then PaintTab(Tab, MouseOver, Dimmed)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the whole tab image on the bitmap of its PictureBox and then refreshes it. The active
    ''' tab gets a white-to-blue gradient (green in the RV_ADS view), a hovered tab a darker blue
    ''' gradient, and any other tab a white-to-silver gradient.
    ''' </summary>
    Private Sub PaintTab(ByVal Tab As Tab, Optional ByVal MouseOver As Boolean = False, Optional ByVal Dimmed As Boolean = False)
        Dim TabBlue, TabBlue2 As Color
        Dim TextBrush As Brush
        Dim gr As Graphics
        Dim pic As Bitmap
        Dim PB As PictureBox
        Dim lastPB As Short
        Try
            ' The last child of the tab panel is the PictureBox that MakeTab added, and its Image
            ' is the bitmap drawn on.
            PB = Tab.Panel.Controls.Item(Tab.Panel.Controls.Count - 1)
            pic = PB.Image
            gr = Graphics.FromImage(pic)
            If Dimmed Then TextBrush = Brushes.Gray Else TextBrush = Brushes.Black
            If ResultView = ResultViews.RV_ADS Then
                TabBlue = Color.MediumSeaGreen
                TabBlue2 = Color.SeaGreen
            Else
                TabBlue = Color.LightSteelBlue
                TabBlue2 = Color.SteelBlue
            End If
            gr.Clear(Color.WhiteSmoke)
            ' The top line is inset 4 pixels and the side lines start 4 pixels down, which leaves
            ' the corners for the 8x8 arcs drawn at the end.
            lastPB = Tab.Panel.Width - 1
            gr.DrawLine(Pens.Gray, 4, 0, lastPB - 4, 0) 'top line
            gr.DrawLine(Pens.Gray, 0, 4, 0, Tab.Panel.Height - 1) 'left line 
            gr.DrawLine(Pens.Gray, lastPB, 4, lastPB, Tab.Panel.Height - 1) 'right line
            gr.DrawLine(Pens.Gray, 0, Tab.Panel.Height - 1, lastPB, Tab.Panel.Height - 1) 'bottom line

            If Tab.Name = ActiveTab Then
                ' The gradient is vertical, so only the panel height sets the colour ramp; the
                ' width given here does not change how the fill looks.
                Dim rect1 As New Rectangle(0, 0, Me.Width - 2, Tab.Panel.Height)
                Dim bg As New LinearGradientBrush(rect1, Color.White, TabBlue, LinearGradientMode.Vertical)
                gr.FillRectangle(bg, 1, 1, lastPB - 1, Tab.Panel.Height - 2)
                bg.Dispose()
                ' The three outer tabs draw their text with OuterTabFont; inner tabs use TabFont
                ' with the strings that SetDisplayStrings has fitted to the tab width.
                If Tab.Name = ScrollLeftName Or Tab.Name = ScrollRightName Or Tab.Name = ListName Then
                    gr.DrawString(Tab.ActiveText, OuterTabFont, TextBrush, Tab.TextLeft, Tab.TextTop)
                Else
                    gr.DrawString(Tab.ActiveText, TabFont, TextBrush, Tab.TextLeft, Tab.TextTop)
                End If
            Else
                If MouseOver Then
                    Dim rect2 As New Rectangle(0, 0, Me.Width - 2, Tab.Panel.Height)
                    Dim bg As New LinearGradientBrush(rect2, Color.White, TabBlue2, LinearGradientMode.Vertical)
                    gr.FillRectangle(bg, 1, 1, lastPB - 1, Tab.Panel.Height - 2)
                    bg.Dispose()
                Else
                    Dim rect3 As New Rectangle(0, 0, Me.Width - 2, Tab.Panel.Height)
                    Dim bg As New LinearGradientBrush(rect3, Color.White, Color.Silver, LinearGradientMode.Vertical)
                    gr.FillRectangle(bg, 1, 1, lastPB - 1, Tab.Panel.Height - 2)
                    bg.Dispose()
                End If
                If Tab.Name = ScrollLeftName Or Tab.Name = ScrollRightName Or Tab.Name = ListName Then
                    gr.DrawString(Tab.InactiveText, OuterTabFont, TextBrush, Tab.TextLeft, Tab.TextTop)
                Else
                    gr.DrawString(Tab.InactiveText, TabFont, TextBrush, Tab.TextLeft, Tab.TextTop)
                End If
            End If

            ' The arcs are drawn after the fill so that the rounded top corners stay visible over
            ' the gradient.
            gr.DrawArc(Pens.Gray, 0, 0, 8, 8, 180, 90) 'left arc
            gr.DrawArc(Pens.Gray, lastPB - 8, 0, 8, 8, 270, 90) 'right arc

            PB.Refresh()
            gr.Dispose()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    '#######################################################################################################################
    '
    '   MakeTab - create new tab on desired container.
    '
    '   Returns:    New Tab object
    '   Inputs:     pnlHost         Principle container for tab
    '               Name            Keyword to find tab through control hierarchy - should not conflict with local text
    '               Left            Position of the tab from the left of the container
    '               Width
    '               Text            Immediately used as the tab "local" text
    '               TabType         Kind of tab
    '               TextLeft        Text position from left of tab panel
    '               TextTop         text position from top of tab panel
    '               Active          True if the tab is to be active in the panel when it is created
    '
    '   Purpose:    Make a tab in the specified location with the specified characteristics
    '
    '#######################################################################################################################
    Private Sub MakeOuterTabs()
        ' Builds the three fixed tabs on pnlTabsOuter: the list tab at x 0 with width 30,
        ' scroll-left at x 30 with width 20, and scroll-right 20 pixels from the right edge.
        ' MakeInnerTabs lays out its tabs around these positions.
        Dim Tab As Tab

        Try
            'make outer tabs fixed to the the outer tabs panel
            Tab = MakeTab(pnlTabsOuter, ListName, 0, 30, "ê", TabTypes.TT_LIST, 7, 7)
            Tab.ActiveText = "ê"
            Tab.InactiveText = "ê"
            OuterTabs.Add(Tab)
            Tab = MakeTab(pnlTabsOuter, ScrollLeftName, 30, 20, "ç", TabTypes.TT_SCROLL_LEFT, 1, 6)
            Tab.ActiveText = "ç"
            Tab.InactiveText = "ç"
            'Windows will get MouseUp on this picturebox before it gets it on the tab panel
            AddHandler Tab.Panel.Controls(0).MouseUp, AddressOf ScrollTabMouseUp
            OuterTabs.Add(Tab)
            Tab = MakeTab(pnlTabsOuter, ScrollRightName, pnlTabsOuter.Width - 20, 20, "è", TabTypes.TT_SCROLL_RIGHT, 3, 6)
            Tab.ActiveText = "è"
            Tab.InactiveText = "è"
            'Windows will get MouseUp on this picturebox before it gets it on the tab panel
            AddHandler Tab.Panel.Controls(0).MouseUp, AddressOf ScrollTabMouseUp
            OuterTabs.Add(Tab)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Discards the current inner tabs with their tooltips and bitmaps, then lays out a new set
    ''' across pnlTabsInner for the window FirstTab to LastTab.
    ''' </summary>
    Private Sub MakeInnerTabs()
        Dim gr As Graphics
        Dim FirstTabLeft, PreferredTabWidth As Short
        Dim actualTabLeft As Short = 0
        Dim TabWidth As Short
        Dim panelWidth As Short
        Dim i As Short
        Dim Tab As Tab
        Dim originalTab As Tab

        FirstTabLeft = 30
        ' One pixel less than the outer width minus the 30-pixel list tab.
        panelWidth = pnlTabsOuter.Width - 31
        gr = pnlTabsInner.CreateGraphics()

        Try
            For Each OldTab As Tab In InnerTabs
                Dim OldImage As Image = CType(OldTab.Panel.Controls(0), PictureBox).Image
                OldTab.ToolTip.Dispose()
                OldTab.Panel.Dispose()
                If OldImage IsNot Nothing Then OldImage.Dispose()
            Next
            InnerTabs.Clear()
            pnlTabsInner.Controls.Clear()

            If AllTabs.Count > 0 Then
                'Has to start on left and end on right
                If MinTabWidth * AllTabs.Count < panelWidth Then
                    '===Tabs will fit entirely to the left of the scroll tabs===
                    ShowScrollTabs(False)
                    FirstTab = 1
                    LastTab = AllTabs.Count
                    PreferredTabWidth = panelWidth / AllTabs.Count
                    If PreferredTabWidth > MaxTabWidth Then PreferredTabWidth = MaxTabWidth
                Else
                    '===Tabs will fit entirely between the two scroll tabs===
                    ShowScrollTabs(True)
                    ' In scroll mode the inner panel starts at 50, after the list tab (30) and the
                    ' scroll-left tab (20), and 40 pixels are taken from its width.
                    panelWidth = panelWidth - 40
                    FirstTabLeft = 50
                    ' Here TabWidth holds a count of tabs. With 560 pixels and MinTabWidth 100,
                    ' 5.6 rounds to 6 on conversion to Short, giving tabs 93 pixels wide (560 / 6
                    ' rounded).
                    TabWidth = panelWidth / MinTabWidth
                    If TabWidth > AllTabs.Count Then TabWidth = AllTabs.Count
                    If TabWidth < 1 Then TabWidth = 1 'Ensure bare minimum of one tab in panel
                    PreferredTabWidth = panelWidth / TabWidth
                    ' FirstTab is left as it is in scroll mode, so a window that callers have
                    ' already shifted is kept.
                    LastTab = FirstTab + TabWidth - 1
                End If

                pnlTabsInner.Left = FirstTabLeft
                pnlTabsInner.Width = panelWidth

                For i = FirstTab To Min(LastTab, AllTabs.Count)
                    originalTab = AllTabs.Item(i)
                    ' The last tab takes whatever width remains. In the 560-pixel example the five
                    ' earlier tabs use 465, so the sixth gets 95 and any rounding is absorbed.
                    If i > 1 And i = LastTab Then PreferredTabWidth = pnlTabsInner.Width - actualTabLeft
                    Tab = MakeTab(pnlTabsInner, originalTab.Name, actualTabLeft, PreferredTabWidth, originalTab.Text, TabTypes.TT_STD, 10, 6)
                    With Tab
                        ' The tooltip shows the full tab text, since the drawn text may have been
                        ' shortened by FitString.
                        .ToolTip.SetToolTip(Tab.Panel.Controls(0), Tab.Text)
                        .ToolTip.ShowAlways = True
                        .ToolTip.AutoPopDelay = 5000
                        .ToolTip.InitialDelay = 1000
                    End With
                    SetDisplayStrings(Tab, PreferredTabWidth, gr)
                    InnerTabs.Add(Tab)
                    actualTabLeft = actualTabLeft + PreferredTabWidth
                Next
            End If

            gr.Dispose()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The Panel and its PictureBox get the same Tag and the same four mouse handlers, so an event
    ''' from either one resolves to the tab by name.
    ''' </summary>
    Private Function MakeTab(ByVal pnlHost As Control, ByVal Name As String, ByVal Left As Short, ByVal Width As Short, ByVal Text As String, ByVal TabType As TabTypes, Optional ByVal TextLeft As Short = 10, Optional ByVal TextTop As Short = 6, Optional ByVal Active As Boolean = False) As Tab
        Dim NewTab As New Tab(Name, Text)
        Dim TabSurface As New PictureBox

        Try
            With NewTab
                .TabType = TabType
                .TextLeft = TextLeft
                .TextTop = TextTop
                ' Passing Active makes this tab the active one by name, before it has been added
                ' anywhere.
                If Active Then ActiveTab = .Name

                .Panel = New Panel
            End With

            With NewTab.Panel
                .Name = Name
                .Height = 24
                .Width = Width
                .Tag = NewTab.Name
                AddHandler .MouseEnter, AddressOf TabPanelMouseEnter
                AddHandler .MouseLeave, AddressOf TabPanelMouseLeave
                AddHandler .MouseDown, AddressOf TabPaneMouseDown
                AddHandler .MouseUp, AddressOf TabPaneMouseUp
            End With

            With TabSurface
                .Name = "TabPanelPB"
                .Height = 24
                .Width = Width
                .Tag = NewTab.Name
                AddHandler .MouseEnter, AddressOf TabPanelMouseEnter
                AddHandler .MouseLeave, AddressOf TabPanelMouseLeave
                AddHandler .MouseDown, AddressOf TabPaneMouseDown
                AddHandler .MouseUp, AddressOf TabPaneMouseUp
            End With

            NewTab.Panel.Controls.Add(TabSurface)
            ' The 32-bit bitmap is sized to the panel, 24 pixels high, and holds everything
            ' PaintTab draws.
            Dim TabBitmap As New Bitmap(NewTab.Panel.Width, NewTab.Panel.Height, PixelFormat.Format32bppArgb)
            TabSurface.Image = TabBitmap
            pnlHost.Controls.Add(NewTab.Panel)
            ' Placed 1 pixel down in the host, at the given left offset.
            NewTab.Panel.Location = New Point(Left, 1)
            NewTab.Panel.BringToFront()

            Return NewTab

        Catch ex As Exception
            LogError(ex)
            ' On failure the error is logged and Nothing is returned instead of a tab.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Paints the bar behind the tabs once: a bitmap with a vertical WhiteSmoke-to-Gray gradient
    ''' and gray top and bottom lines, shown through a PictureBox added to pnlTabBar.
    ''' </summary>
    Private Sub MakeTabBar()
        Dim TabSurface As New PictureBox
        Dim TabBitmap As New Bitmap(pnlTabBar.Width, pnlTabBar.Height, PixelFormat.Format24bppRgb)
        Dim gr As Graphics = Graphics.FromImage(TabBitmap)
        Try
            With TabSurface
                .Name = "TabBarPB"
                .Height = pnlTabBar.Height
                .Width = pnlTabBar.Width
            End With

            Dim rect As New Rectangle(0, 0, pnlTabBar.Width, pnlTabBar.Height)
            Dim bg As New LinearGradientBrush(rect, Color.WhiteSmoke, Color.Gray, LinearGradientMode.Vertical)
            gr.FillRectangle(bg, 1, 1, pnlTabBar.Width, pnlTabBar.Height)
            bg.Dispose()
            gr.DrawLine(Pens.Gray, 0, 0, pnlTabBar.Width, 0) 'top line
            gr.DrawLine(Pens.Gray, 0, pnlTabBar.Height - 1, pnlTabBar.Width, pnlTabBar.Height - 1) 'bottom line
            ' The Graphics object is disposed before the bitmap is handed to the PictureBox; the
            ' drawing is already in the bitmap by then.
            gr.Dispose()
            TabSurface.Image = TabBitmap
            pnlTabBar.BringToFront()
            pnlTabBar.Controls.Add(TabSurface)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides both scroll tabs together. MakeInnerTabs calls it depending on whether all
    ''' tabs fit without scrolling.
    ''' </summary>
    Private Sub ShowScrollTabs(Optional ByVal Visible As Boolean = True)
        Dim scrollTab As Tab
        Try
            scrollTab = FindTab(ScrollLeftName)
            scrollTab.Panel.Visible = Visible
            scrollTab = FindTab(ScrollRightName)
            scrollTab.Panel.Visible = Visible
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The active text is fitted into 26 fewer pixels than the inactive text, so the same tab may
    ''' show a shorter string when it is active.
    ''' </summary>
    Private Sub SetDisplayStrings(ByVal Tab As Tab, ByVal TabWidth As Short, ByVal gr As Graphics)
        Try
            With Tab
                .ActiveText = FitString(gr, TabFont, .Text, TabWidth - Tab.TextLeft - 26)
                .InactiveText = FitString(gr, TabFont, .Text, TabWidth - Tab.TextLeft)
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds one progress bar per inner tab in pnlTabProgress, lined up under the tabs, and then
    ''' optionally refreshes their values.
    ''' </summary>
    Private Sub MakeProgressBars(ByVal Refresh As Boolean)
        Dim pb As ProgressBar
        Dim PBLeft As Short = 2
        Try
            Do While pnlTabProgress.Controls.Count > 0
                pnlTabProgress.Controls(0).Dispose()
            Loop
            pnlTabProgress.Controls.Clear()
            ' Aligning with pnlTabsInner keeps each bar under its own tab after the inner tabs
            ' have been laid out again.
            pnlTabProgress.Left = pnlTabsInner.Left
            pnlTabProgress.Width = pnlTabsInner.Width

            For Each Tab As Tab In InnerTabs
                pb = New ProgressBar
                With pb
                    .Style = ProgressBarStyle.Continuous
                    .ForeColor = Color.Blue
                    ' Each bar is 8 pixels narrower than its tab and placed 4 pixels in. With
                    ' 120-pixel tabs the bars start at x 4, 124, 244 and so on, each 112 wide.
                    .Size = New Size(Tab.Panel.Width - 8, 13)
                    ' Each bar is named with its tab's Text.
                    .Name = Tab.Text
                    pnlTabProgress.Controls.Add(pb)
                    .Location = New Point(PBLeft + 2, 2)
                    PBLeft += Tab.Panel.Width
                End With
            Next

            ' Ends as 2 plus the sum of the tab widths.
            pnlTabProgress.Width = PBLeft
            If Refresh Then RefreshAllProgressBars()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
#End Region

End Class 'frmSelvaDor
