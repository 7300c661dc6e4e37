' Event handlers and helpers for the toolbar of the component Output grid (DataGridComponentOut).
' They edit notes, search, import, export, delete rows and switch display options. Edits and
' imports reach the database through CheckOutputComponentRow and then SetOutputComponentToDB,
' keyed by the Tag of the selected tree node. Deletes go through SQLiteDeleteRecord, and a grid
' row is removed only after its record is removed. Most actions raise the shared StopTimer flag
' and lower it again in Finally. UpdateComponentOutputCounter refreshes the count, quantity, cost
' and average labels, and it passes the cost sum on to UpdateResidualAmount.
Imports System.ComponentModel
Imports LibraryGlobal
Imports LibraryTool
Imports LibrarySQLite
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class MainForm
    Inherits Form

#Region "COMPONENT OUTPUTS"

    ''' <summary>
    ''' Opens a text dialog on the Notes cell of the selected output row. If the user confirms, it
    ''' writes the text back, validates the row and saves it to the database for the current tree
    ''' item.
    ''' </summary>
    Private Sub ToolBarComponentOutNotes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarComponentOutNotes.Click

        ' StopTimer stays raised for the whole action. Finally lowers it again, even after an Exit
        ' Sub inside the Try or after an error.
        StopTimer = True

        Try

            ' When no whole row is selected but a cell is, the cell's owning row is selected so
            ' SelectedRows(0) can be used below.
            If DataGridComponentOut.SelectedRows.Count <= 0 Then
                If DataGridComponentOut.SelectedCells.Count <= 0 Then Exit Sub
                DataGridComponentOut.SelectedCells(0).OwningRow.Selected = True
            End If
            ' The count is checked again because SelectedRows(0) would throw if selecting the row
            ' did not take effect.
            If DataGridComponentOut.SelectedRows.Count <= 0 Then Exit Sub

            Dim theRow As DataGridViewRow = DataGridComponentOut.SelectedRows(0)
            Dim myValue As String = Nothing
            ' A Nothing cell leaves myValue as Nothing, so the dialog opens with no starting text
            ' instead of failing on ToString.
            If Not (theRow.Cells(ColNotesOut.Index).Value Is Nothing) Then _
                    myValue = theRow.Cells(ColNotesOut.Index).Value.ToString
            ' The dialog may update myValue. The value is written back to the Notes cell only when
            ' the dialog returns True, so a cancel leaves the cell unchanged.
            If DialogMgnt.DialogTextResult(myValue,
                                           ToolBarComponentOutLabel.Text & " " & ToolBarComponentOutNotes.ToolTipText) Then
                theRow.Cells(ColNotesOut.Index).Value = myValue
                ' The shared CellOutputChanged field gets the edited row's index before the check
                ' and the save run.
                CellOutputChanged = theRow.Index
                ' A row that fails validation is not saved, but the new note text stays in the
                ' grid cell.
                If Not CheckOutputComponentRow(theRow, True) Then Exit Sub
                If Not SetOutputComponentToDB(theRow,
                                              TreeViewData.SelectedNode.Tag.ToString) Then _
                    ErrorListMgnt.AddError("Setting Output Component and Notes operation failed.")
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- editing Output Components Notes operation failed.|" & ex.Message)
        Finally
            StopTimer = False
        End Try

    End Sub

    ''' <summary>
    ''' Runs the grid search dialog over the Output grid, then selects the row that the user picked
    ''' and scrolls it into view. The match uses the Id column, not the row position.
    ''' </summary>
    Private Sub ToolBarComponentOutSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarComponentOutSearch.Click

        StopTimer = True
        Dim theDialog As GridViewSearchDialog = Nothing

        Try
            theDialog = New GridViewSearchDialog(LogActivity, False)

            If theDialog IsNot Nothing Then

                Dim theIdCol As String = ColOutId.Name

                ' The dialog is given the grid itself and the name of the Id column, so its result
                ' table carries that Id for the lookup below.
                theDialog.theGrid(False) = DataGridComponentOut
                theDialog.theIdCol = theIdCol

                If theDialog.ShowDialog = DialogResult.OK Then
                    BusyMgnt.Busy()

                    ' Nothing happens unless a result row was picked (selectIndex is 0 or more)
                    ' and the result table has the Id column. This keeps the Cells(theIdCol) read
                    ' below from failing.
                    If theDialog.selectIndex >= 0 AndAlso
                        theDialog.DataGVresult.Columns.Contains(theIdCol) Then

                        Dim theId As String = theDialog.DataGVresult.Rows(theDialog.selectIndex).Cells(theIdCol).Value.ToString
                        LogIt("Selected row from Output search result: [" & theId & "] " & theDialog.selectIndex)

                        GridViewMgnt.UnselectedRowsToFalse(DataGridComponentOut)

                        ' The picked Id is searched in ColOutId of the real grid, because result
                        ' rows need not be in the same order as grid rows. A negative index means
                        ' no match, and then no row gets selected.
                        Dim theRowIndex As Integer = GridViewMgnt.SearchRowFromColumn(theId,
                                                                                      ColOutId.Index,
                                                                                      DataGridComponentOut)
                        If theRowIndex >= 0 Then
                            DataGridComponentOut.Rows(theRowIndex).Selected = True
                            DataGridComponentOut.Rows(theRowIndex).Visible = True
                            ' The grid scrolls only when the row is off screen, so a visible match
                            ' does not move the view.
                            If Not DataGridComponentOut.Rows(theRowIndex).Displayed Then _
                                DataGridComponentOut.FirstDisplayedScrollingRowIndex() = theRowIndex
                        End If

                    End If

                End If

            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- searching Output in Components table operation failed." &
                                   "|" & ex.Message)
        Finally
            ' The dialog is disposed in Finally, so it is released on every path, including an
            ' error.
            If theDialog IsNot Nothing Then theDialog.Dispose()
            theDialog = Nothing
            StopTimer = False
            BusyMgnt.NotBusy()
        End Try

    End Sub

    ''' <summary>
    ''' Imports CSV rows into the Output grid. Each row is added, validated and saved one by one,
    ''' and every row that fails a step is taken out again.
    ''' </summary>
    Private Sub ToolBarComponentOutImport_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarComponentOutImport.Click

        StopTimer = True
        Dim theImportDialog As ImportMgnt.ImportCSVMgnt = Nothing

        Try

            theImportDialog = New ImportMgnt.ImportCSVMgnt(LogActivity)

            If theImportDialog Is Nothing Then
                ErrorListMgnt.AddError("StockPosition- allocating import CSV dialog of Component Output operation failed." & "|" & ToolBarComponentOutLabel.Text)
                Exit Sub
            End If

            ' The grid's column list is handed to the import dialog so CSV fields can be mapped
            ' onto these columns.
            Dim theColumnSource As Dictionary(Of Integer, String) = GridViewMgnt.SetListFromColumns(DataGridComponentOut)

            If theImportDialog.Display(theColumnSource,
                                       Nothing, Nothing,
                                       ToolBarComponentOutLabel.Text,
                                       False, True, True) Then
                ' A missing or empty result table ends the import with the grid unchanged.
                If theImportDialog.theDataResult Is Nothing Then Exit Sub
                If theImportDialog.theDataResult.Rows.Count <= 0 Then Exit Sub
                Dim theRowIndex As Integer = 0
                For Each theRowImported As DataRow In theImportDialog.theDataResult.Rows
                    theRowIndex = GridViewMgnt.AddRow(DataGridComponentOut, theRowImported)
                    If theRowIndex >= 0 Then
                        ' The Id cell is cleared on each added row, so no Id value taken from the
                        ' CSV stays in the row before the check and the save.
                        DataGridComponentOut.Rows(theRowIndex).Cells(ColOutId.Index).Value = ""
                        If CheckOutputComponentRow(DataGridComponentOut.Rows(theRowIndex), True) Then
                            If Not SetOutputComponentToDB(DataGridComponentOut.Rows(theRowIndex),
                                                          TreeViewData.SelectedNode.Tag.ToString) Then
                                ' A row that passed the check but failed to save is removed, so
                                ' the grid keeps only rows that were stored.
                                DataGridComponentOut.Rows.Remove(DataGridComponentOut.Rows(theRowIndex))
                                LogIt("Remove imported record of Output Table: adding database operation failed.")
                            End If
                        Else
                            ' A row that fails the content check is removed without any save being
                            ' tried.
                            DataGridComponentOut.Rows.Remove(DataGridComponentOut.Rows(theRowIndex))
                            LogIt("Remove imported record of Output Table: content check does not valid it.")
                        End If
                    End If
                Next

            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- importing Output Components record from CSV operation failed." & "|" & ex.Message)
        Finally
            If theImportDialog IsNot Nothing Then
                theImportDialog = Nothing
            End If
            BusyMgnt.NotBusy()
            StopTimer = False
        End Try

    End Sub

    ''' <summary>
    ''' Exports the grid to CSV when the split button itself is clicked, in the same way as the CSV
    ''' menu item below. The yes/no answer to language message 11 is passed on as the last argument
    ''' of ExportGridToCSV.
    ''' </summary>
    Private Sub ToolBarComponentOutExport_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarComponentOutExport.ButtonClick

        StopTimer = True
        Try
            ' An empty grid exits at once. No dialog is shown and no file is written.
            If DataGridComponentOut.RowCount <= 0 Then Exit Sub

            GridViewMgnt.ExportGridToCSV(DataGridComponentOut,
                                         ToolBarComponentOutLabel.Text & "Export",
                                         DialogMgnt.DialogTrueFalse(LanguageMgnt.currentLanguage.GetMessage(11)))
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting Output Component record operation failed." & "|" & ex.Message)
        Finally
            StopTimer = False
        End Try

    End Sub

    Private Sub ToolBarComponentOutExportCSV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarComponentOutExportCSV.Click

        StopTimer = True
        Try
            If DataGridComponentOut.RowCount <= 0 Then Exit Sub

            GridViewMgnt.ExportGridToCSV(DataGridComponentOut,
                                         ToolBarComponentOutLabel.Text & "Export",
                                         DialogMgnt.DialogTrueFalse(LanguageMgnt.currentLanguage.GetMessage(11)))

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting Output Component table to CSV operation failed." & "|" & ex.Message)
        Finally
            StopTimer = False
        End Try

    End Sub

    ''' <summary>
    ''' Exports the grid to JSON. TableComponentsOut is passed along with the grid and the base file
    ''' name, which is the toolbar label text followed by "Export".
    ''' </summary>
    Private Sub ToolBarComponentOutExportJSON_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarComponentOutExportJSON.Click

        StopTimer = True
        Try
            If DataGridComponentOut.RowCount <= 0 Then Exit Sub

            GridViewMgnt.ExportGridToJSON(DataGridComponentOut,
                                          TableComponentsOut,
                                          ToolBarComponentOutLabel.Text & "Export")
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting Output Component table to JSON operation failed." & "|" & ex.Message)
        Finally
            StopTimer = False
        End Try

    End Sub

    ''' <summary>
    ''' Exports the grid to an Excel file. Apart from the empty-grid exit, it takes no user input.
    ''' </summary>
    Private Sub ToolBarComponentOutExportExcel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarComponentOutExportExcel.Click

        StopTimer = True
        Try
            If DataGridComponentOut.RowCount <= 0 Then Exit Sub

            GridViewMgnt.ExportGridToExcel(DataGridComponentOut,
                                           ToolBarComponentOutLabel.Text & "Export", True)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting Output Component table to MS Excel operation failed." & "|" & ex.Message)
        Finally
            StopTimer = False
        End Try

    End Sub

    ''' <summary>
    ''' Exports the grid to XML, passing TableComponentsOut just as the JSON export does.
    ''' </summary>
    Private Sub ToolBarComponentOutExportXML_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarComponentOutExportXML.Click

        StopTimer = True
        Try
            If DataGridComponentOut.RowCount <= 0 Then Exit Sub

            GridViewMgnt.ExportGridToXML(DataGridComponentOut,
                                         TableComponentsOut,
                                         ToolBarComponentOutLabel.Text & "Export")
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting Output Component table to XML operation failed." & "|" & ex.Message)
        Finally
            StopTimer = False
        End Try

    End Sub

    ''' <summary>
    ''' Applies the Frozen option to the first two columns by index (0 and 1). Both get the same
    ''' state, so they scroll together or stay fixed together.
    ''' </summary>
    Private Sub SetOutputDisplayFrozen()

        Try
            DataGridComponentOut.Columns(1).Frozen = ToolBarComponentOutOptionFrozen.Checked
            DataGridComponentOut.Columns(0).Frozen = ToolBarComponentOutOptionFrozen.Checked
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- frozing Output Component Columns operation failed." & "|" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Shows or hides the created and changed date columns together, following the Dates option.
    ''' </summary>
    Private Sub SetOutputDisplayDate()

        Try
            ColCreatedOut.Visible = ToolBarComponentOutOptionDates.Checked
            ColChangedOut.Visible = ToolBarComponentOutOptionDates.Checked
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Output Component Dates operation failed." & "|" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the Amount option. It shows or hides the cost and average columns and the output
    ''' panel, and it turns the cost and average chart choices on or off.
    ''' </summary>
    Private Sub SetOutputDisplayAmount()

        Try
            ColCostOut.Visible = ToolBarComponentOutOptionAmount.Checked
            ColAverageOut.Visible = ToolBarComponentOutOptionAmount.Checked

            PanelComponentOut.Visible = ToolBarComponentOutOptionAmount.Checked
            ToolBarComponentChartChoiceOutCost.Enabled = ToolBarComponentOutOptionAmount.Checked
            ToolBarComponentChartChoiceOutAverage.Enabled = ToolBarComponentOutOptionAmount.Checked

            ' Whenever the cost or average chart choice is checked, the quantity chart handler is
            ' called with Nothing arguments. This puts the chart back on quantity.
            If ToolBarComponentChartChoiceOutCost.Checked Or
                ToolBarComponentChartChoiceOutAverage.Checked Then ToolBarComponentChartChoiceOutQuantity_Click(Nothing, Nothing)

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Output Component Amount operation failed." & "|" & ex.Message)
        End Try

    End Sub

    Private Sub SetOutputDisplayNotes()

        Try
            ColNotesOut.Visible = ToolBarComponentOutOptionNotes.Checked
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Output Component Notes operation failed." & "|" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the four display options of the Output grid to the component record that belongs to
    ''' the selected tree node.
    ''' </summary>
    Private Sub SaveOutputOptions()

        Try
            If TreeViewData.SelectedNode Is Nothing Then Exit Sub
            If TreeViewData.SelectedNode.Tag Is Nothing Then Exit Sub
            ' Only saves when the selected node sits under a node with the component folder icon.
            ' Other tree items end here with nothing written.
            If TreeViewData.SelectedNode.Parent.ImageKey <> cIcoComponentFolder Then Exit Sub

            LogIt("Ask to save Component output Options of the current tree item: " &
                  TreeViewData.SelectedNode.Text)
            Dim theNewValues As New Dictionary(Of String, String)
            If theNewValues IsNot Nothing Then
                ' The options go into one string in the fixed order dates, amount, notes, frozen,
                ' joined by "]|[". For example, dates on, amount off, notes on and frozen off give
                ' "True]|[False]|[True]|[False".
                theNewValues.Add(ColOutputOptions,
                         ToolBarComponentOutOptionDates.Checked.ToString & "]|[" &
                         ToolBarComponentOutOptionAmount.Checked.ToString & "]|[" &
                         ToolBarComponentOutOptionNotes.Checked.ToString & "]|[" &
                         ToolBarComponentOutOptionFrozen.Checked.ToString)
                If Not UpateComponentValues(theNewValues, TreeViewData.SelectedNode.Tag.ToString) Then
                    ErrorListMgnt.AddError("Error on saving Ouput options in database.", True)
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- saving Output Component options operation failed." &
                                   "|" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Flips the Frozen check, applies it to the columns and saves it. Checked must change first,
    ''' because both calls after it read the new state.
    ''' </summary>
    Private Sub ToolBarComponentOutOptionFrozen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarComponentOutOptionFrozen.Click

        Try
            BusyMgnt.Busy()

            ToolBarComponentOutOptionFrozen.Checked = Not ToolBarComponentOutOptionFrozen.Checked
            SetOutputDisplayFrozen()
            SaveOutputOptions()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Output Component columns frozen operation failed." & "|" & ex.Message)
        Finally
            BusyMgnt.NotBusy()
        End Try

    End Sub

    ''' <summary>
    ''' Flips the Dates option, then shows or hides the date columns and saves the options with the
    ''' new state.
    ''' </summary>
    Private Sub ToolBarComponentoutOptionDates_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarComponentOutOptionDates.Click

        Try
            ToolBarComponentOutOptionDates.Checked = Not ToolBarComponentOutOptionDates.Checked
            SetOutputDisplayDate()
            SaveOutputOptions()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Output Component Dates operation failed." & "|" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Flips the Amount option, then applies it to the columns, the panel and the chart choices
    ''' before saving.
    ''' </summary>
    Private Sub ToolBarComponentoutOptionAmount_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarComponentOutOptionAmount.Click

        Try
            ToolBarComponentOutOptionAmount.Checked = Not ToolBarComponentOutOptionAmount.Checked
            SetOutputDisplayAmount()
            SaveOutputOptions()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Output Component Amount operation failed." & "|" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Flips the Notes option, then shows or hides the Notes column and saves the options.
    ''' </summary>
    Private Sub ToolBarComponentoutOptionNotes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarComponentOutOptionNotes.Click

        Try
            ToolBarComponentOutOptionNotes.Checked = Not ToolBarComponentOutOptionNotes.Checked
            SetOutputDisplayNotes()
            SaveOutputOptions()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Output Component Notes operation failed." & "|" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' After a confirmation, deletes every Output row from the database and the grid. The message
    ''' shows the current record count.
    ''' </summary>
    Private Sub ToolBarComponentOutOptionDeleteAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarComponentOutOptionDeleteAll.Click

        Try

            If DataGridComponentOut.RowCount <= 0 Then Exit Sub

            If DialogMgnt.DialogTrueFalse(LanguageMgnt.GetMessage(12) & vbCrLf & vbCrLf & ToolBarComponentOutRecords.ToolTipText & " : " & ToolBarComponentOutRecords.Text) Then

                BusyMgnt.Busy(ToolBarComponentOutOptionDeleteAll.Text)
                ' The new-row placeholder is turned off first. Its Id cell has no value, so
                ' calling ToString on it inside the loop would fail.
                DataGridComponentOut.AllowUserToAddRows = False

                ' The loop runs from the last row to the first, so removing a row does not shift
                ' the index of any row still to be visited.
                For index As Integer = DataGridComponentOut.RowCount - 1 To 0 Step -1
                    If SQLiteDeleteRecord(DefaultDatabase,
                                          DefaultPassword,
                                          TableComponentsOut,
                                          ColID,
                                          DataGridComponentOut.Rows(index).Cells(ColOutId.Index).Value.ToString) Then
                        LogIt("Deleting Output record from current database: " &
                                 ListMgnt.ListToString(GridViewMgnt.GetRowToTable(DataGridComponentOut.Rows(index)), ";"))
                    Else
                        LogIt("Deleting Output record in database operation failed: " &
                                 ListMgnt.ListToString(GridViewMgnt.GetRowToTable(DataGridComponentOut.Rows(index)), ";"))
                        ' The row stays shown while its record stays stored.
                        Continue For
                    End If
                    ' A grid row is removed only after its database delete succeeded.
                    DataGridComponentOut.Rows.Remove(DataGridComponentOut.Rows(index))
                Next

            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- deleting all Output Component operation failed." & "|" & ex.Message)
        Finally
            ' Finally turns the placeholder row back on before the counter is refreshed. The
            ' counter subtracts one from RowCount for that row.
            DataGridComponentOut.AllowUserToAddRows = True
            UpdateComponentOutputCounter()
            BusyMgnt.NotBusy()
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the selected Output row after a confirmation that shows its quantity, output,
    ''' reason, consumer and cost.
    ''' </summary>
    Private Sub ToolBarComponentOutDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarComponentOutDelete.Click

        Dim theRowId As String = Nothing

        Try

            If DataGridComponentOut.SelectedRows.Count <= 0 Then
                If DataGridComponentOut.SelectedCells.Count <= 0 Then Exit Sub
                DataGridComponentOut.SelectedCells(0).OwningRow.Selected = True
            End If
            If DataGridComponentOut.SelectedRows.Count <= 0 Then Exit Sub
            ' A row with no Id, such as the new-row placeholder, has no record to delete, so the
            ' method exits.
            If DataGridComponentOut.SelectedRows(0).Cells(ColOutId.Index).Value Is Nothing Then Exit Sub
            theRowId = DataGridComponentOut.SelectedRows(0).Cells(ColOutId.Index).Value.ToString
            If DialogMgnt.DialogTrueFalse(LanguageMgnt.currentLanguage.GetMessage(18) & vbCrLf & vbCrLf _
                                  & DataGridComponentOut.SelectedRows(0).Cells(ColQuantityOut.Index).Value.ToString & " | " _
                                  & DataGridComponentOut.SelectedRows(0).Cells(ColOutputOut.Index).Value.ToString & " | " _
                                  & DataGridComponentOut.SelectedRows(0).Cells(ColReasonOut.Index).Value.ToString & " | " _
                                  & DataGridComponentOut.SelectedRows(0).Cells(ColConsumerOut.Index).Value.ToString & " | " _
                                  & DataGridComponentOut.SelectedRows(0).Cells(ColCostOut.Index).Value.ToString) Then
                'Delete record in database
                If Not SQLiteDeleteRecord(DefaultDatabase, DefaultPassword, TableComponentsOut, ColID, theRowId) Then
                    ' When the database delete fails, the grid row stays in place so the grid
                    ' still matches what is stored.
                    ErrorListMgnt.AddError("StockPosition- deleting Output row from Component database operation failed." & "|" & theRowId)
                Else
                    'Delete record in GridView
                    DataGridComponentOut.Rows.Remove(DataGridComponentOut.SelectedRows(0))
                End If
            End If

            ' The counter is refreshed even when the user cancels the confirmation.
            UpdateComponentOutputCounter()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- deleting Output Components row operation failed: " & theRowId & "|" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Setting this quantity text, as UpdateComponentOutputCounter does, fires this handler, so
    ''' every counter refresh also calls SetComponentsQuantity.
    ''' </summary>
    Private Sub ToolBarComponentOutQuantity_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarComponentOutQuantity.TextChanged

        Try
            SetComponentsQuantity()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Components quantity from Output operation failed." & "|" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the residual (output cost minus input cost) and the margin as a percentage of the
    ''' input cost. An argument below zero, the default -1, means that sum is read from its grid's
    ''' cost column.
    ''' </summary>
    Private Sub UpdateResidualAmount(Optional ByVal theInSum As Decimal = -1, Optional ByVal theOutSum As Decimal = -1)

        Try
            ' Because any negative argument is treated as missing, a sum that is really negative
            ' is worked out again from the grid.
            Dim mInSum As Decimal = If(theInSum < 0, GridViewMgnt.SumDecOfDGVcolumun(DataGridComponentIn, ColCostIn.Index), theInSum)

            Dim mOutSum As Decimal = If(theOutSum < 0, GridViewMgnt.SumDecOfDGVcolumun(DataGridComponentOut, ColCostOut.Index), theOutSum)
            ' For example, input 200 and output 250 give a residual of 50, shown in blue. Input
            ' 250 and output 200 give -50, shown in red.
            Dim mResidual As Decimal = mOutSum - mInSum

            LabelComponentResidualOut.Text = FormatCurrency(mResidual)
            LabelComponentResidualOut.ForeColor = If(mResidual < 0, Color.Red, Color.Blue)

            ' The margin is residual divided by input, times 100, so 50 on 200 gives 25.00%. When
            ' the input sum is 0 or less, the margin is 0, which avoids a division by zero.
            Dim mMargin As Decimal = If(mInSum > 0, mResidual / mInSum, 0) * 100
            LabelComponentMarginOut.Text = StringMgnt.DecimalToString(mMargin, 2, True) & "%"
            LabelComponentMarginOut.ForeColor = If(mMargin < 0, Color.Red, Color.Blue)

            LogIt("Update residual amount: " & theInSum & " [" & mMargin & "] " & theOutSum)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- updating Residual Component amount operation failed." & "|" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Refreshes the Output summary: record count, quantity sum, average cost per unit and cost
    ''' sum. It then updates the residual using this cost sum.
    ''' </summary>
    Private Sub UpdateComponentOutputCounter()

        Try
            LogIt("Update Outputs Counter of Components...")
            ' One is taken off RowCount because the grid counts its new-row placeholder while
            ' AllowUserToAddRows is on. Three data rows therefore show as " #3".
            ToolBarComponentOutRecords.Text = " #" & (DataGridComponentOut.RowCount - 1).ToString
            Dim myQuantity As Decimal = GridViewMgnt.SumDecOfDGVcolumun(DataGridComponentOut, ColQuantityOut.Index)
            ToolBarComponentOutQuantity.Text = StringMgnt.DecimalToString(myQuantity, 2, True)
            Dim myCost As Decimal = GridViewMgnt.SumDecOfDGVcolumun(DataGridComponentOut, ColCostOut.Index)
            ' Average is cost divided by quantity, shown as 0 when the quantity is 0 or less. For
            ' example, a cost of 10 over a quantity of 4 shows 2.50.
            LabelComponentAverageOut.Text = FormatCurrency(If(myQuantity > 0, myCost / myQuantity, 0))
            LabelComponentSumOut.Text = FormatCurrency(myCost)
            LabelComponentSumOut.ForeColor = If(myCost < 0, Color.Red, Color.Black)

            ' Only the output sum is passed in. The input sum keeps its default, so
            ' UpdateResidualAmount reads it from the Input grid.
            UpdateResidualAmount(, myCost)

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- updating Output Component counter operation failed." & "|" & ex.Message)
        End Try

    End Sub

#End Region

End Class
