' Handles the data tree of the main form: its toolbar actions, the barcode box and the tree's
' selection, collapse and expand events. Every action works on TreeViewData.SelectedNode. The
' node's Tag holds the database key of its record, and the parent's ImageKey (product folder or
' component folder) decides which SQLite table is touched. Handlers that open dialogs set
' StopTimer while they run and clear it in their Finally block. The database is written first, and
' the tree only changes after that write succeeds. Selecting a node through code raises
' TreeViewData_AfterSelect, which loads the matching panel, so search results are shown by
' selecting nodes.
Imports LibraryGlobal
Imports LibrarySQLite


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ' --------------------------------------------------------
    ' Tool bar insertValue color
    ' --------------------------------------------------------
    Private Sub ToolBarTreeChangeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBarTreeChangeColor.Click
        ' Colors a product or component node and stores the color as its ARGB integer in the
        ' record's color column. For example, Color.Red gives ToArgb = -65536, stored as the text
        ' "-65536".
        Try
            ' Only nodes that carry a record key in Tag can be colored. Folders and fixed nodes
            ' have no Tag and stop here.
            If TreeViewData.SelectedNode Is Nothing Then Exit Sub
            If TreeViewData.SelectedNode.Tag Is Nothing Then Exit Sub
            ' StopTimer is raised only after the checks pass, but the Finally block clears it on
            ' every exit, including these early ones.
            StopTimer = True               ' ask to stop Timer
            LogIt("Ask to change current color from button: " & TreeViewData.SelectedNode.Text, False)

            ' - ask color selection
            Dim tmpColor As Color = TreeViewData.SelectedNode.BackColor
            ' The dialog is seeded with the node's current back color. The tree and database
            ' change only when the dialog returns True.
            If DialogMgnt.DialogColorSelection(tmpColor, False) Then

                ' The parent folder's icon key tells which table holds this node's record.
                Select Case TreeViewData.SelectedNode.Parent.ImageKey

                    Case cIcoProductFolder
                        ' update new value in database
                        If Not (UpateProductValue(ColColor, tmpColor.ToArgb.ToString)) Then Exit Sub

                    Case cIcoComponentFolder
                        ' update new value in database
                        If Not (UpateComponentValue(ColColor, tmpColor.ToArgb.ToString)) Then Exit Sub

                    ' Nodes under any other parent get only the tree color, with no database
                    ' write.
                    Case Else
                End Select

                ' update new value in tree
                TreeViewData.SelectedNode.BackColor = tmpColor

            End If

        Catch ex As Exception
            ' Errors are logged to the error list and do not leave the form; the Finally block
            ' still runs.
            ErrorListMgnt.AddError("StockPosition- changing color operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)

        Finally
            ' Runs after Exit Sub as well, so the timer is always allowed again once the handler
            ' ends.
            StopTimer = False               ' allow Timer
        End Try
    End Sub

    ' --------------------------------------------------------
    ' Tool bar insertValue icon
    ' --------------------------------------------------------
    Private Sub ToolBarTreeChangeIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBarTreeChangeIcon.Click
        ' Changes a node's icon through the same path as the color change: pick a value, write the
        ' record's icon column, then update the tree.
        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Sub
            ' Only nodes with a record key in Tag can take a new icon.
            If TreeViewData.SelectedNode.Tag Is Nothing Then Exit Sub
            Dim nodeName As String = TreeViewData.SelectedNode.Text
            StopTimer = True               ' ask to stop Timer
            LogIt("Ask to change current icon from button: " & nodeName, False)

            ' - ask icon selection
            Dim tmpIcon As String = DialogMgnt.DialogIconSelection(ImageListTree, Nothing, nodeName, Nothing, Nothing, "Folder", False, False)

            ' - actualize Icon in list and treeView
            If ImageListTree.Images.ContainsKey(tmpIcon) Then

                ' The parent folder's icon picks the table to update. Other parents only get the
                ' tree change.
                Select Case TreeViewData.SelectedNode.Parent.ImageKey

                    Case cIcoProductFolder
                        ' update new value in database
                        If Not (UpateProductValue(ColIcon, tmpIcon)) Then Exit Sub

                    Case cIcoComponentFolder
                        ' update new value in database
                        If Not (UpateComponentValue(ColIcon, tmpIcon)) Then Exit Sub

                    Case Else
                End Select

                ' update new value in tree
                TreeViewData.SelectedNode.ImageKey = tmpIcon
                ' Both keys are set so the node keeps the same icon while it is selected.
                TreeViewData.SelectedNode.SelectedImageKey = tmpIcon

            End If
            Exit Sub

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- changing icon operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)

        Finally
            ' Clears StopTimer on every exit, including the early Exit Sub paths.
            StopTimer = False               ' allow Timer

        End Try
    End Sub

    ' --------------------------------------------------------
    ' Toolbar delete an item
    ' --------------------------------------------------------
    Private Sub ToolBarTreeDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBarTreeDelete.Click
        ' Deletes the selected product or component after the user confirms. A component's input
        ' and output rows are deleted first, then the component record, then the tree node.
        Try
            If TreeViewData.SelectedNode Is Nothing Then Exit Sub
            ' A node without Tag has no record to delete, so folders and fixed nodes are skipped.
            If TreeViewData.SelectedNode.Tag Is Nothing Then Exit Sub
            Dim nodeName As String = TreeViewData.SelectedNode.Text
            StopTimer = True                    ' ask to stop Timer
            ' The confirmation text is form message 12, followed by a blank line and the tabbed
            ' node name.
            LogIt("Ask to delete current item from button: " & nodeName, False)
            ' - ask confirmation
            If DialogMgnt.DialogTrueFalse(LanguageMgnt.GetFormMessage(TheFormName, 12, Nothing, False) & vbCrLf & vbCrLf & vbTab & nodeName, Nothing) = False Then Exit Sub
            ' The parent folder's icon picks which table and key column the node's Tag is matched
            ' against.
            Select Case TreeViewData.SelectedNode.Parent.ImageKey
                Case cIcoProductFolder
                    ' A product is deleted by matching its ProductID to the node's Tag. On failure
                    ' the node stays in the tree.
                    If Not (SQLiteData.SQLiteDeleteRecord(DefaultDatabase, DefaultPassword, TableProducts, ProductID, TreeViewData.SelectedNode.Tag.ToString)) Then Exit Sub
                ' For a component, the rows shown in the two grids are deleted by their id columns
                ' before the component itself.
                Case cIcoComponentFolder
                    ' - delete component solder input/output
                    For Each rowOut As DataGridViewRow In DataGridComponentOut.Rows
                        ' The grid's blank new-row placeholder has no record and is skipped. A
                        ' failed row delete is logged and the loop goes on with the next row.
                        If Not rowOut.IsNewRow AndAlso Not SQLiteData.SQLiteDeleteRecord(DefaultDatabase, DefaultPassword, TableComponentsOut, ColID, rowOut.Cells(ColOutId.Index).Value.ToString) Then
                            ErrorListMgnt.AddError("StockPosition- deleting Output Component row from database operation failed.", False, False, True, True, LogEventManagement.TypeOfLog.Error)
                        End If
                    Next

                    For Each rowIn As DataGridViewRow In DataGridComponentIn.Rows
                        ' The same per-row delete for the input grid, using the id column ColInId.
                        If Not rowIn.IsNewRow AndAlso Not SQLiteData.SQLiteDeleteRecord(DefaultDatabase, DefaultPassword, TableComponentsIn, ColID, rowIn.Cells(ColInId.Index).Value.ToString) Then
                            ErrorListMgnt.AddError("StockPosition- deleting Input Component row from database operation failed.", False, False, True, True, LogEventManagement.TypeOfLog.Error)
                        End If
                    Next
                    ' The grids are emptied whatever the row deletes returned, so the counters in
                    ' Finally read zero rows.
                    DataGridComponentOut.Rows.Clear()
                    DataGridComponentIn.Rows.Clear()
                    ' The component record is deleted by ComponentID. If this fails, the node is
                    ' kept and the handler exits.
                    If Not (SQLiteData.SQLiteDeleteRecord(DefaultDatabase, DefaultPassword, TableComponents, ComponentID, TreeViewData.SelectedNode.Tag.ToString)) Then Exit Sub
                Case Else
            End Select
            ' The node is removed only after the database delete for its folder has succeeded. For
            ' any other parent no record is touched, and only the tree changes. When no node is
            ' selected after the removal, its parent is, so that the card shows a node still there.
            Dim theParent As TreeNode = TreeViewData.SelectedNode.Parent
            ' Removing the selected node changes the selection, which raises AfterSelect for the
            ' newly selected node.
            TreeViewData.SelectedNode.Remove()
            If TreeViewData.SelectedNode Is Nothing Then TreeViewData.SelectedNode = theParent
            Exit Sub
        Catch ex As Exception
            ' Any exception, including one from a node without a parent, is logged, and the
            ' Finally block still restores the counters and timer.
            ErrorListMgnt.AddError("StockPosition- deleting item operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        Finally
            ' The counters are recomputed from the grids on every exit, so they match the grids
            ' after a clear or a partial delete.
            UpdateComponentOutputCounter()
            UpdateComponentInputCounter()
            StopTimer = False               ' allow Timer
            ' The error button is enabled from the error list's state, so errors logged during the
            ' delete become reachable.
            If ErrorListMgnt.theErrorList IsNot Nothing Then ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList()
        End Try
    End Sub

    ' --------------------------------------------------------
    ' Toolbar search an item - from tree view
    ' --------------------------------------------------------
    Private Sub ToolBarTreeSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBarTreeSearch.Click
        ' Searches the records of the selected folder's children and shows the hits in a two-list
        ' dialog. Picking a hit selects its node and highlights its grid row.
        Dim theDialogSearch As SearchDB = Nothing
        ' Both dialogs are declared outside the Try so the Finally block can dispose whichever was
        ' created.
        Dim theListDouble As DialogListDouble = Nothing
        Try
            ' A folder with no children has nothing to search. This matches the Enabled rule set
            ' in AfterSelect.
            If TreeViewData.SelectedNode.Nodes.Count <= 0 Then Exit Sub
            ' Only the product and component folders start a search; any other node exits here.
            Select Case TreeViewData.SelectedNode.ImageKey
                Case cIcoProductFolder, cIcoComponentFolder

                Case Else
                    Exit Sub
            End Select

            ' -------------------------------------------------------------------
            ' - get all text to insert in a search list dialog
            ' -------------------------------------------------------------------

            ' - allocate search dialog
            theDialogSearch = New SearchDB(LanguageMgnt.GetFormMessage(TheFormName, 35, Nothing, False), LogActivity, False)
            If theDialogSearch Is Nothing Then
                ErrorListMgnt.AddError("StockPosition- allocating search dialog operation failed.", True, False, True, True, LogEventManagement.TypeOfLog.Error)
                Exit Sub
            End If

            ' - set default text search value
            theDialogSearch.TextInfo.Text = DialogMgnt.SearchValueStored

            ' - get collection of possible search values from others items
            For Each node As TreeNode In TreeViewData.SelectedNode.Nodes
                ' Every child name is listed and checked, so by default all children are searched.
                theDialogSearch.ListIncludedSearch.Items.Add(node.Text, True)
            Next

            ' - show dialog
            If theDialogSearch.ShowDialog = DialogResult.OK Then

                ' The busy state is released in the Finally block through BusyMgnt.NotBusy.
                BusyMgnt.Busy(Nothing, False, False)

                ' - exit if no criterias are available
                If theDialogSearch.selectedList.Count <= 0 Or theDialogSearch.TextInfo.Text.Length <= 0 Then Exit Sub

                ' - preparing dialog box for search results 
                Dim theTextToFind As String = If(theDialogSearch.CheckOptionCase.Checked, theDialogSearch.TextInfo.Text, theDialogSearch.TextInfo.Text.ToUpper)
                theListDouble = New DialogListDouble(LogActivity, False)
                If theListDouble Is Nothing Then
                    ErrorListMgnt.AddError("StockPosition- allocating search result dialog operation failed." & "|" & theTextToFind, True, False, True, True, LogEventManagement.TypeOfLog.Error)
                    Exit Sub
                End If
                ' List 1 holds input-table hits and list 2 holds output-table hits, so each list
                ' takes its label from the matching toolbar label.
                theListDouble.LabelList1.Text = ToolBarComponentInLabel.Text
                theListDouble.LabelList2.Text = ToolBarComponentOutLabel.Text

                ' - search in Tree child node
                For Each nodeData As TreeNode In TreeViewData.SelectedNode.Nodes
                    ' - verify that node name is included in search into listbox
                    If theDialogSearch.selectedList.Contains(nodeData.Text) = True Then
                        ' - verify that node tag is available
                        If nodeData.Tag IsNot Nothing Then
                            ' The branch follows the folder being searched. The product folder
                            ' case adds nothing, so a product search ends with no results.
                            Select Case TreeViewData.SelectedNode.ImageKey
                                Case cIcoProductFolder
                                Case cIcoComponentFolder
                                    ' - search in data components in / out
                                    For Each row As String In SearchInList(SQLiteData.GetSQLiteColumnContentList(DefaultDatabase, DefaultPassword, TableComponentsIn, "uniqid,reason,supplier,notes", ComponentID, nodeData.Tag.ToString), theTextToFind, theDialogSearch.CheckOptionCase.Checked, theDialogSearch.CheckOptionStrict.Checked, Not theDialogSearch.CheckOptionList.Checked)
                                        ' - add output components search results in separate list
                                        Dim theItem As ListViewItem = theListDouble.theListView1.Items.Add(nodeData.Text)
                                        ' - define Tag value - node key
                                        If theItem IsNot Nothing Then
                                            ' The item's Tag keeps the component key, so the node
                                            ' can be found again once a hit is picked.
                                            theItem.Tag = nodeData.Tag
                                            ' - define SubItem value - stock position uniqid,reason,ref,notes (from word liste)
                                            theItem.SubItems.Add(Split(row, "]|[")(1))
                                            ' - define Tag value - line key in database to display the selected line 
                                            theItem.SubItems(1).Tag = Split(row, "]|[")(0)
                                        End If
                                    Next
                                    ' Same search over the output rows, reading the consumer
                                    ' column in place of the supplier. Hits go to list 2.
                                    For Each row As String In SearchInList(SQLiteData.GetSQLiteColumnContentList(DefaultDatabase, DefaultPassword, TableComponentsOut, "uniqid,reason,consumer,notes", ComponentID, nodeData.Tag.ToString), theTextToFind, theDialogSearch.CheckOptionCase.Checked, theDialogSearch.CheckOptionStrict.Checked, Not theDialogSearch.CheckOptionList.Checked)
                                        ' - add input components search results in separate list
                                        Dim theItem As ListViewItem = theListDouble.theListView2.Items.Add(nodeData.Text)
                                        ' - define Tag value - node key
                                        If theItem IsNot Nothing Then
                                            theItem.Tag = nodeData.Tag
                                            ' - define SubItem value - stock position uniqid,reason,consumer,notes (from word search string)
                                            theItem.SubItems.Add(Split(row, "]|[")(1))
                                            ' - define Tag value - line key in database to display the selected line 
                                            theItem.SubItems(1).Tag = Split(row, "]|[")(0)
                                        End If
                                    Next
                                Case Else
                            End Select
                            ' - exit search if result available and search in all items list not checked
                            If (theListDouble.theListView1.Items.Count > 0 Or theListDouble.theListView2.Items.Count > 0) AndAlso Not theDialogSearch.CheckOptionList.Checked Then Exit For
                        End If
                    End If

                Next

                ' - exit if no results
                If theListDouble.theListView1.Items.Count <= 0 And theListDouble.theListView2.Items.Count <= 0 Then
                    Exit Sub
                Else
                    ' - hide unused table if necessary
                    If theListDouble.theListView1.Items.Count <= 0 Then theListDouble.SplitContainerDoubleList.Panel1Collapsed = True
                    If theListDouble.theListView2.Items.Count <= 0 Then theListDouble.SplitContainerDoubleList.Panel2Collapsed = True
                End If

                ' - show result list
                If theListDouble.ShowDialog = DialogResult.OK Then
                    ' The busy state is set again after the result dialog closes and before the
                    ' node and row are selected.
                    BusyMgnt.Busy(Nothing, False, False)
                    ' - get first selected item 
                    Select Case theListDouble.chooseFirstList
                        Case 1
                            If theListDouble.theListView1.SelectedItems.Count > 0 Then
                                ' - get Tag value from selected item
                                If theListDouble.theListView1.SelectedItems(0).Tag IsNot Nothing Then
                                    ' The component's node is searched among the children of the
                                    ' folder that is still selected, by the key stored in the
                                    ' item's Tag.
                                    Dim selectedNode As TreeNode = TreeMgnt.SearchNodeChildTag(theListDouble.theListView1.SelectedItems(0).Tag.ToString, TreeViewData.SelectedNode, True, True, True)
                                    ' - verify that result key is inside data Treeview and select it 
                                    If selectedNode IsNot Nothing Then
                                        ' Selecting the node raises AfterSelect, which loads that
                                        ' component into the grids. The row search below depends
                                        ' on that load.
                                        TreeViewData.SelectedNode = selectedNode
                                        TreeViewData.SelectedNode.EnsureVisible()
                                        ' Refresh forces the grids to paint with the new
                                        ' component's rows before the matching row is selected.
                                        Me.Refresh()

                                        ' - deselect all DataGridComponentIn row data
                                        GridViewMgnt.UnselectedRowsToFalse(DataGridComponentIn, False)

                                        ' - deselect all DataGridComponentOut row data
                                        GridViewMgnt.UnselectedRowsToFalse(DataGridComponentOut, False)

                                        ' - select row inside DataGridComponentIn if available and linked subItem available
                                        If theListDouble.theListView1.SelectedItems(0).SubItems(1).Tag IsNot Nothing And DataGridComponentIn.RowCount > 0 Then
                                            ' Looks up the stored row key in the input grid's id
                                            ' column. -1 means not found, and nothing is selected
                                            ' then.
                                            Dim foundRowIndex As Integer = GridViewMgnt.SearchRowFromColumn(theListDouble.theListView1.SelectedItems(0).SubItems(1).Tag.ToString, ColInId.Index, DataGridComponentIn, True, True, True, -1)
                                            If foundRowIndex >= 0 Then
                                                DataGridComponentIn.Rows(foundRowIndex).Selected = True
                                                DataGridComponentIn.Rows(foundRowIndex).Visible = True
                                                ' The grid is scrolled only when the found row is
                                                ' off screen.
                                                If Not DataGridComponentIn.Rows(foundRowIndex).Displayed Then DataGridComponentIn.FirstDisplayedScrollingRowIndex = foundRowIndex
                                            End If
                                        End If
                                        ' select result only of node is available
                                    End If
                                    ' select keys only if node OK 
                                End If
                                ' verify if Tag available
                            End If
                            ' verify items in listbox 1
                        Case 2
                            If theListDouble.theListView2.SelectedItems.Count > 0 Then
                                ' - get Tag value from selected item
                                If theListDouble.theListView2.SelectedItems(0).Tag IsNot Nothing Then
                                    ' Mirrors the list 1 path for a pick in the output list. It
                                    ' selects the row in DataGridComponentOut but does not scroll
                                    ' to it.
                                    Dim selectedNode As TreeNode = TreeMgnt.SearchNodeChildTag(theListDouble.theListView2.SelectedItems(0).Tag.ToString, TreeViewData.SelectedNode, True, True, True)
                                    ' - verify that result key is inside data Treeview and select it 
                                    If selectedNode IsNot Nothing Then
                                        TreeViewData.SelectedNode = selectedNode
                                        TreeViewData.SelectedNode.EnsureVisible()
                                        Me.Refresh()

                                        ' - deselect all DataGridComponentIn row data
                                        GridViewMgnt.UnselectedRowsToFalse(DataGridComponentIn, False)

                                        ' - deselect all DataGridComponentOut row data
                                        GridViewMgnt.UnselectedRowsToFalse(DataGridComponentOut, False)

                                        ' - select row inside DataGridComponentOut if available and linked subItem available
                                        If theListDouble.theListView2.SelectedItems(0).SubItems(1).Tag IsNot Nothing And DataGridComponentOut.RowCount > 0 Then
                                            ' The row key is matched against the output grid's id
                                            ' column ColOutId.
                                            Dim foundRowIndex As Integer = GridViewMgnt.SearchRowFromColumn(theListDouble.theListView2.SelectedItems(0).SubItems(1).Tag.ToString, ColOutId.Index, DataGridComponentOut, True, True, True, -1)
                                            If foundRowIndex >= 0 Then
                                                DataGridComponentOut.Rows(foundRowIndex).Selected = True
                                                DataGridComponentOut.Rows(foundRowIndex).Visible = True
                                            End If
                                        End If
                                        ' select result only of node is available
                                    End If
                                    ' select keys only if node OK 
                                End If
                                ' verify if Tag available
                            End If
                            ' verify items in listbox 2
                        Case Else
                    End Select
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- searching item operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)

        Finally
            ' Both dialogs are disposed on every exit, and the busy state is cleared even when the
            ' search ended early.
            If theDialogSearch IsNot Nothing Then theDialogSearch.Dispose()
            theDialogSearch = Nothing
            If theListDouble IsNot Nothing Then theListDouble.Dispose()
            theListDouble = Nothing
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    Private Sub ToolBarTreeSearchBarcode_Click(sender As Object, e As EventArgs) Handles ToolBarTreeSearchBarcode.Click

    End Sub

    Private Sub ToolBarTreeSearchBarcode_GotFocus(sender As Object, e As EventArgs) Handles ToolBarTreeSearchBarcode.GotFocus
        Try
            ' The barcode box turns light yellow while it has focus.
            ToolBarTreeSearchBarcode.BackColor = Color.LightYellow
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- getting focus on barcode search box operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub ToolBarTreeSearchBarcode_LostFocus(sender As Object, e As EventArgs) Handles ToolBarTreeSearchBarcode.LostFocus
        Try
            ' The barcode box goes back to white when it loses focus. A green found state also
            ' ends here.
            ToolBarTreeSearchBarcode.BackColor = Color.White
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- losting focus on barcode search box operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ' --------------------------------------------------------
    ' Toolbar search an item - from Barcode box
    ' --------------------------------------------------------
    Private Sub ToolBarTreeSearchBarcode_TextChanged(sender As Object, e As EventArgs) Handles ToolBarTreeSearchBarcode.TextChanged
        ' Looks up a component by barcode on every text change and selects its node. The box turns
        ' green only when a node is reached.
        Dim theFullList As Dictionary(Of Integer, List(Of Object))
        Try
            ' An emptied box turns white and does no lookup. AfterSelect empties it this way when
            ' it clears the text.
            If ToolBarTreeSearchBarcode.Text.Length <= 0 Then
                ToolBarTreeSearchBarcode.BackColor = Color.White
                Exit Sub
            End If
            ' White again until this text reaches a node.
            ToolBarTreeSearchBarcode.BackColor = Color.White
            ' The whole components table is read on each keystroke. Each value list holds
            ' componentid at index 0 and barcode at index 1.
            theFullList = SQLiteData.GetSQLiteColumnContentList(DefaultDatabase, DefaultPassword, TableComponents, "componentid,barcode", Nothing, Nothing)
            If theFullList IsNot Nothing Then
                For Each tmpItem As List(Of Object) In theFullList.Values
                    ' Only the part of the stored barcode before the first "]|[" is compared, and
                    ' it must equal the whole typed text exactly, letter case included.
                    If Split(tmpItem(1).ToString, "]|[")(0) = ToolBarTreeSearchBarcode.Text Then
                        ' The cIcoMain node is found under the first root node, then the component
                        ' node is found below it by its Tag matching componentid.
                        Dim selectedNode As TreeNode = TreeMgnt.SearchNodeChildTag(tmpItem(0).ToString, TreeMgnt.SearchNodeChildImage(cIcoMain, TreeViewData.Nodes(0), False, True, True), True, True, True)
                        ' - verify that result key is inside data Treeview and select it 
                        If selectedNode IsNot Nothing Then
                            TreeViewData.SelectedNode = selectedNode
                            TreeViewData.SelectedNode.EnsureVisible()
                            Me.Refresh()
                            ' Green marks that the typed barcode reached a node. Setting
                            ' SelectedNode has already raised AfterSelect to show that component.
                            ToolBarTreeSearchBarcode.BackColor = Color.LightGreen
                        End If
                        ' The loop stops at the first matching barcode even when no node was found
                        ' for it, so later records with the same barcode are never tried.
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- searching barcode operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ' --------------------------------------------------------
    ' Event raised after change on selected node 
    ' --------------------------------------------------------
    ' Add management of expecting in tool bar.
    ' --------------------------------------------------------
    Private Sub TreeViewData_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewData.AfterSelect
        ' Resets the toolbar and panels on every selection, then shows the content for the node's
        ' kind, chosen by its ImageKey.
        Try
            If e.Node IsNot Nothing Then
                LogIt("Click on data tree view: " & e.Node.ImageKey, False)
                ' Every tree action starts disabled, and only the cases below that allow an action
                ' enable it again.
                ToolBarTreeAdd.Enabled = False
                ToolBarTreeChange.Enabled = False
                ToolBarTreeDelete.Enabled = False
                ToolBarTreeSearch.Enabled = False
                SplitDataTree.Panel2Collapsed = True
                ToolBarComponentDetailsSave.Enabled = False
                TimerNewVersion.Enabled = False
                ' Component fields are cleared before any content is loaded, so no values from the
                ' previous node remain.
                InitAllComponentValues()

                Select Case e.Node.ImageKey

                    ' general item
                    Case "Root"
                        ' Clearing the barcode text raises its TextChanged handler, which only
                        ' turns the box white when the text is empty.
                        ToolBarTreeSearchBarcode.Text = Nothing
                        DisplayHelpContent()

                        ' information part
                    Case cIcoInfo
                        ToolBarTreeSearchBarcode.Text = Nothing
                        DisplayProperties()

                        ' Option
                    Case cIcoOption
                        ' The options view is the only fixed view that leaves the barcode text in
                        ' place.
                        DisplayOptions()

                        ' stat
                    Case cIcoStat
                        ToolBarTreeSearchBarcode.Text = Nothing
                        DisplayStatistic()

                        ' global
                    Case cIcoMain
                        ToolBarTreeSearchBarcode.Text = Nothing
                        DisplayAbout(False)

                    Case cIcoProductFolder
                        ' Search is enabled only when the folder has direct children, the same
                        ' rule ToolBarTreeSearch_Click checks.
                        ToolBarTreeSearch.Enabled = (e.Node.GetNodeCount(False) > 0)
                        ToolBarTreeSearchBarcode.Text = Nothing
                        ToolBarTreeAdd.Enabled = True
                        TabDatabase.SelectedTab = TabDatabaseProductsList

                    Case cIcoComponentFolder
                        ToolBarTreeSearch.Enabled = (e.Node.GetNodeCount(False) > 0)
                        ToolBarTreeSearchBarcode.Text = Nothing
                        ToolBarTreeAdd.Enabled = True
                        ' Component options are read before the component list is shown in
                        ' DataGridComponents.
                        ReadComponentsOptions()
                        DisplayComponents(DataGridComponents)

                    Case Else
                        ' A node with no icon key is given the "Folder" icon for both states and
                        ' shows the about view.
                        If Len(e.Node.ImageKey) <= 0 Then
                            e.Node.ImageKey = "Folder"
                            e.Node.SelectedImageKey = "Folder"
                            DisplayAbout(False)
                        Else
                            ' verify data tag
                            If e.Node.Tag IsNot Nothing Then
                                Select Case e.Node.Parent.ImageKey

                                    Case cIcoProductFolder
                                        LabelTitleCurrentComponent.Text = e.Node.Text
                                        DisplayProductContent(e.Node.Tag.ToString)

                                    Case cIcoComponentFolder
                                        LabelTitleCurrentComponent.Text = e.Node.Text
                                        DisplayComponentContent(e.Node.Tag.ToString)

                                    Case Else
                                End Select
                            End If
                        End If
                End Select
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- selecting tree node operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ' --------------------------------------------------------
    ' Force select if selected
    ' --------------------------------------------------------
    Private Sub TreeViewData_BeforeCollapse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeViewData.BeforeCollapse
        ' Root and main nodes never collapse. Any collapse attempt also selects the node, which
        ' runs AfterSelect when the selection changes.
        Try
            If e.Node IsNot Nothing Then
                Select Case e.Node.ImageKey
                    Case "Root", cIcoMain
                        e.Cancel = True
                End Select
                TreeViewData.SelectedNode = e.Node
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- collapsing tree node operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ' --------------------------------------------------------
    ' Force Not expand if selected
    ' --------------------------------------------------------
    Private Sub TreeViewData_BeforeExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeViewData.BeforeExpand
        ' The info, option and statistic nodes never expand.
        Try
            If e.Node IsNot Nothing Then
                Select Case e.Node.ImageKey
                    Case cIcoInfo, cIcoOption, cIcoStat
                        e.Cancel = True
                End Select
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- expanding tree node operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub


    ' --------------------------------------------------------
    ' Update product value at Current row
    ' --------------------------------------------------------
    Private Function UpateProductValue(ByVal theColumn As String, ByVal theValue As String) As Boolean
        ' Writes one column of the selected product's record and returns True only when the update
        ' reports success.
        Dim OK As Boolean = False
        Try
            If TreeViewData.SelectedNode Is Nothing Then Exit Function
            If TreeViewData.SelectedNode.Tag Is Nothing Then Exit Function
            ' Refuses any node that is not a direct child of the product folder, so the Tag is
            ' always read as a ProductID.
            If TreeViewData.SelectedNode.Parent.ImageKey <> cIcoProductFolder Then Exit Function
            ' Needs a column name and an existing database file. Otherwise it returns False with
            ' no write attempted.
            If Len(theColumn) <= 0 Or Not IO.File.Exists(DefaultDatabase) Then Exit Function

            ' Updates theColumn with theValue in the record whose ProductID equals the node's Tag.
            OK = SQLiteData.SQLiteUpdateRecord(DefaultDatabase, DefaultPassword, TableProducts, theColumn, theValue, ProductID, TreeViewData.SelectedNode.Tag.ToString)

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- updating Product value operation failed: " & theColumn & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
        ' False is also returned when an exception was caught and logged above.
        Return OK
    End Function

End Class
