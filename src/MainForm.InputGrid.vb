' Manages the grid of input entries for the component selected in the tree. It checks and
' normalizes each edited row, writes it to the inputs table in SQLite, deletes one entry or all of
' them, and keeps the count, quantity, cost and average labels up to date. Editing passes through
' grid events in a fixed order. CellValidating records a changed row in CellInputChanged,
' RowValidating runs CheckInputComponentRow to fill defaults and derive cost or average, and
' RowValidated passes the row and the tree node's Tag to SetInputComponentToDB. Every save and
' removal ends in UpdateComponentInputCounter, whose quantity text then triggers
' SetComponentsQuantity.
Imports System.ComponentModel
Imports LibraryGlobal
Imports LibrarySQLite

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private Sub ToolBarComponentInOptionAmount_Click(sender As Object, e As EventArgs) Handles ToolBarComponentInOptionAmount.Click
        Try

            ' The check state is flipped first, so SetInputDisplayAmount and SaveInputOptions both
            ' see the new choice.
            ToolBarComponentInOptionAmount.Checked = Not ToolBarComponentInOptionAmount.Checked

            SetInputDisplayAmount()

            Call SaveInputOptions()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Input Component Amount operation failed." & "|" & ex.Message)
        End Try
    End Sub
    Private Sub ToolBarComponentInOptionNotes_Click(sender As Object, e As EventArgs) Handles ToolBarComponentInOptionNotes.Click
        Try

            ' Same toggle-then-apply-then-save order as the amount option, here for the notes
            ' display.
            ToolBarComponentInOptionNotes.Checked = Not ToolBarComponentInOptionNotes.Checked

            SetInputDisplayNotes()

            Call SaveInputOptions()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Input Component Notes operation failed." & "|" & ex.Message)
        End Try
    End Sub
    Private Sub ToolBarComponentInOptionReminder_Click(sender As Object, e As EventArgs) Handles ToolBarComponentInOptionReminder.Click
        Try

            ' Same toggle-then-apply-then-save order, here for the reminder display.
            ToolBarComponentInOptionReminder.Checked = Not ToolBarComponentInOptionReminder.Checked

            SetInputDisplayReminder()

            Call SaveInputOptions()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Input Component Reminder operation failed." & "|" & ex.Message)
        End Try
    End Sub
    Private Sub ToolBarComponentInOptionDeleteAll_Click(sender As Object, e As EventArgs) Handles ToolBarComponentInOptionDeleteAll.Click
        Try

            If DataGridComponentIn.RowCount <= 0 Then Exit Sub

            ' Delete-all is refused while output entries exist for the component; the row for a new
            ' entry is not one.
            If DataGridComponentOut.Rows.Cast(Of DataGridViewRow)().Any(Function(r) Not r.IsNewRow) Then
                ' The message names the toolbar item with its '&' access-key marker removed.
                DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(TheFormName, 42), ToolBarComponentInOptionDeleteAll.Text.Replace("&", ""))
                Exit Sub
            End If

            ' The confirmation shows the record count text currently on the toolbar, so the user
            ' sees how many entries are affected.
            If Not DialogMgnt.DialogTrueFalse(LanguageMgnt.GetMessage(12) & vbNewLine & vbNewLine & ToolBarComponentInRecords.ToolTipText & " : " & ToolBarComponentInRecords.Text) Then
                Exit Sub
            End If

            ' The busy state is lifted in Finally, so it ends whether the loop completes or
            ' throws.
            BusyMgnt.Busy(ToolBarComponentInOptionDeleteAll.Text)

            ' Turning off the new-row placeholder makes RowCount count only real rows, so the loop
            ' never reads the placeholder's empty id cell. While it is off, SetInputComponentToDB
            ' also refuses to write any row.
            DataGridComponentIn.AllowUserToAddRows = False

            For I = DataGridComponentIn.RowCount - 1 To 0 Step -1
                If SQLiteData.SQLiteDeleteRecord(DefaultDatabase, DefaultPassword, TableComponentsIn, ColID, DataGridComponentIn.Rows(I).Cells(ColInId.Index).Value.ToString) Then
                    Call LogIt("Deleting Input record from current database: " & ListMgnt.ListToString(GridViewMgnt.GetRowToTable(DataGridComponentIn.Rows(I))), False)
                Else
                    Call LogIt("Deleting Input record in database operation failed: " & ListMgnt.ListToString(GridViewMgnt.GetRowToTable(DataGridComponentIn.Rows(I))), False)
                    ' The row stays shown while its record stays stored.
                    Continue For
                End If
                ' Each removal raises RowsRemoved, which refreshes the counters as rows disappear.
                DataGridComponentIn.Rows.Remove(DataGridComponentIn.Rows(I))
            Next

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- deleting all Input Component operation failed." & "|" & ex.Message)
        Finally
            ' The placeholder is restored on every path before the counter runs, so the counter's
            ' RowCount - 1 again excludes exactly that placeholder.
            DataGridComponentIn.AllowUserToAddRows = True
            UpdateComponentInputCounter()
            BusyMgnt.NotBusy()
        End Try
    End Sub
    Private Sub ToolBarComponentInDelete_Click(sender As Object, e As EventArgs) Handles ToolBarComponentInDelete.Click
        Dim theId As String = Nothing
        Try

            ' When only cells are selected, the row owning the first selected cell becomes
            ' selected, so the rest of the method can work on SelectedRows(0).
            If DataGridComponentIn.SelectedRows.Count <= 0 Then
                If DataGridComponentIn.SelectedCells.Count <= 0 Then Exit Sub
                DataGridComponentIn.SelectedCells(0).OwningRow.Selected = True
            End If
            If DataGridComponentIn.SelectedRows.Count <= 0 Then Exit Sub
            ' A row with no id value has no stored record, so there is nothing to delete.
            If DataGridComponentIn.SelectedRows(0).Cells(ColInId.Index).Value Is Nothing Then Exit Sub

            theId = DataGridComponentIn.SelectedRows(0).Cells(ColInId.Index).Value.ToString

            ' The confirmation lists the row's quantity, entry date, reason, supplier and cost,
            ' separated by bars.
            If DialogMgnt.DialogTrueFalse(LanguageMgnt.currentLanguage.GetMessage(18) & vbNewLine & vbNewLine _
                                              & DataGridComponentIn.SelectedRows(0).Cells(ColQuantityIn.Index).Value.ToString & " | " _
                                              & DataGridComponentIn.SelectedRows(0).Cells(ColEntryIn.Index).Value.ToString & " | " _
                                              & DataGridComponentIn.SelectedRows(0).Cells(ColReasonIn.Index).Value.ToString & " | " _
                                              & DataGridComponentIn.SelectedRows(0).Cells(ColSupplierIn.Index).Value.ToString & " | " _
                                              & DataGridComponentIn.SelectedRows(0).Cells(ColCostIn.Index).Value.ToString) Then

                ' The grid row is removed only after its record is deleted, so a failed delete
                ' leaves both the row and the record in place.
                If Not SQLiteData.SQLiteDeleteRecord(DefaultDatabase, DefaultPassword, TableComponentsIn, ColID, theId) Then
                    ErrorListMgnt.AddError("StockPosition- deleting Input row from Component database operation failed." & "|" & theId)
                Else
                    DataGridComponentIn.Rows.Remove(DataGridComponentIn.SelectedRows(0))
                End If
            End If

            UpdateComponentInputCounter()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- deleting Input Components row operation failed: " & theId & "|" & ex.Message)
        End Try
    End Sub
    Private Sub ToolBarComponentInQuantity_TextChanged(sender As Object, e As EventArgs) Handles ToolBarComponentInQuantity.TextChanged
        Try

            ' UpdateComponentInputCounter writes the summed input quantity into this box, so every
            ' recount also reaches SetComponentsQuantity.
            Call SetComponentsQuantity()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Components quantity from Input operation failed." & "|" & ex.Message)
        End Try
    End Sub
    Private Sub UpdateComponentInputCounter()
        Try

            Call LogIt("Update Inputs Counter of Components...", False)

            ' RowCount includes the new-row placeholder, hence the minus one. Three stored rows
            ' plus the placeholder give 4 - 1, shown as " #3".
            ToolBarComponentInRecords.Text = " #" & DataGridComponentIn.RowCount() - 1

            Dim theSumQty As Decimal = GridViewMgnt.SumDecOfDGVcolumun(DataGridComponentIn, ColQuantityIn.Index)
            ToolBarComponentInQuantity.Text = StringMgnt.DecimalToString(theSumQty, 2)

            Dim theSumAmount As Decimal = GridViewMgnt.SumDecOfDGVcolumun(DataGridComponentIn, ColCostIn.Index)

            ' The average is total cost divided by total quantity. For example, costs 30 and 20
            ' over quantities 2 and 3 give 50 / 5 = 10. With no positive quantity it shows "0"
            ' instead of dividing.
            LabelComponentAverageIn.Text = If(theSumQty > 0, FormatCurrency(theSumAmount / theSumQty), "0")
            LabelComponentSumIn.Text = FormatCurrency(theSumAmount)
            ' A negative total cost is shown in red.
            LabelComponentSumIn.ForeColor = If(theSumAmount < 0, Drawing.Color.Red, Drawing.Color.Black)

            ' The residual figure is refreshed from the input total on every recount.
            Call UpdateResidualAmount(theSumAmount, -1D)

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- updating Input Component counter operation failed." & "|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Writes one row to the inputs table under the given component id. It returns True on success,
    ''' and also when the row needed no write. It relies on CheckInputComponentRow having filled
    ''' every cell first, since each cell Value is read with ToString and an empty cell would fall
    ''' into the Catch.
    ''' </summary>
    Private Function SetInputComponentToDB(ByVal theRow As DataGridViewRow, ByVal idMainComponent As String) As Boolean
        SetInputComponentToDB = False
        Try

            If theRow Is Nothing Then Exit Function
            ' While the placeholder is off, as during delete-all, no row is written.
            If Not DataGridComponentIn.AllowUserToAddRows Then Exit Function
            If Len(idMainComponent) <= 0 Then Exit Function

            Call LogIt("Setting an Input row of Components to DB... ", False)

            ' Fill in a components entry
            Dim fieldsNamesValuesDictionary As New Generic.Dictionary(Of String, String)

            ' The id key is added first with an empty value and filled in once the insert or
            ' update path is known.
            Dim theId = ""

            fieldsNamesValuesDictionary.Add(ColID, theId)

            fieldsNamesValuesDictionary.Add(ColQuantity, theRow.Cells(ColQuantityIn.Index).Value.ToString)
            fieldsNamesValuesDictionary.Add(ColDateIn, theRow.Cells(ColEntryIn.Index).Value.ToString)
            fieldsNamesValuesDictionary.Add(ColReason, theRow.Cells(ColReasonIn.Index).Value.ToString)
            fieldsNamesValuesDictionary.Add(ColSupplier, theRow.Cells(ColSupplierIn.Index).Value.ToString)
            fieldsNamesValuesDictionary.Add(ColCost, theRow.Cells(ColCostIn.Index).Value.ToString)
            fieldsNamesValuesDictionary.Add(ColAverage, theRow.Cells(ColAverageIn.Index).Value.ToString)
            fieldsNamesValuesDictionary.Add(ColReminder, theRow.Cells(ColReminderIn.Index).Value.ToString)
            fieldsNamesValuesDictionary.Add(ColNotes, theRow.Cells(ColNotesIn.Index).Value.ToString)
            fieldsNamesValuesDictionary.Add(ColCreated, theRow.Cells(ColCreatedIn.Index).Value.ToString)
            fieldsNamesValuesDictionary.Add(ColChanged, theRow.Cells(ColChangedIn.Index).Value.ToString)
            fieldsNamesValuesDictionary.Add(ComponentID, idMainComponent)

            If theRow.Cells(ColInId.Index).Value IsNot Nothing Then theId = theRow.Cells(ColInId.Index).Value.ToString

            ' A row with no id has never been stored. A new unique id is built for the table, the
            ' record is inserted, and the id is written back to the row so its next validation
            ' takes the update path.
            If Len(theId.Trim) <= 0 Then

                theId = SQLiteData.BuildSQLiteUniqId(DefaultDatabase, DefaultPassword, TableComponentsIn, ComponentID)
                fieldsNamesValuesDictionary(ColID) = theId

                If Not SQLiteData.SetSQListValues(DefaultDatabase, DefaultPassword, TableComponentsIn, fieldsNamesValuesDictionary, False) Then
                    ErrorListMgnt.AddError("Recording new component Input operation failed: " & idMainComponent & "|" & DefaultDatabase, True)
                    Exit Function
                End If

                theRow.Cells(ColInId.Index).Value = theId

            ElseIf CellInputChanged = theRow.Index Then

                ' A stored row is updated only when CellValidating marked this same row index as
                ' changed.
                fieldsNamesValuesDictionary(ColID) = theId

                If Not SQLiteData.SQLiteUpdateRecord(DefaultDatabase, DefaultPassword, TableComponentsIn, fieldsNamesValuesDictionary, ColID, theId) Then
                    ErrorListMgnt.AddError("Updating component Input operation failed: " & theId & "|" & DefaultDatabase, True)
                    Exit Function
                End If
            Else
                ' An unchanged stored row counts as success, so leaving a row without edits makes
                ' RowValidated log no error.
                SetInputComponentToDB = True
                Call LogIt("Unable to change current record without real change: " & theRow.Index, False)
                Exit Function
            End If

            SetInputComponentToDB = True

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- adding Input Component row content operation failed: " & idMainComponent & "|" & ex.Message)
        Finally
            ' Finally runs on every exit, including the guard exits, so the change marker is
            ' cleared and the counters are refreshed after any save attempt.
            CellInputChanged = -1
            UpdateComponentInputCounter()
        End Try
    End Function
    ''' <summary>
    ''' Checks and normalizes one row in place before it is saved. False leaves an error text on the
    ''' row and makes RowValidating cancel, which keeps the user on that row.
    ''' </summary>
    Private Function CheckInputComponentRow(ByRef theRow As DataGridViewRow) As Boolean
        CheckInputComponentRow = False
        Try

            If theRow Is Nothing Then Exit Function

            Call LogIt("Checking an Input row of Components...", False)

            ' Any error from an earlier check is cleared, so only a current failure shows.
            theRow.ErrorText = ""

            LabelStatusInfo.Text = Nothing

            ' Quantity defaults to 1 when empty and is parsed to Decimal. Zero or a negative
            ' value, such as "0" or "-2", stops the check with the form's error text on the row.
            Dim theQuantity = 1D
            If theRow.Cells(ColQuantityIn.Index).Value Is Nothing Then theRow.Cells(ColQuantityIn.Index).Value = theQuantity
            theRow.Cells(ColQuantityIn.Index).Value = StringMgnt.StringToDecimal(theRow.Cells(ColQuantityIn.Index).Value.ToString)
            theQuantity = theRow.Cells(ColQuantityIn.Index).Value
            If theQuantity <= 0 Then
                theRow.ErrorText = LanguageMgnt.GetFormMessage(TheFormName, 14)
                ErrorListMgnt.AddError(theRow.ErrorText & "|Error " & ColQuantityIn.HeaderText)
                Exit Function
            End If

            ' The entry date defaults to today when it is empty or not a date, and is stored as
            ' yyyy-MM-dd so every row uses one date text format.
            If theRow.Cells(ColEntryIn.Index).Value Is Nothing Then theRow.Cells(ColEntryIn.Index).Value = Now.ToShortDateString
            If Not IsDate(theRow.Cells(ColEntryIn.Index).Value.ToString) Then theRow.Cells(ColEntryIn.Index).Value = Now.ToShortDateString
            theRow.Cells(ColEntryIn.Index).Value = Format(CDate(theRow.Cells(ColEntryIn.Index).Value), "yyyy-MM-dd")

            ' The reminder is optional. Empty stays empty, a date is normalized to yyyy-MM-dd, and
            ' any other text is kept as typed.
            If theRow.Cells(ColReminderIn.Index).Value Is Nothing Then theRow.Cells(ColReminderIn.Index).Value = ""
            If IsDate(theRow.Cells(ColReminderIn.Index).Value.ToString) Then theRow.Cells(ColReminderIn.Index).Value = Format(CDate(theRow.Cells(ColReminderIn.Index).Value), "yyyy-MM-dd")

            ' Reason and supplier fall back to the same default form text when they are empty.
            If theRow.Cells(ColReasonIn.Index).Value Is Nothing Then theRow.Cells(ColReasonIn.Index).Value = LanguageMgnt.GetFormMessage(TheFormName, 19)
            If Len(theRow.Cells(ColReasonIn.Index).Value.ToString) <= 0 Then theRow.Cells(ColReasonIn.Index).Value = LanguageMgnt.GetFormMessage(TheFormName, 19)

            If theRow.Cells(ColSupplierIn.Index).Value Is Nothing Then theRow.Cells(ColSupplierIn.Index).Value = LanguageMgnt.GetFormMessage(TheFormName, 19)
            If Len(theRow.Cells(ColSupplierIn.Index).Value.ToString) <= 0 Then theRow.Cells(ColSupplierIn.Index).Value = LanguageMgnt.GetFormMessage(TheFormName, 19)

            ' Cost and average default to 0 and are parsed to Decimal before the derivation below.
            If theRow.Cells(ColCostIn.Index).Value Is Nothing Then theRow.Cells(ColCostIn.Index).Value = 0
            If theRow.Cells(ColAverageIn.Index).Value Is Nothing Then theRow.Cells(ColAverageIn.Index).Value = 0
            theRow.Cells(ColCostIn.Index).Value = StringMgnt.StringToDecimal(theRow.Cells(ColCostIn.Index).Value.ToString)
            theRow.Cells(ColAverageIn.Index).Value = StringMgnt.StringToDecimal(theRow.Cells(ColAverageIn.Index).Value.ToString)
            Dim theTotalCost As Decimal = theRow.Cells(ColCostIn.Index).Value.ToString
            Dim theTotalAverage As Decimal = theRow.Cells(ColAverageIn.Index).Value.ToString
            ' A positive cost wins and sets the unit average; otherwise the average sets the cost.
            ' For example, quantity 4 and cost 10 give average 2.5, while quantity 4, cost 0 and
            ' average 3 give cost 12. Quantity is already above zero here, so the division never
            ' divides by zero.
            If theTotalCost > 0 Then
                theRow.Cells(ColAverageIn.Index).Value = theTotalCost / theQuantity
            Else
                theRow.Cells(ColCostIn.Index).Value = theTotalAverage * theQuantity
            End If

            If theRow.Cells(ColNotesIn.Index).Value Is Nothing Then theRow.Cells(ColNotesIn.Index).Value = ""

            ' The change date is stamped with the current moment, then cut down to the date alone
            ' in yyyy-MM-dd.
            theRow.Cells(ColChangedIn.Index).Value = Now.ToShortDateString & " " & Now.ToShortTimeString
            theRow.Cells(ColChangedIn.Index).Value = Format(CDate(theRow.Cells(ColChangedIn.Index).Value), "yyyy-MM-dd")

            ' The created date keeps its first value. It takes the change date only when it is
            ' missing or not a date, and is then normalized like the others.
            If theRow.Cells(ColCreatedIn.Index).Value Is Nothing Then theRow.Cells(ColCreatedIn.Index).Value = theRow.Cells(ColChangedIn.Index).Value
            If Not IsDate(theRow.Cells(ColCreatedIn.Index).Value.ToString) Then theRow.Cells(ColCreatedIn.Index).Value = theRow.Cells(ColChangedIn.Index).Value
            theRow.Cells(ColCreatedIn.Index).Value = Format(CDate(theRow.Cells(ColCreatedIn.Index).Value), "yyyy-MM-dd")

            CheckInputComponentRow = True

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- checking Input Component row operation failed." & "|" & ex.Message)
        End Try
    End Function
    Private Sub DataGridComponentIn_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridComponentIn.CellContentClick

    End Sub
    Private Sub DataGridComponentIn_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridComponentIn.CellMouseDoubleClick
        Try

            If DataGridComponentIn.Rows.Count <= 0 Or e.RowIndex < 0 Or e.RowIndex < 0 Then Exit Sub
            If DataGridComponentIn.Rows(e.RowIndex).IsNewRow Then Exit Sub

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- double-clicking Input Component Cell content operation failed: " & e.RowIndex & "|" & ex.Message)
        End Try
    End Sub
    Private Sub DataGridComponentIn_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridComponentIn.CellValidating
        Try

            ' The row index is recorded only when the edited text differs from the stored value; a
            ' cell with no stored value counts as changed. The marker holds only one row; saving the
            ' row clears it.
            If DataGridComponentIn.Rows(e.RowIndex).IsNewRow Then Exit Sub
            If DataGridComponentIn.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                If DataGridComponentIn.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString = e.FormattedValue.ToString Then Exit Sub
            End If
            CellInputChanged = e.RowIndex

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- validating Input Cell content operation failed: " & e.RowIndex & "/" & e.ColumnIndex & "|" & ex.Message)
        End Try
    End Sub
    Private Sub DataGridComponentIn_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridComponentIn.ColumnHeaderMouseClick
        Try

            ' Stores the sort order chosen by clicking this column header.
            Call GridViewMgnt.SaveSortConfDGV(DataGridComponentIn, e.ColumnIndex)

            If DataGridComponentIn.SelectedRows.Count > 0 Then
                If Not DataGridComponentIn.SelectedRows(0).Displayed Then ' selected row is not visible - can occur after some sort change
                    DataGridComponentIn.FirstDisplayedScrollingRowIndex = DataGridComponentIn.SelectedRows(0).Index ' - need to scroll up
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- clicking header Input Component grid operation failed: " & e.RowIndex & "|" & ex.Message)
        End Try
    End Sub
    Private Sub DataGridComponentIn_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridComponentIn.DataError
        Try

            ' Handling DataError sends grid conversion errors to the shared handler instead of the
            ' grid's default error dialog.
            Call GridViewMgnt.DataErrorDGV(sender, e)

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- Input Component table operation failed." & "|" & ex.Message)
        End Try
    End Sub
    Private Sub DataGridComponentIn_KeyUp(sender As Object, e As KeyEventArgs) Handles DataGridComponentIn.KeyUp
        Try

            ' Key presses go to the shared grid search.
            Call GridViewMgnt.DGVkeyUpSearch(DataGridComponentIn, e)

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- Input Component grid key up operation failed." & "|" & ex.Message)
        End Try
    End Sub
    Private Sub DataGridComponentIn_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridComponentIn.RowsAdded
        Try

            ' Any added row, whether loaded or typed, puts the grid back in ascending order on its
            ' current sort column, whatever direction that column had before.
            If DataGridComponentIn.Rows.Count > 0 And DataGridComponentIn.SortedColumn IsNot Nothing Then DataGridComponentIn.Sort(DataGridComponentIn.SortedColumn, ListSortDirection.Ascending)

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- adding Input Component row operation failed." & "|" & ex.Message)
        End Try
    End Sub
    Private Sub DataGridComponentIn_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridComponentIn.RowsRemoved
        Try

            ' Removal by the Delete key, by the delete buttons or by delete-all all refresh the
            ' counters through this handler.
            Call UpdateComponentInputCounter()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- removing Input Component row operation failed." & "|" & ex.Message)
        End Try
    End Sub
    Private Sub DataGridComponentIn_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridComponentIn.RowValidated
        Try

            ' Saving happens only when the selected tree node sits under a component folder node.
            ' That node's Tag is the component id the record is filed under.
            If TreeViewData.SelectedNode Is Nothing Then Exit Sub
            If TreeViewData.SelectedNode.Parent Is Nothing Then Exit Sub
            If Not TreeViewData.SelectedNode.Parent.ImageKey = cIcoComponentFolder Then Exit Sub
            If DataGridComponentIn.RowCount <= 0 Then Exit Sub
            If DataGridComponentIn.Rows(e.RowIndex).IsNewRow Then Exit Sub

            If TreeViewData.SelectedNode.Tag Is Nothing Then
                ErrorListMgnt.AddError("Unable to set Input Component values without domain reference: " & e.RowIndex & "|" & TreeViewData.SelectedNode.Text)
                Exit Sub
            End If

            ' The row has already been normalized by CheckInputComponentRow in RowValidating,
            ' which runs before this handler.
            If Not SetInputComponentToDB(DataGridComponentIn.Rows(e.RowIndex), TreeViewData.SelectedNode.Tag.ToString) Then
                ErrorListMgnt.AddError("Setting Input Component values operation failed.")
                Exit Sub
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- validating Input Component record operation failed." & "|" & ex.Message)
        End Try
    End Sub
    Private Sub DataGridComponentIn_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DataGridComponentIn.RowValidating
        Try

            ' The placeholder row is not checked, so leaving it empty never blocks the user.
            If Not DataGridComponentIn.Rows(e.RowIndex).IsNewRow Then
                If Not CheckInputComponentRow(DataGridComponentIn.Rows(e.RowIndex)) Then
                    e.Cancel = True
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- validating Input Component row operation failed." & "|" & ex.Message)
        Finally
            ' The error button is enabled to match the error list's state, whether the check
            ' passed or not.
            If ErrorListMgnt.theErrorList IsNot Nothing Then ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList()
        End Try
    End Sub
    Private Sub DataGridComponentIn_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles DataGridComponentIn.UserDeletingRow
        Try

            ' This runs before the grid removes the row; setting Cancel keeps both the row and the
            ' record. A row that was never stored has no id.
            Dim theId = "" & e.Row.Cells(ColInId.Index).Value

            ' Declining the confirmation cancels the removal.
            If Not DialogMgnt.DialogTrueFalse(LanguageMgnt.currentLanguage.GetMessage(18)) Then
                e.Cancel = True
                Exit Sub
            End If

            ' When this handler returns without setting Cancel, the grid removes the row and
            ' RowsRemoved refreshes the counters.
            If Not SQLiteData.SQLiteDeleteRecord(DefaultDatabase, DefaultPassword, TableComponentsIn, ColID, theId) Then
                ErrorListMgnt.AddError("StockPosition- deleting Input Component row from database operation failed." & "|" & theId)
                e.Cancel = True
                Exit Sub
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- deleting Input Component row operation failed." & "|" & ex.Message, True)
        End Try
    End Sub
    Private Sub DataGridComponentIn_Validated(sender As Object, e As EventArgs) Handles DataGridComponentIn.Validated
    End Sub

End Class
