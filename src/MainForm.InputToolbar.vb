' Manages the component toolbar of the main form. It computes the remaining component quantity and
' its alert colour, edits the alert threshold and alert date, collapses, hides or flips the
' splitter panels, and drives the input-components grid: notes, reminder dates, search, CSV
' import, exports and column display options. Edits to an input row follow one path: the cell is
' written, CellInputChanged takes the row index, CheckInputComponentRow validates the row, and
' SetInputComponentToDB stores it under the Tag of the selected tree node. Most dialog-based
' handlers set StopTimer before the work and clear it in Finally, so it is reset even after an
' early Return or an exception. Caught exceptions are reported through ErrorListMgnt instead of
' propagating.
Imports System.ComponentModel
Imports LibraryGlobal
Imports LibraryGlobal.LogEventManagement
Imports LibraryTool

Partial Public Class MainForm
    Inherits Form

#Region "Grid Components"

#Region "Grid Components quantities"

    ''' <summary>
    ''' Init Component quantities
    ''' </summary>
    Private Sub SetComponentsQuantity()
        ' Recomputes the displayed remaining quantity as In minus Out, and colours it red when it
        ' is low. Non-numeric toolbar texts are first reset to "0", so the later conversions see a
        ' number. Example: In "12.5", Out "3" and alert "10" give 9.5, shown with two decimals. It
        ' is red because 9.5 is below 10; with alert "5" it would be black. Any result of 1 or
        ' less is always red, whatever the alert value.
        Try
            If Not IsNumeric(ToolBarComponentAlertQuantity.Text) Then
                ToolBarComponentAlertQuantity.Text = "0"
            End If
            If Not IsNumeric(ToolBarComponentInQuantity.Text) Then
                ToolBarComponentInQuantity.Text = "0"
            End If
            If Not IsNumeric(ToolBarComponentOutQuantity.Text) Then
                ToolBarComponentOutQuantity.Text = "0"
            End If
            Dim lQuantity As Decimal = StringMgnt.StringToDecimal(ToolBarComponentInQuantity.Text) - StringMgnt.StringToDecimal(ToolBarComponentOutQuantity.Text)
            ToolBarComponentQuantity.Text = StringMgnt.DecimalToString(lQuantity, 2, True)
            ' Or evaluates both sides, so the alert text is converted even when the first test
            ' already holds; it was normalised above, so it is numeric here.
            If lQuantity <= 1 Or lQuantity < CDec(ToolBarComponentAlertQuantity.Text) Then
                ToolBarComponentQuantity.ForeColor = Color.Red
            Else
                ToolBarComponentQuantity.ForeColor = Color.Black
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Components quantity operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        End Try
    End Sub

#End Region

#Region "Components Alert"

    ''' <summary>
    ''' Lets the user edit the alert threshold, stores it through UpateComponentValue, and refreshes
    ''' the quantity colour in Finally so the new threshold takes effect at once.
    ''' </summary>
    Private Sub ToolBarComponentAlert_Click(sender As Object, e As EventArgs) Handles ToolBarComponentAlertQuantity.Click
        StopTimer = True
        Try

            ' The text is reset to "0" before CInt, so a blank or garbled value opens the dialog
            ' at zero instead of throwing.
            If Not IsNumeric(ToolBarComponentAlertQuantity.Text) Then
                ToolBarComponentAlertQuantity.Text = "0"
            End If
            Dim lvalue As Integer = CInt(ToolBarComponentAlertQuantity.Text)
            If DialogValue(lvalue,
                           ToolBarComponentLabelAlertQuantity.Text,
                           ToolBarComponentAlertQuantity.ToolTipText,
                           lvalue, 0, -1) Then
                ' A negative result is discarded and leaves the label unchanged; the Finally block
                ' still recolours the quantity and clears StopTimer.
                If lvalue < 0 Then Return
                ' The label is updated before the database write, so a failed write is logged
                ' while the label keeps the new value.
                ToolBarComponentAlertQuantity.Text = lvalue.ToString
                If Not UpateComponentValue("alertquantity", lvalue.ToString) Then
                    ErrorListMgnt.AddError("StockPosition - setting Alert on component quantity operation failed: " & lvalue.ToString & "|" _
                                    & ToolBarComponentLabelAlertQuantity.Text, False, False, True, True, TypeOfLog.Exclamation)
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition - setting Alert of low components quantity operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        Finally
            SetComponentsQuantity()
            StopTimer = False
        End Try
    End Sub

    ''' <summary>
    ''' Edits the component alert date. The stored value, the date picker and the toolbar text are
    ''' changed together, and only when the date differs from the current one.
    ''' </summary>
    Private Sub ToolBarComponentAlertDate_Click(sender As Object, e As EventArgs) Handles ToolBarComponentAlertDate.Click
        StopTimer = True
        Try
            Dim ldate As Date = DateTimeAlertComponent.Value
            ' The last argument is a short-date string of the current date, or of the stored date
            ' when that date is already in the past.
            If DialogDateSelection(ldate, 1, LabelDateAlertComponent.Text, LogActivity,
                                   If(ldate < Now, ldate.ToShortDateString, Now.ToShortDateString)) Then
                If ldate <> DateTimeAlertComponent.Value Then
                    ' The picker and the toolbar text change only after the database write
                    ' succeeds, so the screen does not show a date that was not stored.
                    If Not UpateComponentValue("alertdate", ldate.ToShortDateString) Then
                        ErrorListMgnt.AddError("StockPosition - setting Component Date Alert operation failed: " &
                                               ldate.ToShortDateString & "|" & ToolBarComponentAlertDate.Text, False, False, True, True, TypeOfLog.Exclamation)
                    Else
                        DateTimeAlertComponent.Value = ldate
                        ToolBarComponentAlertDate.Text = ldate.ToShortDateString
                    End If
                End If
            End If
            ' Leaving through Return inside Try still runs Finally, so StopTimer is cleared on
            ' this path too.
            Return
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition - setting Component Date Alert operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        Finally
            StopTimer = False
        End Try
    End Sub

#End Region

#Region "Components Splitter"

    ''' <summary>
    ''' Toggles the first panel of the component splitter and saves the new state under the
    ''' container name plus "Panel1Collapsed" in the "Splitter" preference section, so the layout
    ''' can be restored later.
    ''' </summary>
    Private Sub ToolBarComponentSplit_Click(sender As Object, e As EventArgs) Handles ToolBarComponentSplitLeft.Click
        Try
            SplitContainerComponent.Panel1Collapsed = Not SplitContainerComponent.Panel1Collapsed
            PreferencesMgnt.SetPreferences(SplitContainerComponent.Name & "Panel1Collapsed", SplitContainerComponent.Panel1Collapsed, "Splitter")
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- hiding Entry Table components operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the handler above, for the second panel, saved under the container name plus
    ''' "Panel2Collapsed".
    ''' </summary>
    Private Sub ToolBarComponentSplitRight_Click(sender As Object, e As EventArgs) Handles ToolBarComponentSplitRight.Click
        Try
            SplitContainerComponent.Panel2Collapsed = Not SplitContainerComponent.Panel2Collapsed
            PreferencesMgnt.SetPreferences(SplitContainerComponent.Name & "Panel2Collapsed", SplitContainerComponent.Panel2Collapsed, "Splitter")

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- hiding Output Table components operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Flips the visibility of the In and Out footer panels independently and saves each under its
    ''' own control name. If the two panels start in different states, they stay different after the
    ''' toggle.
    ''' </summary>
    Private Sub ToolBarComponentSplitAmount_Click(sender As Object, e As EventArgs) Handles ToolBarComponentSplitAmount.Click
        Try
            PanelComponentIn.Visible = Not PanelComponentIn.Visible
            PanelComponentOut.Visible = Not PanelComponentOut.Visible
            PreferencesMgnt.SetPreferences(PanelComponentIn.Name, PanelComponentIn.Visible, "Splitter")
            PreferencesMgnt.SetPreferences(PanelComponentOut.Name, PanelComponentOut.Visible, "Splitter")
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- hiding or not footer table components operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the splitter between horizontal and vertical, then saves the orientation as its
    ''' integer enum value under the container name.
    ''' </summary>
    Private Sub ToolBarComponentSplitInvert_Click(sender As Object, e As EventArgs) Handles ToolBarComponentSplitInvert.Click
        Try
            Select Case SplitContainerComponent.Orientation
                Case Orientation.Horizontal
                    SplitContainerComponent.Orientation = Orientation.Vertical
                Case Orientation.Vertical
                    SplitContainerComponent.Orientation = Orientation.Horizontal
            End Select
            PreferencesMgnt.SetPreferences(SplitContainerComponent.Name, CInt(SplitContainerComponent.Orientation), "Splitter")
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- inverting table Components operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        End Try
    End Sub

#End Region

#Region "Components In"

    ''' <summary>
    ''' Opens a text dialog on the notes cell of the selected input row and stores the edited row.
    ''' When only cells are selected, the row owning the first selected cell is selected first, and
    ''' the second count test confirms a row is now selected.
    ''' </summary>
    Private Sub ToolBarComponentInNotes_Click(sender As Object, e As EventArgs) Handles ToolBarComponentInNotes.Click
        StopTimer = True
        Try
            If DataGridComponentIn.SelectedRows.Count <= 0 Then
                If DataGridComponentIn.SelectedCells.Count <= 0 Then Return
                DataGridComponentIn.SelectedCells(0).OwningRow.Selected = True
            End If
            If DataGridComponentIn.SelectedRows.Count <= 0 Then Return

            Dim lvalue As String = Nothing
            Dim lRow As DataGridViewRow = DataGridComponentIn.SelectedRows(0)
            ' An empty cell leaves lvalue as Nothing, so the dialog opens without text.
            If Not lRow.Cells(ColNotesIn.Index).Value Is Nothing Then
                lvalue = lRow.Cells(ColNotesIn.Index).Value.ToString
            End If
            If DialogTextResult(lvalue, ToolBarComponentInLabel.Text & " " & ToolBarComponentInNotes.ToolTipText, Nothing, False, Nothing, Nothing) Then
                lRow.Cells(ColNotesIn.Index).Value = lvalue
                ' CellInputChanged gets the row index before validation, matching the order used
                ' by the other row edits in this file.
                CellInputChanged = lRow.Index
                If Not CheckInputComponentRow(lRow) Then Return
                ' The row is saved under the Tag of the selected tree node. Without a tag the cell
                ' keeps the new value, but nothing is written to the database.
                If TreeViewData.SelectedNode.Tag Is Nothing Then Return
                If Not SetInputComponentToDB(lRow, TreeViewData.SelectedNode.Tag.ToString) Then
                    ErrorListMgnt.AddError("Setting Input Component and Notes operation failed.", False, False, True, True, TypeOfLog.Exclamation)
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- editing Input Components Notes operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        Finally
            StopTimer = False
        End Try
    End Sub

    ''' <summary>
    ''' Edits the reminder date of the selected input row using the same row selection steps as the
    ''' notes handler. It proposes a date six months from now when the cell is empty or does not
    ''' parse as a date.
    ''' </summary>
    Private Sub ToolBarComponentInRemind_Click(sender As Object, e As EventArgs) Handles ToolBarComponentInRemind.Click
        StopTimer = True
        Try
            If DataGridComponentIn.SelectedRows.Count <= 0 Then
                If DataGridComponentIn.SelectedCells.Count <= 0 Then Return
                DataGridComponentIn.SelectedCells(0).OwningRow.Selected = True
            End If
            If DataGridComponentIn.SelectedRows.Count <= 0 Then Return

            Dim lvalue As Date = Now.AddMonths(6)
            Dim lRow As DataGridViewRow = DataGridComponentIn.SelectedRows(0)
            If Not lRow.Cells(ColReminderIn.Index).Value Is Nothing AndAlso IsDate(lRow.Cells(ColReminderIn.Index).Value) Then
                lvalue = CDate(lRow.Cells(ColReminderIn.Index).Value)
            End If
            If DialogDateSelection(lvalue, 1, Nothing, LogActivity, Nothing) Then
                ' The reminder must fall on tomorrow or later, whatever its time of day.
                If lvalue >= Now.Date.AddDays(1) Then
                    ' The date is kept as a short-date string, so any time part chosen in the
                    ' dialog is dropped.
                    lRow.Cells(ColReminderIn.Index).Value = lvalue.ToShortDateString
                    CellInputChanged = lRow.Index
                    If Not CheckInputComponentRow(lRow) Then Return
                    If TreeViewData.SelectedNode.Tag Is Nothing Then Return
                    If Not SetInputComponentToDB(lRow, TreeViewData.SelectedNode.Tag.ToString) Then
                        ErrorListMgnt.AddError("Setting Input Component and Reminder date operation failed.|" & lvalue.ToShortDateString, False, False, True, True, TypeOfLog.Exclamation)
                    End If
                Else
                    ' A rejected date is only reported; the cell and the database keep their
                    ' previous reminder.
                    ErrorListMgnt.AddError("Input Components - reminder date is lower than current date: " & Now.ToShortDateString & "|" & lvalue.ToShortDateString, False, False, True, True, TypeOfLog.Exclamation)
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- editing Input Components Reminder Date operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        Finally
            StopTimer = False
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user search the input grid through GridViewSearchDialog, then selects, reveals and
    ''' scrolls to the matching row. The match is found by the ColInId key rather than by row
    ''' position.
    ''' </summary>
    Private Sub ToolBarComponentInSearch_Click(sender As Object, e As EventArgs) Handles ToolBarComponentInSearch.Click
        StopTimer = True
        Dim lSearch As GridViewSearchDialog = Nothing
        Try
            lSearch = New GridViewSearchDialog
            If Not lSearch Is Nothing Then
                Dim lColName As String = ColInId.Name
                lSearch.theGrid = DataGridComponentIn
                lSearch.theIdCol = lColName
                If lSearch.ShowDialog() = DialogResult.OK Then

                    BusyMgnt.Busy()
                    ' A negative selectIndex means nothing was picked. The result grid must also
                    ' carry the id column, or the key lookup below would fail.
                    If lSearch.selectIndex >= 0 AndAlso
                        lSearch.DataGVresult.Columns.Contains(lColName) Then
                        Dim lkey As String = lSearch.DataGVresult.Rows(lSearch.selectIndex).Cells(lColName).Value.ToString

                        LogIt("Selected row from Input search result: [" & lkey &
                                         "] " & lSearch.selectIndex)
                        ' Rows other than the match are cleared first, so afterwards only the
                        ' found row is selected.
                        GridViewMgnt.UnselectedRowsToFalse(DataGridComponentIn)
                        Dim lindex As Integer = GridViewMgnt.SearchRowFromColumn(lkey, ColInId.Index,
                                                                                 DataGridComponentIn, True, True)
                        If lindex >= 0 Then
                            DataGridComponentIn.Rows(lindex).Selected = True
                            ' The row is made visible in case filtering had hidden it, and the
                            ' grid scrolls only when the row is off screen.
                            DataGridComponentIn.Rows(lindex).Visible = True
                            If Not DataGridComponentIn.Rows(lindex).Displayed Then
                                DataGridComponentIn.FirstDisplayedScrollingRowIndex = lindex
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- searching Input in Components table operation failed.|" & ex.Message)
        Finally
            ' The dialog is disposed in Finally, so it is released on every exit path, including
            ' an exception.
            If Not lSearch Is Nothing Then lSearch.Dispose()
            lSearch = Nothing
            StopTimer = False
            BusyMgnt.NotBusy()
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both CSV export handlers. An empty grid is skipped. The answer to a yes/no dialog
    ''' built from language message 11 is passed to ExportGridToCSV as its third argument.
    ''' </summary>
    Private Sub ExportInputComponentsToCSV()
        StopTimer = True
        Try
            If DataGridComponentIn.RowCount <= 0 Then Return
            GridViewMgnt.ExportGridToCSV(DataGridComponentIn, ToolBarComponentInLabel.Text & "Export", _
                                         DialogTrueFalse(LanguageMgnt.currentLanguage.GetMessage(11, Nothing, False), Nothing), False)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting all Component records operation failed: " & ToolBarComponentInLabel.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        Finally
            StopTimer = False
        End Try
    End Sub

    ''' <summary>
    ''' Imports CSV rows into the input grid and stores each one. Rows that fail validation or the
    ''' database write are removed again, so the grid keeps only rows that were stored.
    ''' </summary>
    Private Sub ToolBarComponentInImport_Click(sender As Object, e As EventArgs) Handles ToolBarComponentInImport.Click
        StopTimer = True

        Dim lImportCSV As ImportMgnt.ImportCSVMgnt = Nothing
        Try

            lImportCSV = New ImportMgnt.ImportCSVMgnt(LogActivity)
            If lImportCSV Is Nothing Then
                ErrorListMgnt.AddError("StockPosition- allocating import CSV dialog of Component Input operation failed.|" & ToolBarComponentInLabel.Text, False, False, True, True, TypeOfLog.Exclamation)
                Return
            End If

            ' The grid columns, keyed by index, are given to the import dialog, presumably as
            ' targets for mapping the CSV fields.
            Dim lListCols As Dictionary(Of Integer, String) = GridViewMgnt.SetListFromColumns(DataGridComponentIn)
            If lImportCSV.Display(lListCols, Nothing, Nothing, ToolBarComponentInLabel.Text, False, True, True) Then
                If lImportCSV.theDataResult Is Nothing Then Return
                If lImportCSV.theDataResult.Rows.Count <= 0 Then Return
                Dim lIndex As Integer = 0
                For Each row As DataRow In lImportCSV.theDataResult.Rows
                    ' AddRow returns the new row index, or a negative value when the row was not
                    ' added, and then the row is skipped.
                    lIndex = GridViewMgnt.AddRow(DataGridComponentIn, row, False)
                    If lIndex >= 0 Then
                        ' The id cell is cleared before the check and the database call, so an id
                        ' taken from the CSV file is not kept on the row.
                        DataGridComponentIn.Rows(lIndex).Cells(ColInId.Index).Value = ""
                        If CheckInputComponentRow(DataGridComponentIn.Rows(lIndex)) And Not TreeViewData.SelectedNode.Tag Is Nothing Then
                            If Not SetInputComponentToDB(DataGridComponentIn.Rows(lIndex), TreeViewData.SelectedNode.Tag.ToString) Then
                                ' Removing the row through its index is valid here because the row
                                ' was just added and nothing else changed the grid in between.
                                DataGridComponentIn.Rows.Remove(DataGridComponentIn.Rows(lIndex))
                                LogIt("Remove imported record of Input Table: adding database operation failed.", False)
                            End If
                        Else
                            DataGridComponentIn.Rows.Remove(DataGridComponentIn.Rows(lIndex))
                            LogIt("Remove imported record of Input Table: content check does not valid it.", False)
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- importing Input Components record from CSV operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        Finally
            If Not lImportCSV Is Nothing Then lImportCSV = Nothing
            BusyMgnt.NotBusy(False, False)
            StopTimer = False
        End Try
    End Sub

    ''' <summary>
    ''' The button face and the CSV menu entry both run the same CSV export.
    ''' </summary>
    Private Sub ToolBarComponentInExport_ButtonClick(sender As Object, e As EventArgs) Handles ToolBarComponentInExport.ButtonClick
        Try
            ExportInputComponentsToCSV()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting Input Component records operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        End Try
    End Sub

    Private Sub ToolBarComponentInExportCSV_Click(sender As Object, e As EventArgs) Handles ToolBarComponentInExportCSV.Click
        Try
            ExportInputComponentsToCSV()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting Input Component table to CSV operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the input grid to JSON. TableComponentsIn is passed along with the grid, as it is
    ''' for the XML export below.
    ''' </summary>
    Private Sub ToolBarComponentInExportJSON_Click(sender As Object, e As EventArgs) Handles ToolBarComponentInExportJSON.Click
        StopTimer = True
        Try
            If DataGridComponentIn.RowCount <= 0 Then Return
            GridViewMgnt.ExportGridToJSON(DataGridComponentIn, TableComponentsIn, ToolBarComponentInLabel.Text & "Export", Nothing)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting Input Component table to JSON operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        Finally
            StopTimer = False
        End Try
    End Sub

    ''' <summary>
    ''' Exports to Excel with cell colours included; an empty grid is skipped, as in the other
    ''' exports.
    ''' </summary>
    Private Sub ToolBarComponentInExportExcel_Click(sender As Object, e As EventArgs) Handles ToolBarComponentInExportExcel.Click
        StopTimer = True
        Try
            If DataGridComponentIn.RowCount <= 0 Then Return
            Const lwithcolor As Boolean = True
            GridViewMgnt.ExportGridToExcel(DataGridComponentIn, ToolBarComponentInLabel.Text & "Export", lwithcolor, False)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting Input Component table to MS Excel operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        Finally
            StopTimer = False
        End Try
    End Sub

    Private Sub ToolBarComponentInExportXML_Click(sender As Object, e As EventArgs) Handles ToolBarComponentInExportXML.Click
        StopTimer = True
        Try
            If DataGridComponentIn.RowCount <= 0 Then Return
            GridViewMgnt.ExportGridToXML(DataGridComponentIn, TableComponentsIn, ToolBarComponentInLabel.Text & "Export")
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting Input Component table to XML operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        Finally
            StopTimer = False
        End Try
    End Sub

    ''' <summary>
    ''' Freezes or unfreezes the first two input columns to match the menu check. It is driven by
    ''' the Frozen option handler below.
    ''' </summary>
    Private Sub SetInputDisplayFrozen()
        Try

            DataGridComponentIn.Columns(1).Frozen = ToolBarComponentInOptionFrozen.Checked
            DataGridComponentIn.Columns(0).Frozen = ToolBarComponentInOptionFrozen.Checked

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- frozing Input Component Columns operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Shows or hides the created and changed date columns together, following the Dates option.
    ''' </summary>
    Private Sub SetInputDisplayDate()
        Try

            ColCreatedIn.Visible = ToolBarComponentInOptionDates.Checked
            ColChangedIn.Visible = ToolBarComponentInOptionDates.Checked

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Input Component Dates operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Ties the cost and average columns, the In footer panel and the two cost-related chart
    ''' choices to the Amount option.
    ''' </summary>
    Private Sub SetInputDisplayAmount()
        Try
            ColCostIn.Visible = ToolBarComponentInOptionAmount.Checked
            ColAverageIn.Visible = ToolBarComponentInOptionAmount.Checked
            PanelComponentIn.Visible = ToolBarComponentInOptionAmount.Checked
            ToolBarComponentChartChoiceInCost.Enabled = ToolBarComponentInOptionAmount.Checked
            ToolBarComponentChartChoiceInAverage.Enabled = ToolBarComponentInOptionAmount.Checked
            ' The quantity chart-choice handler is called with no sender whenever a cost or
            ' average choice is checked. This depends only on those choices, not on whether the
            ' Amount option was just turned on or off.
            If (ToolBarComponentChartChoiceInCost.Checked Or
                ToolBarComponentChartChoiceInAverage.Checked) Then
                ToolBarComponentChartChoiceInQuantity_Click(Nothing, Nothing)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Input Component Amount operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the notes column to match the Notes option.
    ''' </summary>
    Private Sub SetInputDisplayNotes()
        Try

            ColNotesIn.Visible = ToolBarComponentInOptionNotes.Checked

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Input Component Notes operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the reminder column to match the Reminder option.
    ''' </summary>
    Private Sub SetInputDisplayReminder()
        Try

            ColReminderIn.Visible = ToolBarComponentInOptionReminder.Checked

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Input Component Reminder operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the five input display options as one string against the selected component. It does
    ''' so only when the selected tree node has a tag and its parent's ImageKey equals
    ''' cIcoComponentFolder.
    ''' </summary>
    Private Sub SaveInputOptions()
        Try
            If TreeViewData.SelectedNode Is Nothing Then Return
            If TreeViewData.SelectedNode.Tag Is Nothing Then Return
            If Not TreeViewData.SelectedNode.Parent.ImageKey = cIcoComponentFolder Then Return

            LogIt("Ask to save Component Input Options of the current tree item: " & TreeViewData.SelectedNode.Text, False)
            Dim lvalues As New Dictionary(Of String, String)
            If Not lvalues Is Nothing Then
                ' The flags are joined with "]|[" in a fixed order: Dates, Amount, Notes,
                ' Reminder, Frozen. For example, "True]|[False]|[True]|[True]|[False" means dates
                ' shown, amount hidden and columns not frozen. Any code reading this string must
                ' split it in the same order.
                lvalues.Add(ColInputOptions, ToolBarComponentInOptionDates.Checked.ToString & "]|[" &
                                             ToolBarComponentInOptionAmount.Checked.ToString & "]|[" &
                                             ToolBarComponentInOptionNotes.Checked.ToString & "]|[" &
                                             ToolBarComponentInOptionReminder.Checked.ToString & "]|[" &
                                             ToolBarComponentInOptionFrozen.Checked.ToString)
                If Not UpateComponentValues(lvalues, TreeViewData.SelectedNode.Tag.ToString) Then
                    ErrorListMgnt.AddError("Error on saving Input options in database.", False, False, True, True, TypeOfLog.Exclamation)
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- saving Input Component options operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Each option handler flips the check mark itself, applies the display change, and then saves
    ''' all options. This one also marks the form busy while the columns are refrozen.
    ''' </summary>
    Private Sub ToolBarComponentInOptionFrozen_Click(sender As Object, e As EventArgs) Handles ToolBarComponentInOptionFrozen.Click
        Try
            BusyMgnt.Busy(Nothing, False, False)
            ToolBarComponentInOptionFrozen.Checked = Not ToolBarComponentInOptionFrozen.Checked
            SetInputDisplayFrozen()
            SaveInputOptions()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Input Component columns frozen operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        Finally
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Same toggle, apply and save order as the Frozen handler, for the date columns, without the
    ''' busy marker.
    ''' </summary>
    Private Sub ToolBarComponentInOptionDates_Click(sender As Object, e As EventArgs) Handles ToolBarComponentInOptionDates.Click
        Try
            ToolBarComponentInOptionDates.Checked = Not ToolBarComponentInOptionDates.Checked
            SetInputDisplayDate()
            SaveInputOptions()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Input Component Dates operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Exclamation)
        End Try
    End Sub

#End Region

#End Region

End Class
