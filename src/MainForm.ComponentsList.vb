' Adds the Components grid behaviour to the main form: a search dialog that finds and selects a
' row by ID, exports of the grid to CSV, JSON, Excel and XML, a toggle for the right split panel,
' and column display options saved to the SQLite table "OptionsComponents". The search and export
' handlers raise the shared StopTimer flag while they run and clear it in a Finally block. The
' options follow a fixed cycle: ReadComponentsOptions sets defaults and loads the stored values,
' or writes the defaults when nothing is stored, then applies every display setter. Each option
' click handler flips its item, applies the matching setter and saves all nine options again.
' Failures are not thrown; they go to ErrorListMgnt.
#Region "Imports"

Imports System.Drawing.Imaging
Imports System.ComponentModel

Imports LibraryGlobal
Imports LibraryTool
Imports LibrarySQLite

#End Region

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Fields - Components - Search, save data"

    ''' <summary>
    ''' Opens GridViewSearchDialog over DataGridComponents, naming the ID column as the row key. On
    ''' OK it reads the ID of the chosen result row, finds the row with that ID in the main grid,
    ''' selects it and scrolls to it. StopTimer stays True for the whole operation and the Finally
    ''' block resets it.
    ''' </summary>
    Private Sub ToolBarAllComponentsSearch_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsSearch.Click

        ' Raised before the Try block so it covers the dialog and the selection, and the Finally
        ' block clears it even when an exception occurs.
        StopTimer = True

        Dim searchDialog As GridViewSearchDialog = Nothing

        Try
            ' When the grid is empty, no dialog opens and only the Finally cleanup runs.
            If DataGridComponents.RowCount > 0 Then
                searchDialog = New GridViewSearchDialog(LogActivity, False)
                If searchDialog IsNot Nothing Then

                    ' The same column name tells the dialog which column identifies rows, and is
                    ' later used to read the ID back from the dialog's result grid.
                    Dim colID As String = ColumnComponentsID.Name

                    searchDialog.theGrid(False) = DataGridComponents
                    searchDialog.theIdCol = colID

                    If (searchDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                        BusyMgnt.Busy()
                        ' A negative selectIndex means no result row was chosen. The Contains
                        ' check guards the Cells(colID) lookup below, which would throw if the
                        ' result grid had no such column.
                        If searchDialog.selectIndex >= 0 AndAlso searchDialog.DataGVresult.Columns.Contains(colID) Then

                            ' If the cell value is Nothing, ToString throws and the Catch block
                            ' logs the error; no row gets selected.
                            Dim uid As String = searchDialog.DataGVresult.Rows(searchDialog.selectIndex).Cells(colID).Value.ToString()
                            LogIt("Selected row from Component search result: [" & uid & "] " & searchDialog.selectIndex)

                            ' Clears the current selection first, so the found row ends up as the
                            ' only selected row.
                            GridViewMgnt.UnselectedRowsToFalse(DataGridComponents)
                            ' The row is matched by its ID value rather than by the result index,
                            ' because row positions in the result grid differ from those in the
                            ' main grid. A negative return means no match, and the selection then
                            ' stays cleared.
                            Dim indexRow As Integer = GridViewMgnt.SearchRowFromColumn(uid, ColumnComponentsID.Index, DataGridComponents)
                            If indexRow >= 0 Then
                                DataGridComponents.Rows(indexRow).Selected = True
                                ' The row is forced visible in case it was hidden, so the scroll
                                ' below can bring it into view.
                                DataGridComponents.Rows(indexRow).Visible = True

                                ' Scrolls only when the row is off screen, so the view does not
                                ' jump when the row is already shown.
                                If DataGridComponents.Rows(indexRow).Displayed = False Then
                                    DataGridComponents.FirstDisplayedScrollingRowIndex = indexRow
                                End If

                            End If

                        End If

                    End If

                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- searching in main Components table operation failed.|" _
                                   & ex.Message, False)

        Finally
            ' Disposed here because a form shown with ShowDialog is not disposed when it closes.
            ' The check covers the case where the constructor threw before assignment.
            If searchDialog IsNot Nothing Then
                searchDialog.Dispose()
            End If
            searchDialog = Nothing

            StopTimer = False
            BusyMgnt.NotBusy()

        End Try

    End Sub

    ''' <summary>
    ''' Shared by both CSV toolbar entries. It asks a yes/no question using message 11 of the
    ''' current language and passes the answer to ExportGridToCSV as the third argument. The export
    ''' title is the components label text followed by "Export".
    ''' </summary>
    Private Sub ExportAllComponentsToCSV()

        StopTimer = True

        Try
            ' An empty grid exports nothing, and the question is not asked.
            If DataGridComponents.RowCount > 0 Then
                GridViewMgnt.ExportGridToCSV(DataGridComponents, LabelTitleComponents.Text & "Export",
                                             DialogMgnt.DialogTrueFalse(LanguageMgnt.currentLanguage.GetMessage(11)))
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting all Component records operation failed: " & LabelTitleComponents.Text _
                                   & "|" & ex.Message, False)

        Finally
            StopTimer = False

        End Try

    End Sub

    ''' <summary>
    ''' ButtonClick fires when the face of the split button is clicked, not one of its drop-down
    ''' items, so the default export is CSV.
    ''' </summary>
    Private Sub ToolBarAllComponentsExport_ButtonClick(sender As Object, e As EventArgs) Handles ToolBarAllComponentsExport.ButtonClick

        Try
            ExportAllComponentsToCSV()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting all Component records operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    ''' <summary>
    ''' The CSV menu entry takes the same path as the split-button face.
    ''' </summary>
    Private Sub ToolBarAllComponentsExportCSV_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsExportCSV.Click

        Try
            ExportAllComponentsToCSV()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting Component table to CSV operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    ''' <summary>
    ''' The JSON export also receives TableComponents along with the grid. An empty grid is skipped,
    ''' and StopTimer is cleared on every exit.
    ''' </summary>
    Private Sub ToolBarAllComponentsExportJSON_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsExportJSON.Click

        StopTimer = True

        Try
            If DataGridComponents.RowCount > 0 Then
                GridViewMgnt.ExportGridToJSON(DataGridComponents, TableComponents, LabelTitleComponents.Text & "Export")
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting Components table to JSON operation failed.|" _
                                   & ex.Message, False)

        Finally
            StopTimer = False

        End Try

    End Sub

    ''' <summary>
    ''' The Excel export passes a fixed True as its third argument. It follows the same empty-grid
    ''' and StopTimer rules as the other exports.
    ''' </summary>
    Private Sub ToolBarAllComponentsExportExcel_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsExportExcel.Click

        StopTimer = True

        Try
            If DataGridComponents.RowCount > 0 Then
                GridViewMgnt.ExportGridToExcel(DataGridComponents, LabelTitleComponents.Text & "Export", True)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting Components table to MS Excel operation failed.|" _
                                   & ex.Message, False)

        Finally
            StopTimer = False

        End Try

    End Sub

    ''' <summary>
    ''' The XML export uses the same arguments as the JSON export: the grid, TableComponents and the
    ''' "Export"-suffixed title.
    ''' </summary>
    Private Sub ToolBarAllComponentsExportXML_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsExportXML.Click

        StopTimer = True

        Try
            If DataGridComponents.RowCount > 0 Then
                GridViewMgnt.ExportGridToXML(DataGridComponents, TableComponents, LabelTitleComponents.Text & "Export")
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting Components table to XML operation failed.|" _
                                   & ex.Message, False)

        Finally
            StopTimer = False

        End Try

    End Sub

    ''' <summary>
    ''' Shows or hides the right panel. Both collapsed states are then saved under the "Splitter"
    ''' section, keyed by the container name plus a suffix, so the stored pair matches the control
    ''' after the toggle.
    ''' </summary>
    Private Sub ToolBarComponentsSplitRight_Click(sender As Object, e As EventArgs) Handles ToolBarComponentsSplitRight.Click

        Try
            SplitContainerComponents.Panel2Collapsed = Not SplitContainerComponents.Panel2Collapsed

            PreferencesMgnt.SetPreferences(SplitContainerComponents.Name & "Panel1Collapsed", SplitContainerComponents.Panel1Collapsed, "Splitter")
            PreferencesMgnt.SetPreferences(SplitContainerComponents.Name & "Panel2Collapsed", SplitContainerComponents.Panel2Collapsed, "Splitter")

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- hiding the Graph of all Components operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

#End Region

#Region "Fields - Components - Display options"

    ''' <summary>
    ''' Works by column position, so whichever columns sit at indexes 0 and 1 are the ones frozen or
    ''' unfrozen. An index out of range is caught and logged.
    ''' </summary>
    Private Sub SetDisplayComponentFrozen()

        Try
            DataGridComponents.Columns(1).Frozen = ToolBarAllComponentsOptionFrozen.Checked
            DataGridComponents.Columns(0).Frozen = ToolBarAllComponentsOptionFrozen.Checked

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- frozing Components Columns operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    Private Sub SetDisplayComponentBarcode()

        Try
            Me.ColumnComponentsBarCode.Visible = Me.ToolBarAllComponentsOptionBarcode.Checked

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Components Barcode operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    ''' <summary>
    ''' The warehouse chart button is enabled only while the warehouse column is shown, so that
    ''' chart cannot be picked for a hidden column.
    ''' </summary>
    Private Sub SetDisplayComponentWarehouse()

        Try
            Me.ColumnComponentsWharehouse.Visible = Me.ToolBarAllComponentsOptionWarehouse.Checked
            Me.ToolBarAllComponentsChartWarehouse.Enabled = Me.ToolBarAllComponentsOptionWarehouse.Checked

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Components Warehouse operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    Private Sub SetDisplayComponentRefInternal()

        Try
            Me.ColumnComponentsRefInternal.Visible = Me.ToolBarAllComponentsOptionRefInternal.Checked

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Components Internal Ref. operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    Private Sub SetDisplayComponentRefExternal()

        Try
            Me.ColumnComponentsRefExternal.Visible = Me.ToolBarAllComponentsOptionRefExternal.Checked

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Components External Ref. operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    Private Sub SetDisplayComponentDateAlert()

        Try
            Me.ColumnComponentsAlertDate.Visible = Me.ToolBarAllComponentsOptionDateAlert.Checked

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Components Date Alert operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    ''' <summary>
    ''' One option drives both category columns and both category chart buttons together.
    ''' </summary>
    Private Sub SetDisplayComponentCategories()

        Try
            Me.ColumnComponentsCategory1.Visible = Me.ToolBarAllComponentsOptionCategory.Checked
            Me.ColumnComponentsCategory2.Visible = Me.ToolBarAllComponentsOptionCategory.Checked
            Me.ToolBarAllComponentsChartCategory1.Enabled = Me.ToolBarAllComponentsOptionCategory.Checked
            Me.ToolBarAllComponentsChartCategory2.Enabled = Me.ToolBarAllComponentsOptionCategory.Checked

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Components Categories operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    ''' <summary>
    ''' One option drives four amount columns, the amount toolbar item with its separator, and four
    ''' amount chart buttons. Hiding it removes all of them at once.
    ''' </summary>
    Private Sub SetDisplayComponentAmount()

        Try
            Me.ColumnComponentsInputSum.Visible = Me.ToolBarAllComponentsOptionAmount.Checked
            Me.ColumnComponentsOutputSum.Visible = Me.ToolBarAllComponentsOptionAmount.Checked
            Me.ColumnComponentsResidual.Visible = Me.ToolBarAllComponentsOptionAmount.Checked
            Me.ColumnComponentsMargin.Visible = Me.ToolBarAllComponentsOptionAmount.Checked
            Me.ToolBarAllComponentsAmount.Visible = Me.ToolBarAllComponentsOptionAmount.Checked
            Me.ToolBarAllComponentsSeparator2.Visible = Me.ToolBarAllComponentsOptionAmount.Checked
            Me.ToolBarAllComponentsChartAmountInput.Enabled = Me.ToolBarAllComponentsOptionAmount.Checked
            Me.ToolBarAllComponentsChartAmountOutput.Enabled = Me.ToolBarAllComponentsOptionAmount.Checked
            Me.ToolBarAllComponentsChartAmountResidual.Enabled = Me.ToolBarAllComponentsOptionAmount.Checked
            Me.ToolBarAllComponentsChartAmountMargin.Enabled = Me.ToolBarAllComponentsOptionAmount.Checked

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Components Amount operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    Private Sub SetDisplayComponentChanged()

        Try
            Me.ColumnComponentsChanged.Visible = Me.ToolBarAllComponentsOptionDateChanged.Checked

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Components Changed Date operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when every stored option was read. When the table is missing or empty, it
    ''' returns the result of saving the defaults. It returns False after an exception.
    ''' </summary>
    Private Function ReadComponentsOptions() As Boolean

        ReadComponentsOptions = False

        Try
            LogIt("Reading Components options from DB...")

            ' Defaults set before the database read, so any option that is never loaded keeps a
            ' defined value: Frozen, Barcode, DateAlert, Amount and DateChanged on; Warehouse,
            ' RefInternal, RefExternal and Category off.
            Me.ToolBarAllComponentsOptionFrozen.Checked = True
            Me.ToolBarAllComponentsOptionBarcode.Checked = True
            Me.ToolBarAllComponentsOptionWarehouse.Checked = False
            Me.ToolBarAllComponentsOptionRefInternal.Checked = False
            Me.ToolBarAllComponentsOptionRefExternal.Checked = False
            Me.ToolBarAllComponentsOptionDateAlert.Checked = True
            Me.ToolBarAllComponentsOptionCategory.Checked = False
            Me.ToolBarAllComponentsOptionAmount.Checked = True
            Me.ToolBarAllComponentsOptionDateChanged.Checked = True

            ' Keys are the toolbar item names and values are the text stored by
            ' SaveComponentsOptions.
            Dim optionsDB As Dictionary(Of String, String) = SQLiteData.GetSQLiteTableContentList(Me.DefaultDatabase, Me.DefaultPassword, "OptionsComponents")

            ' A Nothing result or zero entries means nothing is stored yet. The defaults above are
            ' written so that the next read finds all nine keys. The Finally block still applies
            ' them to the grid.
            If optionsDB Is Nothing Then
                Return SaveComponentsOptions()
            End If

            If optionsDB.Count <= 0 Then
                Return SaveComponentsOptions()
            End If

            ' Only Frozen is checked with ContainsKey. For every other item, a missing key throws
            ' KeyNotFoundException; the Catch block logs it, that item and the ones after it keep
            ' their defaults, and the function returns False.
            If optionsDB.ContainsKey(Me.ToolBarAllComponentsOptionFrozen.Name) Then
                ' The String value is converted to Boolean implicitly. "True" or "False", as
                ' written by SaveComponentsOptions, converts back, so a stored "False" unchecks
                ' the item. Any other text throws and is caught below.
                Me.ToolBarAllComponentsOptionFrozen.Checked = optionsDB(Me.ToolBarAllComponentsOptionFrozen.Name)
            End If

            Me.ToolBarAllComponentsOptionBarcode.Checked = optionsDB(Me.ToolBarAllComponentsOptionBarcode.Name)
            Me.ToolBarAllComponentsOptionWarehouse.Checked = optionsDB(Me.ToolBarAllComponentsOptionWarehouse.Name)

            Me.ToolBarAllComponentsOptionRefInternal.Checked = optionsDB(Me.ToolBarAllComponentsOptionRefInternal.Name)
            Me.ToolBarAllComponentsOptionRefExternal.Checked = optionsDB(Me.ToolBarAllComponentsOptionRefExternal.Name)

            Me.ToolBarAllComponentsOptionDateAlert.Checked = optionsDB(Me.ToolBarAllComponentsOptionDateAlert.Name)
            Me.ToolBarAllComponentsOptionCategory.Checked = optionsDB(Me.ToolBarAllComponentsOptionCategory.Name)

            Me.ToolBarAllComponentsOptionAmount.Checked = optionsDB(Me.ToolBarAllComponentsOptionAmount.Name)
            Me.ToolBarAllComponentsOptionDateChanged.Checked = optionsDB(Me.ToolBarAllComponentsOptionDateChanged.Name)

            Return True

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- saving Components options operation failed.|" _
                                   & ex.Message, False)

        Finally
            ' Runs on every exit, including the early Return paths and exceptions, so column
            ' visibility and freezing always match the checked states, whether they were loaded or
            ' left at defaults.
            SetDisplayComponentFrozen()
            SetDisplayComponentBarcode()
            SetDisplayComponentWarehouse()
            SetDisplayComponentRefInternal()
            SetDisplayComponentRefExternal()
            SetDisplayComponentDateAlert()
            SetDisplayComponentCategories()
            SetDisplayComponentAmount()
            SetDisplayComponentChanged()

        End Try

    End Function

    ''' <summary>
    ''' Writes the checked state of all nine option items to "OptionsComponents" as name/value pairs
    ''' in the columns columnlabel and columnvalue. It returns True only when a database path is set
    ''' and the write succeeds.
    ''' </summary>
    Private Function SaveComponentsOptions() As Boolean

        ' Assigning to the function name sets the default result, so every path that does not
        ' reach Return True yields False.
        SaveComponentsOptions = False

        Try
            ' Len returns 0 for both an empty and a Nothing path. In that case nothing is saved,
            ' no error is logged, and the result is False.
            If Len(Me.DefaultDatabase) > 0 Then
                LogIt("Saving Components options to DB...")

                Dim optionsDB As Dictionary(Of String, String) = New Dictionary(Of String, String)
                If optionsDB IsNot Nothing Then

                    ' Values are Boolean.ToString(), that is "True" or "False", which is the form
                    ' ReadComponentsOptions converts back.
                    optionsDB.Add(Me.ToolBarAllComponentsOptionBarcode.Name, Me.ToolBarAllComponentsOptionBarcode.Checked.ToString())
                    optionsDB.Add(Me.ToolBarAllComponentsOptionWarehouse.Name, Me.ToolBarAllComponentsOptionWarehouse.Checked.ToString())
                    optionsDB.Add(Me.ToolBarAllComponentsOptionRefInternal.Name, Me.ToolBarAllComponentsOptionRefInternal.Checked.ToString())
                    optionsDB.Add(Me.ToolBarAllComponentsOptionRefExternal.Name, Me.ToolBarAllComponentsOptionRefExternal.Checked.ToString())
                    optionsDB.Add(Me.ToolBarAllComponentsOptionDateAlert.Name, Me.ToolBarAllComponentsOptionDateAlert.Checked.ToString())
                    optionsDB.Add(Me.ToolBarAllComponentsOptionCategory.Name, Me.ToolBarAllComponentsOptionCategory.Checked.ToString())
                    optionsDB.Add(Me.ToolBarAllComponentsOptionAmount.Name, Me.ToolBarAllComponentsOptionAmount.Checked.ToString())
                    optionsDB.Add(Me.ToolBarAllComponentsOptionDateChanged.Name, Me.ToolBarAllComponentsOptionDateChanged.Checked.ToString())
                    ' The order of entries does not matter, because ReadComponentsOptions looks up
                    ' each key by item name.
                    optionsDB.Add(Me.ToolBarAllComponentsOptionFrozen.Name, Me.ToolBarAllComponentsOptionFrozen.Checked.ToString())

                    ' A failed write is logged but not thrown. Callers that ignore the result keep
                    ' the new display state even though it was not stored.
                    If Not SQLiteData.SetSQListRecords(Me.DefaultDatabase, Me.DefaultPassword, "OptionsComponents", optionsDB, "columnlabel", "columnvalue") Then
                        ErrorListMgnt.AddError("Error on saving Components options in database.", False)
                    Else
                        Return True
                    End If

                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- saving Components options operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Function

    ''' <summary>
    ''' Unlike the other option handlers, this one wraps the work in Busy/NotBusy, and the Finally
    ''' block clears the busy state on every exit.
    ''' </summary>
    Private Sub ToolBarAllComponentsOptionFrozen_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsOptionFrozen.Click

        Try
            BusyMgnt.Busy()

            ' Checked is flipped here, before the setter reads it. The setter and the save must
            ' follow the flip, or the grid and the database would hold the old state.
            ToolBarAllComponentsOptionFrozen.Checked = Not ToolBarAllComponentsOptionFrozen.Checked

            SetDisplayComponentFrozen()
            SaveComponentsOptions()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Components columns frozen operation failed.|" _
                                   & ex.Message, False)

        Finally
            BusyMgnt.NotBusy()

        End Try

    End Sub

    ''' <summary>
    ''' Same toggle, apply, save order as the other option handlers. A save failure is only logged,
    ''' and the column stays as displayed.
    ''' </summary>
    Private Sub ToolBarAllComponentsOptionBarcode_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsOptionBarcode.Click

        Try
            Me.ToolBarAllComponentsOptionBarcode.Checked = Not ToolBarAllComponentsOptionBarcode.Checked

            SetDisplayComponentBarcode()
            SaveComponentsOptions()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Components Barcode display operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    ''' <summary>
    ''' Toggling the warehouse option also enables or disables the warehouse chart button through
    ''' SetDisplayComponentWarehouse.
    ''' </summary>
    Private Sub ToolBarAllComponentsOptionWarehouse_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsOptionWarehouse.Click

        Try
            Me.ToolBarAllComponentsOptionWarehouse.Checked = Not Me.ToolBarAllComponentsOptionWarehouse.Checked

            SetDisplayComponentWarehouse()
            SaveComponentsOptions()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Components Warehouse display operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    ''' <summary>
    ''' Only the internal reference column changes; no other controls depend on this option.
    ''' </summary>
    Private Sub ToolBarAllComponentsOptionRefInternal_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsOptionRefInternal.Click

        Try
            Me.ToolBarAllComponentsOptionRefInternal.Checked = Not Me.ToolBarAllComponentsOptionRefInternal.Checked

            SetDisplayComponentRefInternal()
            SaveComponentsOptions()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Components Internal Ref. display operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    ''' <summary>
    ''' Only the external reference column changes; no other controls depend on this option.
    ''' </summary>
    Private Sub ToolBarAllComponentsOptionRefExternal_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsOptionRefExternal.Click

        Try
            Me.ToolBarAllComponentsOptionRefExternal.Checked = Not Me.ToolBarAllComponentsOptionRefExternal.Checked

            SetDisplayComponentRefExternal()
            SaveComponentsOptions()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Components External Ref. display operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    ''' <summary>
    ''' Only the alert date column changes; no other controls depend on this option.
    ''' </summary>
    Private Sub ToolBarAllComponentsOptionDateAlert_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsOptionDateAlert.Click

        Try
            Me.ToolBarAllComponentsOptionDateAlert.Checked = Not Me.ToolBarAllComponentsOptionDateAlert.Checked

            SetDisplayComponentDateAlert()
            SaveComponentsOptions()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Components Date Alerte display operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    ''' <summary>
    ''' Turning categories off hides both category columns and disables both category chart buttons.
    ''' </summary>
    Private Sub ToolBarAllComponentsOptionCategory_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsOptionCategory.Click

        Try
            Me.ToolBarAllComponentsOptionCategory.Checked = Not Me.ToolBarAllComponentsOptionCategory.Checked

            SetDisplayComponentCategories()
            SaveComponentsOptions()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Components Categories operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    ''' <summary>
    ''' Turning amounts off also hides the amount toolbar item and its separator, not just the grid
    ''' columns.
    ''' </summary>
    Private Sub ToolBarAllComponentsOptionAmount_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsOptionAmount.Click

        Try
            Me.ToolBarAllComponentsOptionAmount.Checked = Not Me.ToolBarAllComponentsOptionAmount.Checked

            SetDisplayComponentAmount()
            SaveComponentsOptions()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Components Amount operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    ''' <summary>
    ''' Only the changed-date column changes; no other controls depend on this option.
    ''' </summary>
    Private Sub ToolBarAllComponentsOptionDateChanged_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsOptionDateChanged.Click

        Try
            Me.ToolBarAllComponentsOptionDateChanged.Checked = Not Me.ToolBarAllComponentsOptionDateChanged.Checked

            SetDisplayComponentChanged()
            SaveComponentsOptions()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- setting Components Changed Date operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

#End Region

#Region "Fields - Components - Selected Rows, Mouse clicks, key up and grid manipulation"

    Private Sub DataGridComponents_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridComponents.CellContentClick

    End Sub

    ''' <summary>
    ''' Saves the sort configuration for the clicked column through GridViewMgnt. Because the sort
    ''' can move the selected row off screen, it then scrolls the first selected row back into view.
    ''' </summary>
    Private Sub DataGridComponents_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridComponents.ColumnHeaderMouseClick

        Try
            GridViewMgnt.SaveSortConfDGV(DataGridComponents, e.ColumnIndex)

            If Me.DataGridComponents.SelectedRows.Count > 0 Then
                ' Scrolls only when that row is not displayed, so a visible selection does not
                ' move the view.
                If Me.DataGridComponents.SelectedRows(0).Displayed = False Then
                    Me.DataGridComponents.FirstDisplayedScrollingRowIndex = Me.DataGridComponents.SelectedRows(0).Index
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- clicking header Components grid operation failed: " & e.RowIndex _
                                   & "|" & ex.Message, False)

        End Try

    End Sub

    ''' <summary>
    ''' Sends grid data errors to the shared handler in GridViewMgnt. A DataGridView with a
    ''' DataError handler does not show its default error dialog.
    ''' </summary>
    Private Sub DataGridComponents_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridComponents.DataError

        Try
            GridViewMgnt.DataErrorDGV(sender, e)

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- Components table operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

    ''' <summary>
    ''' Key releases go to the shared DGVkeyUpSearch routine in GridViewMgnt, which receives the
    ''' grid and the key event.
    ''' </summary>
    Private Sub DataGridComponents_KeyUp(sender As Object, e As KeyEventArgs) Handles DataGridComponents.KeyUp

        Try
            GridViewMgnt.DGVkeyUpSearch(DataGridComponents, e)

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- Components grid key up operation failed.|" _
                                   & ex.Message, False)

        End Try

    End Sub

#End Region

End Class
