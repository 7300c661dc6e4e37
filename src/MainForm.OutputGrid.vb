' Edits, checks, stores and deletes the stock output rows in DataGridComponentOut for the
' component selected in the tree view, and handles the toolbar buttons that choose how the in/out
' chart is drawn. When the user leaves a row, RowValidating calls CheckOutputComponentRow, which
' fills defaults, normalises values and can cancel the move. RowValidated then calls
' SetOutputComponentToDB with the selected node's Tag as the owning component id. CellValidating
' sets the shared CellOutputChanged field to the edited row index, and SetOutputComponentToDB uses
' it to choose between update and no write before resetting it to -1. Each chart button sets check
' states, saves them to ChartPrefs and redraws through DisplayStatisticComponent.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports LibrarySQLite.SQLiteData
Imports LibraryTool
Imports LibraryGlobal
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.PreferencesMgnt
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.DialogMgnt
Imports LibraryGlobal.ExplorerMgnt
Imports LibraryGlobal.Statistics.Counters
Imports LibraryGlobal.Statistics
Imports LibraryGlobal.Cryptographies
Imports LibraryTool.ToolTextFile
Imports LibraryGlobal.StringMgnt
Imports LibraryGlobal.GridViewMgnt

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "DataGridView Output"
    ''' <summary>
    ''' Copies the row's cells into a column-name dictionary and then inserts, updates or skips. A
    ''' row with no id is inserted, a row edited since its last save is updated, and any other row
    ''' is left alone but still reported as True. False comes back for a missing row, a grid that
    ''' does not allow added rows, an empty owner id, a database failure or an exception.
    ''' </summary>
    Private Function SetOutputComponentToDB(ByVal theRow As DataGridViewRow, ByVal idMainComponent As String) As Boolean
        SetOutputComponentToDB = False
        Try
            If theRow Is Nothing Then Exit Function
            ' When the grid does not allow user-added rows, nothing is written and the result
            ' stays False.
            If Not DataGridComponentOut.AllowUserToAddRows Then Exit Function
            If Len(idMainComponent) <= 0 Then Exit Function
            LogIt("Setting an Output row of Components to DB...")
            Dim theRecord As New Dictionary(Of String, String)
            Dim idCpn As String = ""
            ' The id key is added empty so the dictionary always has it; it is overwritten below
            ' with a new id or the row's stored one.
            theRecord.Add(ColID, idCpn)
            ' Every cell is read with ToString, so a Nothing value throws and ends in the Catch
            ' with False. CheckOutputComponentRow fills each of these cells first, because
            ' RowValidating runs before RowValidated.
            theRecord.Add(ColQuantity, theRow.Cells(ColQuantityOut.Index).Value.ToString)
            theRecord.Add(ColDateOut, theRow.Cells(ColOutputOut.Index).Value.ToString)
            theRecord.Add(ColAutoOut, theRow.Cells(ColAutoDateOut.Index).Value.ToString)
            theRecord.Add(ColReason, theRow.Cells(ColReasonOut.Index).Value.ToString)
            theRecord.Add(ColConsumer, theRow.Cells(ColConsumerOut.Index).Value.ToString)
            theRecord.Add(ColCost, theRow.Cells(ColCostOut.Index).Value.ToString)
            theRecord.Add(ColAverage, theRow.Cells(ColAverageOut.Index).Value.ToString)
            theRecord.Add(ColNotes, theRow.Cells(ColNotesOut.Index).Value.ToString)
            theRecord.Add(ColCreated, theRow.Cells(ColCreatedOut.Index).Value.ToString)
            theRecord.Add(ColChanged, theRow.Cells(ColChangedOut.Index).Value.ToString)
            ' Links the output record to its owning component, which the caller takes from the
            ' tree node's Tag.
            theRecord.Add(ComponentID, idMainComponent)
            If theRow.Cells(ColOutId.Index).Value IsNot Nothing Then idCpn = theRow.Cells(ColOutId.Index).Value.ToString
            ' An empty or blank id means the row has never been stored. A new unique id is
            ' generated for the insert.
            If Len(idCpn.Trim) <= 0 Then
                'Add record
                idCpn = BuildSQLiteUniqId(DefaultDatabase, DefaultPassword, TableComponentsOut, ComponentID)
                theRecord(ColID) = idCpn
                If Not SetSQListValues(DefaultDatabase, DefaultPassword, TableComponentsOut, theRecord, False) Then
                    ErrorListMgnt.AddError("Recording new component Output operation failed: " & idMainComponent & "|" & DefaultDatabase, True)
                Else
                    ' The id is written back only after a successful insert, so a failed insert
                    ' leaves the row without an id and it is tried as new again next time.
                    theRow.Cells(ColOutId.Index).Value = idCpn
                    SetOutputComponentToDB = True
                End If
            ElseIf CellOutputChanged = theRow.Index Then
                'Update record
                theRecord(ColID) = idCpn
                ' Reached only when CellValidating flagged this row since its last save; the
                ' record is matched on ColID with the row's existing id.
                If Not SQLiteUpdateRecord(DefaultDatabase, DefaultPassword, TableComponentsOut, theRecord, ColID, idCpn) Then
                    ErrorListMgnt.AddError("Updating component Output operation failed: " & idCpn & "|" & DefaultDatabase, True)
                Else
                    SetOutputComponentToDB = True
                End If
            Else
                ' A stored row with no edited cell counts as success, so RowValidated logs no
                ' error for it.
                SetOutputComponentToDB = True
                LogIt("Unable to change current output record without real change: " & theRow.Index)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- adding Output Component row content operation failed: " & idMainComponent & "|" & ex.Message)
        Finally
            ' The flag is cleared on every path, including failures, so a failed update is not
            ' retried until a cell of the row is edited again.
            CellOutputChanged = -1
            UpdateComponentOutputCounter()
        End Try
    End Function

    ''' <summary>
    ''' Normalises one output row in place and decides whether it may be left. It returns False and
    ''' sets the row's ErrorText when the quantity is not positive. It also returns False when the
    ''' stock check box is ticked, fullCheck is on and the outputs would exceed the inputs.
    ''' Otherwise it fills every empty cell with a default and returns True.
    ''' </summary>
    Private Function CheckOutputComponentRow(ByRef theRow As DataGridViewRow, Optional ByVal fullCheck As Boolean = True) As Boolean
        CheckOutputComponentRow = False
        Try
            If theRow Is Nothing Then Exit Function
            LogIt("Checking an Output row of Components... " & fullCheck)
            theRow.ErrorText = ""
            LabelStatusInfo.Text = Nothing
            ' An empty quantity cell defaults to 1.
            Dim decQuantity As Decimal = Decimal.One
            If theRow.Cells(ColQuantityOut.Index).Value Is Nothing Then
                theRow.Cells(ColQuantityOut.Index).Value = decQuantity
            End If
            ' Re-parses the cell text so that typed text is held as a Decimal from here on.
            theRow.Cells(ColQuantityOut.Index).Value = StringToDecimal(theRow.Cells(ColQuantityOut.Index).Value.ToString)
            decQuantity = theRow.Cells(ColQuantityOut.Index).Value
            ' Zero or negative quantities are refused with form message 14, and the other cells
            ' are left unnormalised.
            If decQuantity <= 0 Then
                theRow.ErrorText = GetFormMessage(TheFormName, 14, Nothing, False)
                LogIt(theRow.ErrorText & " " & decQuantity.ToString)
                Exit Function
            End If
            'Test quantity out vs quantity in in case the check box is selected
            If CheckBoxDatabaseLessThanQuantity.Checked And fullCheck Then
                ' sumIn is the input total plus this quantity minus the output column total.
                ' Subtracting the quantity again leaves input total minus output total. For
                ' example, with inputs 10, an output column total of 11 and a quantity of 7, sumIn
                ' is 6 and resultQuantity is -1, so the row is refused with message 15.
                Dim sumIn As Decimal = SumDecOfDGVcolumun(DataGridComponentIn, ColQuantityIn.Index) _
                        + decQuantity - SumDecOfDGVcolumun(DataGridComponentOut, ColQuantityOut.Index)
                Dim resultQuantity = sumIn - decQuantity
                If resultQuantity < 0 Then
                    theRow.ErrorText = GetFormMessage(TheFormName, 15, Nothing, False)
                    LogIt(theRow.ErrorText & " " & sumIn.ToString & " - " & decQuantity.ToString)
                    Exit Function
                End If
            End If
            ' An empty or unparseable output date becomes today, and it is then stored as
            ' yyyy-MM-dd text.
            If theRow.Cells(ColOutputOut.Index).Value Is Nothing Then theRow.Cells(ColOutputOut.Index).Value = Now.ToShortDateString
            If Not IsDate(theRow.Cells(ColOutputOut.Index).Value.ToString) Then theRow.Cells(ColOutputOut.Index).Value = Now.ToShortDateString
            theRow.Cells(ColOutputOut.Index).Value = Format(CDate(theRow.Cells(ColOutputOut.Index).Value), "yyyy-MM-dd")
            If theRow.Cells(ColAutoDateOut.Index).Value Is Nothing Then theRow.Cells(ColAutoDateOut.Index).Value = ""
            ' Reason and consumer fall back to form message 19 when they are either Nothing or an
            ' empty string.
            If theRow.Cells(ColReasonOut.Index).Value Is Nothing Then theRow.Cells(ColReasonOut.Index).Value = GetFormMessage(TheFormName, 19)
            If Len(theRow.Cells(ColReasonOut.Index).Value.ToString) <= 0 Then theRow.Cells(ColReasonOut.Index).Value = GetFormMessage(TheFormName, 19)
            If theRow.Cells(ColConsumerOut.Index).Value Is Nothing Then theRow.Cells(ColConsumerOut.Index).Value = GetFormMessage(TheFormName, 19)
            If Len(theRow.Cells(ColConsumerOut.Index).Value.ToString) <= 0 Then theRow.Cells(ColConsumerOut.Index).Value = GetFormMessage(TheFormName, 19)
            ' Cost and average default to 0 and are re-parsed to Decimal before the two are
            ' reconciled below.
            If theRow.Cells(ColCostOut.Index).Value Is Nothing Then theRow.Cells(ColCostOut.Index).Value = 0
            If theRow.Cells(ColAverageOut.Index).Value Is Nothing Then theRow.Cells(ColAverageOut.Index).Value = 0
            theRow.Cells(ColCostOut.Index).Value = StringToDecimal(theRow.Cells(ColCostOut.Index).Value.ToString)
            theRow.Cells(ColAverageOut.Index).Value = StringToDecimal(theRow.Cells(ColAverageOut.Index).Value.ToString)
            Dim decCost As Decimal = CDec(theRow.Cells(ColCostOut.Index).Value.ToString)
            Dim decAverage As Decimal = CDec(theRow.Cells(ColAverageOut.Index).Value.ToString)
            ' A positive cost wins and sets the unit average. Otherwise the cost is rebuilt from
            ' the average. For example, cost 30 with quantity 4 gives average 7.5, while cost 0,
            ' average 2.5 and quantity 4 give cost 10. The quantity is already known to be above
            ' zero here, so the division cannot be by zero.
            If decCost > 0 Then
                theRow.Cells(ColAverageOut.Index).Value = decCost / decQuantity
            Else
                theRow.Cells(ColCostOut.Index).Value = decAverage * decQuantity
            End If
            If theRow.Cells(ColNotesOut.Index).Value Is Nothing Then theRow.Cells(ColNotesOut.Index).Value = ""
            ' The changed stamp is set to now with a time, then reformatted to yyyy-MM-dd, which
            ' drops the time.
            theRow.Cells(ColChangedOut.Index).Value = Now.ToShortDateString & " " & Now.ToShortTimeString
            theRow.Cells(ColChangedOut.Index).Value = Format(CDate(theRow.Cells(ColChangedOut.Index).Value), "yyyy-MM-dd")
            ' The created date keeps any valid existing value; otherwise it takes the changed
            ' date. Either way it ends as yyyy-MM-dd.
            If theRow.Cells(ColCreatedOut.Index).Value Is Nothing Then theRow.Cells(ColCreatedOut.Index).Value = theRow.Cells(ColChangedOut.Index).Value
            If Not IsDate(theRow.Cells(ColCreatedOut.Index).Value.ToString) Then theRow.Cells(ColCreatedOut.Index).Value = theRow.Cells(ColChangedOut.Index).Value
            theRow.Cells(ColCreatedOut.Index).Value = Format(CDate(theRow.Cells(ColCreatedOut.Index).Value), "yyyy-MM-dd")
            CheckOutputComponentRow = True
        Catch ex As Exception
            ' Any exception leaves the result False, so RowValidating cancels and the user stays
            ' on the row.
            ErrorListMgnt.AddError("StockPosition- checking Output Component row operation failed." & "|" & ex.Message)
        End Try
    End Function

    Private Sub DataGridComponentOut_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridComponentOut.CellContentClick
    End Sub

    Private Sub DataGridComponentOut_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridComponentOut.CellMouseDoubleClick
        Try
            If DataGridComponentOut.Rows.Count <= 0 Or e.RowIndex < 0 Then Exit Sub
            If e.RowIndex < 0 Then Exit Sub
            If DataGridComponentOut.Rows(e.RowIndex).IsNewRow Then
            Else

            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- double-clicking Output Component Cell content operation failed: " & e.RowIndex & "|" & ex.Message)
        End Try
    End Sub

    Private Sub DataGridComponentOut_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridComponentOut.CellValidating
        Try
            ' The flag is set to the row index only when the formatted text differs from the stored
            ' value, and a Nothing stored value counts as a change. Saving the row clears it.
            If DataGridComponentOut.Rows(e.RowIndex).IsNewRow Then Exit Sub
            If Not DataGridComponentOut.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                ' The comparison is on text, so retyping 1 as 1.0 differs from the stored text and
                ' still flags the row as changed.
                If DataGridComponentOut.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString = e.FormattedValue.ToString Then Exit Sub
            End If
            CellOutputChanged = e.RowIndex
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- validating Output Cell content operation failed: " & e.RowIndex & "/" & e.ColumnIndex & "|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the sort setting for the clicked column. Sorting can move the selected row off screen,
    ''' so the grid is scrolled back to it.
    ''' </summary>
    Private Sub DataGridComponentOut_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridComponentOut.ColumnHeaderMouseClick
        Try
            SaveSortConfDGV(DataGridComponentOut, e.ColumnIndex)
            If DataGridComponentOut.SelectedRows.Count > 0 Then
                If Not DataGridComponentOut.SelectedRows(0).Displayed Then
                    DataGridComponentOut.FirstDisplayedScrollingRowIndex = DataGridComponentOut.SelectedRows(0).Index
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- clicking header Output Component grid operation failed: " & e.RowIndex & "|" & ex.Message)
        End Try
    End Sub

    Private Sub DataGridComponentOut_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridComponentOut.DataError
        Try
            ' Hands grid data errors, such as a typed value the cell cannot hold, to the shared
            ' DataErrorDGV handler.
            DataErrorDGV(CType(sender, DataGridView), e)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- Output Component table operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub DataGridComponentOut_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles DataGridComponentOut.KeyUp
        Try
            ' Key presses in the grid go to the shared DGVkeyUpSearch routine.
            DGVkeyUpSearch(DataGridComponentOut, e)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- Output Component grid key up operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub DataGridComponentOut_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridComponentOut.RowsAdded
        Try
            ' After rows are added, the grid is re-sorted on its current sort column, always
            ' ascending whatever direction was shown before. Nothing happens when the grid has no
            ' sort column.
            If DataGridComponentOut.Rows.Count > 0 And DataGridComponentOut.SortedColumn IsNot Nothing Then DataGridComponentOut.Sort(DataGridComponentOut.SortedColumn, System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- adding Output Component row operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub DataGridComponentOut_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridComponentOut.RowsRemoved
        Try
            ' Keeps the output counter in step after deletions, because SetOutputComponentToDB
            ' only refreshes it after saves.
            UpdateComponentOutputCounter()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- removing Output Component row operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub DataGridComponentOut_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridComponentOut.RowValidated
        Try
            ' Saves only when the selected node's parent carries the component folder icon,
            ' meaning the selected node is a component. Rows are not saved for other nodes.
            If TreeViewData.SelectedNode Is Nothing Then Exit Sub
            If TreeViewData.SelectedNode.Parent Is Nothing Then Exit Sub
            If Not TreeViewData.SelectedNode.Parent.ImageKey = cIcoComponentFolder Then Exit Sub
            If DataGridComponentOut.RowCount <= 0 Then Exit Sub
            ' The empty new-row placeholder is never saved.
            If DataGridComponentOut.Rows(e.RowIndex).IsNewRow Then
            Else
                ' The node's Tag is the owning component id that SetOutputComponentToDB writes
                ' into the record. Without it, the row cannot be attached and only an error is
                ' logged.
                If TreeViewData.SelectedNode.Tag Is Nothing Then
                    ErrorListMgnt.AddError("Unable to set Output Component values without domain reference: " & e.RowIndex & "|" & TreeViewData.SelectedNode.Text)
                    Exit Sub
                End If
                'Waiting record have owner with a tree view node parent
                If Not SetOutputComponentToDB(DataGridComponentOut.Rows(e.RowIndex), TreeViewData.SelectedNode.Tag.ToString) Then
                    ErrorListMgnt.AddError("Setting Output Component values operation failed: " & e.RowIndex & "|" & TreeViewData.SelectedNode.Text)
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- validating Output Component record operation failed: " & e.RowIndex & "|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' RowValidating runs before RowValidated. Cancelling here when the check fails keeps the user
    ''' on the row, so invalid data never reaches SetOutputComponentToDB. The new-row placeholder is
    ''' not checked.
    ''' </summary>
    Private Sub DataGridComponentOut_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DataGridComponentOut.RowValidating
        Try
            If DataGridComponentOut.Rows(e.RowIndex).IsNewRow Then
            Else
                If Not CheckOutputComponentRow(DataGridComponentOut.Rows(e.RowIndex)) Then e.Cancel = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- validating Output Component row operation failed." & "|" & ex.Message)
        Finally
            ' Refreshes the error button so it reflects any error added during the check.
            If theErrorList IsNot Nothing Then ButtonStatusError.Enabled = theErrorList.stateErrorList
        End Try
    End Sub

    Private Sub DataGridComponentOut_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles DataGridComponentOut.UserDeletingRow
        Try
            ' The id is read before the confirmation; a row that was never stored has none.
            ' Declining cancels the grid deletion and leaves the database untouched, and so does a
            ' failed database delete.
            Dim stmpid As String = "" & e.Row.Cells(ColOutId.Index).Value
            If Not DialogTrueFalse(LanguageMgnt.currentLanguage.GetMessage(18)) Then
                e.Cancel = True
            Else
                If Not SQLiteDeleteRecord(DefaultDatabase, DefaultPassword, TableComponentsOut, ColID, stmpid) Then
                    ErrorListMgnt.AddError("StockPosition- deleting Output Component row from database operation failed." & "|" & stmpid)
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- deleting Output Component row operation failed." & "|" & ex.Message, True)
        End Try
    End Sub

    Private Sub DataGridComponentOut_Validated(sender As Object, e As EventArgs) Handles DataGridComponentOut.Validated
        '*** Do NOT Save here !!!
    End Sub
#End Region

#Region "Graph Menu for in / out"

    ''' <summary>
    ''' Restores the default chart: no 3D, no line, the changed date as the axis, and quantity shown
    ''' for both inputs and outputs. These settings are saved and the chart is redrawn. The in/out
    ''' date item is not stored itself, because the date handlers always keep it opposite to the
    ''' changed-date item.
    ''' </summary>
    Private Sub ToolBarComponentChartChoice_ButtonClick(sender As Object, e As EventArgs) Handles ToolBarComponentChartChoice.ButtonClick
        Try
            ToolBarComponentChartChoice3D.Checked = False
            ToolBarComponentChartChoiceLine.Checked = False
            ToolBarComponentChartChoiceDateInOut.Checked = False
            ToolBarComponentChartChoiceDateChanged.Checked = True
            ToolBarComponentChartChoiceInQuantity.Checked = True
            ToolBarComponentChartChoiceInCost.Checked = False
            ToolBarComponentChartChoiceInAverage.Checked = False
            ToolBarComponentChartChoiceInDisplay.Checked = True
            ToolBarComponentChartChoiceOutQuantity.Checked = True
            ToolBarComponentChartChoiceOutCost.Checked = False
            ToolBarComponentChartChoiceOutAverage.Checked = False
            ToolBarComponentChartChoiceOutDisplay.Checked = True
            SetPreferences(ToolBarComponentChartChoice3D.Name, ToolBarComponentChartChoice3D.Checked, ChartPrefs)
            SetPreferences(ToolBarComponentChartChoiceLine.Name, ToolBarComponentChartChoiceLine.Checked, ChartPrefs)
            SetPreferences(ToolBarComponentChartChoiceDateChanged.Name, ToolBarComponentChartChoiceDateChanged.Checked, ChartPrefs)
            ' The input series is stored as one preference holding the chosen item's name under
            ' ColInputOptions, rather than one flag per item. The output series below is stored
            ' the same way.
            SetPreferences(ColInputOptions, ToolBarComponentChartChoiceInQuantity.Name, ChartPrefs)
            SetPreferences(ToolBarComponentChartChoiceInDisplay.Name, ToolBarComponentChartChoiceInDisplay.Checked, ChartPrefs)
            SetPreferences(ColOutputOptions, ToolBarComponentChartChoiceOutQuantity.Name, ChartPrefs)
            SetPreferences(ToolBarComponentChartChoiceOutDisplay.Name, ToolBarComponentChartChoiceOutDisplay.Checked, ChartPrefs)
            DisplayStatisticComponent()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting In-Out default graph operation failed." & "|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the 3D view, saves the new state and redraws.
    ''' </summary>
    Private Sub ToolBarComponentChartChoice3D_Click(sender As Object, e As EventArgs) Handles ToolBarComponentChartChoice3D.Click
        Try
            ToolBarComponentChartChoice3D.Checked = Not ToolBarComponentChartChoice3D.Checked
            SetPreferences(ToolBarComponentChartChoice3D.Name, ToolBarComponentChartChoice3D.Checked, ChartPrefs)
            DisplayStatisticComponent()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting In-Out 3D graph operation failed." & "|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles between line and column drawing, saves the new state and redraws.
    ''' </summary>
    Private Sub ToolBarComponentChartChoiceLine_Click(sender As Object, e As EventArgs) Handles ToolBarComponentChartChoiceLine.Click
        Try
            ToolBarComponentChartChoiceLine.Checked = Not ToolBarComponentChartChoiceLine.Checked
            SetPreferences(ToolBarComponentChartChoiceLine.Name, ToolBarComponentChartChoiceLine.Checked, ChartPrefs)
            DisplayStatisticComponent()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting In-Out Line or Column graph operation failed." & "|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Flips the in/out date item and sets the changed-date item to its opposite. Only the
    ''' changed-date state is persisted, because the other one follows from it.
    ''' </summary>
    Private Sub ToolBarComponentChartChoiceDateInOut_Click(sender As Object, e As EventArgs) Handles ToolBarComponentChartChoiceDateInOut.Click
        Try
            ToolBarComponentChartChoiceDateInOut.Checked = Not ToolBarComponentChartChoiceDateInOut.Checked
            ToolBarComponentChartChoiceDateChanged.Checked = Not ToolBarComponentChartChoiceDateInOut.Checked
            SetPreferences(ToolBarComponentChartChoiceDateChanged.Name, ToolBarComponentChartChoiceDateChanged.Checked, ChartPrefs)
            DisplayStatisticComponent()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting In-Out Date graph operation failed." & "|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The same pairing seen from the changed-date item: the in/out date item always takes the
    ''' opposite state.
    ''' </summary>
    Private Sub ToolBarComponentChartChoiceDateChanged_Click(sender As Object, e As EventArgs) Handles ToolBarComponentChartChoiceDateChanged.Click
        Try
            ToolBarComponentChartChoiceDateChanged.Checked = Not ToolBarComponentChartChoiceDateChanged.Checked
            ToolBarComponentChartChoiceDateInOut.Checked = Not ToolBarComponentChartChoiceDateChanged.Checked
            SetPreferences(ToolBarComponentChartChoiceDateChanged.Name, ToolBarComponentChartChoiceDateChanged.Checked, ChartPrefs)
            DisplayStatisticComponent()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Changed Date graph operation failed." & "|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the by-month date option, saves it and redraws.
    ''' </summary>
    Private Sub ToolBarComponentChartChoiceDateMonth_Click(sender As Object, e As EventArgs) Handles ToolBarComponentChartChoiceDateMonth.Click
        Try
            ToolBarComponentChartChoiceDateMonth.Checked = Not ToolBarComponentChartChoiceDateMonth.Checked
            SetPreferences(ToolBarComponentChartChoiceDateMonth.Name, ToolBarComponentChartChoiceDateMonth.Checked, ChartPrefs)
            DisplayStatisticComponent()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Date graph by month operation failed." & "|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Acts like a radio choice: quantity is checked and cost and average are cleared. Clicking it
    ''' again keeps it checked instead of toggling it off.
    ''' </summary>
    Private Sub ToolBarComponentChartChoiceInQuantity_Click(sender As Object, e As EventArgs) Handles ToolBarComponentChartChoiceInQuantity.Click
        Try
            ToolBarComponentChartChoiceInQuantity.Checked = True
            ToolBarComponentChartChoiceInCost.Checked = False
            ToolBarComponentChartChoiceInAverage.Checked = False
            SetPreferences(ColInputOptions, ToolBarComponentChartChoiceInQuantity.Name, ChartPrefs)
            DisplayStatisticComponent()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Input Quantity graph operation failed." & "|" & ex.Message)
        End Try
    End Sub

#End Region

End Class
