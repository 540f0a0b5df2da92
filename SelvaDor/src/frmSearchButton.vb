''' <summary>
''' Lets the user edit a SearchButton's items as a tree of folders and searches. ShowButton loads
''' the button into the root node, and AddItemNode recursively builds the child nodes; each child
''' node's Tag holds the SearchButtonItem it shows. The add, remove and clear buttons change only
''' the tree. OK rebuilds the button's Items collections from the tree through GetSearchButtonItems,
''' while Cancel leaves them untouched. CurrentButton is the state shared by ShowButton and OK, so
''' ShowButton must run before OK is clicked; both buttons hide the form rather than close it.
''' </summary>
Public Class frmSearchButton

    ''' <summary>
    ''' Button being edited; OK writes the tree back into its Items.
    ''' </summary>
    Private CurrentButton As SearchButton

    Public Sub ShowButton(ByVal SearchButton As SearchButton)
        ' Show the QuickFind button.  

        Try
            CurrentButton = SearchButton

            With CurrentButton

                ' Set the tree root node. 
                Me.tvwItems.SelectedNode = Me.tvwItems.Nodes(0)
                Me.tvwItems.TopNode = Me.tvwItems.Nodes(0)
                ' Drops nodes left from an earlier ShowButton, since the form is hidden, not
                ' closed.
                Me.tvwItems.TopNode.Nodes.Clear()

                Me.tvwItems.TopNode.Text = .Text
                ' The root's Tag is the button, not a SearchButtonItem, so CurrentNodeType
                ' recognises the root by its Name instead.
                Me.tvwItems.TopNode.Tag = CurrentButton
                ' Show the button's menu items. 
                Dim Item As SearchButtonItem
                For Each Item In .Items
                    AddItemNode(Me.tvwItems.TopNode, Item)
                Next
                Me.tvwItems.TopNode.Expand()
            End With

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub frmSearchButton_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Resize the controls with the form. 

        Try
            ' Fixed margins: for example, a form height of 400 gives a panel of 319 and a tree of
            ' 262.
            Me.pnlItems.Height = Me.Height - 81
            Me.tvwItems.Height = Me.pnlItems.Height - 57
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub btnAddFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFolder.Click
        ' Add a folder node to the tree. 

        Dim ItemNew As SearchButtonItem = Nothing

        Try
            ' The selected node must be the root or a folder. Any other result, including no
            ' selection, blocks the add.
            If Me.CurrentNodeType <> SearchButtonItem.ItemTypes.IT_FOLDER Then
                MsgBox("Folders can only be added to Folders, not to Searches.")
                Exit Sub
            End If

            With frmNew
                ' Get the new folder's name. 
                .InitForm("Add Folder", "Folder", False, Nothing)
                .TopMost = Me.TopMost
                .ShowDialog()

                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    ItemNew = New SearchButtonItem(SearchButtonItem.ItemTypes.IT_FOLDER, "", .txtName.Text, Nothing)
                    ' Adds the node without a key, unlike AddItemNode. The new item joins the
                    ' button's collections only when OK runs.
                    Dim NodeNew As System.Windows.Forms.TreeNode = Me.tvwItems.SelectedNode.Nodes.Add(ItemNew.Text)
                    Me.tvwItems.SelectedNode.Expand()
                    NodeNew.Tag = ItemNew
                End If
                ' Resets TopMost so the shared dialog isn't left on top the next time it is shown.
                .TopMost = False
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub btnAddSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSearch.Click
        'Add a search node to the tree.

        Dim NodeNew As TreeNode
        Dim ItemNew As SearchButtonItem = Nothing

        Try
            If Me.CurrentNodeType <> SearchButtonItem.ItemTypes.IT_FOLDER Then
                MsgBox("Searches can only be added to Folders, not to other Searches.")
                Exit Sub
            End If

            With frmOpenSearch

                ' Open a search file. 
                ListSearchFolders(sSearchesPath, .tvwFolders)
                .Init(True, False, Nothing)
                .ShowEntries()
                .TopMost = Me.TopMost
                .ShowDialog(Me)

                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    ' A search item takes type IT_FIRST, the Tag of the chosen list entry and its
                    ' Text as the label. This line assumes an entry is selected whenever the
                    ' dialog returns OK.
                    ItemNew = New SearchButtonItem(SearchButtonItem.ItemTypes.IT_FIRST, CStr(.lvwSearches.SelectedItems(0).Tag), .lvwSearches.SelectedItems(0).Text, Nothing)
                    NodeNew = Me.tvwItems.SelectedNode.Nodes.Add(ItemNew.Text)
                    Me.tvwItems.SelectedNode.Expand()
                    NodeNew.Tag = ItemNew
                End If
                .TopMost = False
            End With

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub btnRemoveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveItem.Click
        ' Remove a node from the tree. 

        Dim sItem As SearchButtonItem
        Try
            ' The root never passes this check because its Tag is the button, so the root cannot
            ' be removed.
            If Me.tvwItems.SelectedNode IsNot Nothing AndAlso TypeOf Me.tvwItems.SelectedNode.Tag Is SearchButtonItem Then
                sItem = CType(Me.tvwItems.SelectedNode.Tag, SearchButtonItem)

                ' Only a folder with children asks for confirmation; searches and empty folders go
                ' at once.
                If sItem.ItemType = SearchButtonItem.ItemTypes.IT_FOLDER Then
                    If Me.tvwItems.SelectedNode.Nodes.Count > 0 Then
                        If MsgBox("Remove Folder: " & Me.tvwItems.SelectedNode.Text & " and its contents?", MsgBoxStyle.OkCancel, "Confirm removal") <> MsgBoxResult.Ok Then Exit Sub
                    End If
                End If
                Me.tvwItems.SelectedNode.Remove()
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub btnClearItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearItems.Click
        ' Clear all the tree items. 

        Try
            ' Asks only when the root has two or more children, so a single folder is cleared with
            ' all its contents without a prompt.
            If Me.tvwItems.Nodes(0).Nodes.Count > 1 Then
                If MsgBox("Remove All Folders and Searches?", MsgBoxStyle.OkCancel, "Confirm removal") <> MsgBoxResult.Ok Then Exit Sub
            End If
            Me.tvwItems.Nodes(0).Nodes.Clear()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            With CurrentButton
                ' Rebuilds the button's Items from the root's children; only at this point do tree
                ' edits reach the button.
                GetSearchButtonItems(Me.tvwItems.Nodes(0), .Items)
            End With
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Hide()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Works by late binding, since Tag is Object. For example, a root holding folder F, which
    ''' holds search S, gives Items = [F] and F.Items = [S], because each folder's own Items is
    ''' rebuilt from its node's children.
    ''' </summary>
    Private Sub GetSearchButtonItems(ByVal Node As TreeNode, ByRef SearchButtonItems As Microsoft.VisualBasic.Collection)
        ' Copy all the tree items to the button item collection. 
        Dim NodeItem As TreeNode

        Dim oItem As Object
        Dim oItems As Collection

        Try
            ' Clearing first drops items removed from the tree and stops repeated OK clicks from
            ' adding duplicates.
            SearchButtonItems.Clear()
            For Each NodeItem In Node.Nodes
                SearchButtonItems.Add(NodeItem.Tag)
                If NodeItem.Tag.ItemType = SearchButtonItem.ItemTypes.IT_FOLDER Then
                    oItem = NodeItem.Tag
                    oItems = oItem.Items
                    GetSearchButtonItems(NodeItem, oItems)
                    ' Assigns the rebuilt collection back to the folder item, so the recursive
                    ' ByRef result is kept.
                    oItem.Items = oItems
                End If
            Next NodeItem
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Hide()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub AddItemNode(ByVal ParentNode As TreeNode, ByVal Item As SearchButtonItem)
        ' Recursively add Items to the tree. 

        Dim NodeNew As TreeNode

        Try
            ' Add the Item to the tree. 
            NodeNew = ParentNode.Nodes.Add(Item.Text, Item.Text)
            NodeNew.Tag = Item
            ' Only folders are descended into; search items stay leaf nodes.
            If Item.ItemType = SearchButtonItem.ItemTypes.IT_FOLDER Then
                ' Add sub-nodes, if any. 
                Dim ItemNew As SearchButtonItem
                For Each ItemNew In Item.Items
                    AddItemNode(NodeNew, ItemNew)
                Next
            End If
        Catch ex As Exception
            LogError(ex, "", Me)
        End Try
    End Sub

    Private Function CurrentNodeType() As SearchButtonItem.ItemTypes
        ' Return the selected node item type.

        Try
            ' Checks for the root first, because its Tag is the button, which would fail the
            ' SearchButtonItem test below.
            If Me.tvwItems.SelectedNode IsNot Nothing AndAlso Me.tvwItems.SelectedNode.Name = "Root" Then
                Return SearchButtonItem.ItemTypes.IT_FOLDER
            End If
            If Me.tvwItems.SelectedNode IsNot Nothing Then
                If Me.tvwItems.SelectedNode.Tag IsNot Nothing AndAlso TypeOf Me.tvwItems.SelectedNode.Tag Is SearchButtonItem Then
                    Return CType(Me.tvwItems.SelectedNode.Tag.ItemType, SearchButtonItem.ItemTypes)
                End If
            End If

        Catch ex As Exception
            LogError(ex, "", Me)
        End Try
        ' Reached when nothing is selected, the Tag is not a SearchButtonItem, or an error was
        ' logged.
        Return -1
    End Function
End Class
