Imports System.ComponentModel
Imports LibrarySQLite

Imports LibraryGlobal
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.DialogMgnt
Imports LibraryGlobal.BusyMgnt
Imports LibraryGlobal.FileSystemLib
Imports LibraryGlobal.GridViewMgnt
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.PreferencesMgnt
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.LicenceKeyManagement
Imports LibraryGlobal.TreeMgnt

Imports System.IO
Imports System.Windows.Forms

Partial Public Class MainForm
    Inherits Form

#Region "Menu File"

    Private Sub FileMenuItemImportSTK_Click(sender As Object, e As EventArgs) Handles FileMenuItemImportSTK.Click

        ' The flag stays raised for the whole import, and the Finally block clears it on every way
        ' out, including each early Exit Sub below.
        StopTimer = True

        Dim theImportDialog As ImportMgnt.ImportCSVMgnt = Nothing
        Dim theSearchNode As TreeNode = Nothing

        Try

            ' The root is selected first. The search below then looks under the root for the child
            ' carrying the components folder icon, and that child becomes the parent of every
            ' component created by this import.
            TreeViewData.SelectedNode = TreeViewData.Nodes(0)

            theSearchNode = SearchNodeChildImage(cIcoComponentFolder, TreeViewData.Nodes.Item(0))
            If theSearchNode Is Nothing Then
                AddError("StockPosition- looking for the Components root from tree nodes operation failed.|" & FileMenuItemImportSTK.Text)
                Exit Sub
            End If

            ' LogActivity is handed to the dialog, which reads the CSV file and exposes the parsed
            ' rows in theDataResult and the chosen path in theFile.
            theImportDialog = New ImportMgnt.ImportCSVMgnt(LogActivity)
            If theImportDialog Is Nothing Then
                AddError("StockPosition- allocating import CSV dialog operation failed.|" & FileMenuItemImportSTK.Text)
                Exit Sub
            End If

            ' Four header labels (messages 60, 61, 64 and 65) go into the four slots 0 to 3 of
            ' theLabels.
            Dim theLabels(3) As String
            Dim theLabelIndex As Integer = 0
            For Each LabelValue In {60, 61, 64, 65}     ' Labels: column's label
                theLabels.SetValue(GetFormMessage(TheFormName, LabelValue), theLabelIndex)
                theLabelIndex += 1
            Next

            ' Keys 0 to 16 map to messages 60 to 76. That makes 17 column labels, matching the
            ' exact column count checked after the dialog closes.
            Dim theLabelList As New Dictionary(Of Integer, String)     ' Labels: List of columns's label
            theLabelIndex = 0
            For LabelIndex = 60 To 76  ' Labels: List of columns's label
                theLabelList.Add(theLabelIndex, GetFormMessage(TheFormName, LabelIndex))
                theLabelIndex += 1
            Next

            ' A False result from Display, a missing result table or a table with no rows ends the
            ' import before anything is written.
            If Not theImportDialog.Display(theLabelList, theLabels, Nothing, FileMenuItemImportSTK.Text) Then
                Exit Sub
            End If

            If theImportDialog.theDataResult Is Nothing Then
                Exit Sub
            End If

            If theImportDialog.theDataResult.Rows.Count <= 0 Then
                Exit Sub
            End If

            ' Every column index used below, up to 16, relies on this exact count of 17. A file
            ' with 16 or 18 columns is rejected as a whole.
            If theImportDialog.theDataResult.Columns.Count <> 17 Then
                AddError("StockPosition- data import process needs 17 columns, please check file's content before importing: " &
                         theImportDialog.theDataResult.Columns.Count & "|" & theImportDialog.theFile)
                Exit Sub
            End If

            ' The busy state set here is cleared by NotBusy in the Finally block.
            Busy("Import... " & theImportDialog.theFile)

            Dim DictionaryOfComponent As Dictionary(Of Integer, String)
            ' Component ids and names are read once, before the loop. If the read fails, an empty
            ' dictionary is used instead, so each name in the file is treated as new and created.
            DictionaryOfComponent = SQLiteData.GetSQLiteColumnContent(DefaultDatabase, DefaultPassword, TableComponents, "componentid,namelabel")
            If DictionaryOfComponent Is Nothing Then
                LogIt("StockPosition- getting components id list operation failed: " & DefaultDatabase)
                DictionaryOfComponent = New Dictionary(Of Integer, String)
                If DictionaryOfComponent Is Nothing Then
                    AddError("StockPosition- allocating import id list operation failed: Components|" & DefaultDatabase)
                    Exit Sub
                End If
            End If

            ' Looking for the file content list 
            For Each theDataRowImported As DataRow In theImportDialog.theDataResult.Rows()

                ' Stays Nothing until a name match or a creation fills it. Len(Nothing) is 0, so
                ' the "not found" test below covers it.
                Dim theComponentId As String = Nothing

                ' The status text shows the upper-cased component name of the row being processed.
                Busy("Import... " & UCase(theDataRowImported(0).ToString))

                ' Each value is taken as an id, "]|[", then a name, the same form this loop adds
                ' for new components. The names are compared upper-cased, so "resistor" in the
                ' file matches a stored "Resistor", and the part before the separator becomes
                ' theComponentId.
                For Each theLine As String In DictionaryOfComponent.Values
                    If UCase(Split(theLine, "]|[")(1)) = UCase(theDataRowImported(0).ToString) Then
                        theComponentId = Split(theLine, "]|[")(0)
                        Exit For
                    End If
                Next

                ' Adding Component if not present
                If Len(theComponentId) <= 0 Then

                    ' Init previous values 
                    InitAllComponentValues()

                    ' Setting values 
                    TextBarCodeComponent.Text = theDataRowImported(2).ToString
                    ' The form fields are filled from columns 2, 3 and 10 to 14 between
                    ' InitAllComponentValues and SetComponentValues. The alert date and the alert
                    ' quantity are only set when the cell holds a valid date or number.
                    TextWarehouseComponent.Text = theDataRowImported(3).ToString
                    If IsDate(theDataRowImported(10).ToString) Then
                        CheckDateAlertComponent.Checked = True
                        DateTimeAlertComponent.Value = CDate(theDataRowImported(10).ToString)
                    End If
                    If IsNumeric(theDataRowImported(11).ToString) Then
                        ToolBarComponentAlertQuantity.Text = theDataRowImported(11).ToString
                    End If
                    ToolBarDescriptionLinkImage.Tag = theDataRowImported(12).ToString
                    ToolBarDescriptionLinkWeb.Tag = theDataRowImported(13).ToString
                    ToolBarDescriptionLinkFile.Tag = theDataRowImported(14).ToString

                    ' Column 0 is the component name. An empty id back means creation failed; the
                    ' error is recorded and the rest of this row, including any movement, is
                    ' skipped.
                    theComponentId = SetComponentValues(theDataRowImported(0).ToString, cIcoComponent, Nothing)
                    If Len(theComponentId) <= 0 Then
                        AddError("StockPosition- adding new domain operation failed.|" & theDataRowImported(0).ToString)
                        Continue For
                    End If

                    ' Updating the temporary component list
                    DictionaryOfComponent.Add(DictionaryOfComponent.Count + 1, theComponentId & "]|[" & theDataRowImported(0).ToString)

                    ' Updating tree node
                    TreeViewData.BeginUpdate()
                    ' The new node goes under the components folder found at the start. Its Tag
                    ' holds the id, and both image keys use the component icon.
                    Dim theNewNode As TreeNode = theSearchNode.Nodes.Add(theDataRowImported(0).ToString)
                    If theNewNode IsNot Nothing Then
                        theNewNode.Tag = theComponentId
                        theNewNode.ImageKey = cIcoComponent
                        theNewNode.SelectedImageKey = cIcoComponent
                    End If
                    TreeViewData.EndUpdate()
                    TreeViewData.Refresh()

                End If

                ' Adding input/output/domain if not present
                If IsNumeric(theDataRowImported(1).ToString) Then
                    ' Column 1 picks the record type: -1 is an input, 0 is an output and 1 is a
                    ' domain update. Any other number matches no Case and the row adds nothing
                    ' more, and a non-numeric value skips this block entirely.
                    Select Case CInt(theDataRowImported(1).ToString)

                        Case -1     ' Input

                            ' One string slot is made per input grid column. The assignments below
                            ' fill slots 0 to 10, so the grid is expected to have at least 11
                            ' columns.
                            Dim theComponentValues(DataGridComponentIn.ColumnCount - 1) As String

                            theComponentValues.SetValue("", 0)
                            ' The quantity defaults to "1" and is replaced by column 4 only when
                            ' that is numeric. Likewise the date defaults to today and is replaced
                            ' by column 5 only when that parses as a date.
                            theComponentValues.SetValue("1", 1)
                            If IsNumeric(theDataRowImported(4).ToString) Then
                                theComponentValues.SetValue(theDataRowImported(4).ToString, 1)
                            End If
                            theComponentValues.SetValue(Now.ToShortDateString, 2)
                            If IsDate(theDataRowImported(5).ToString) Then
                                theComponentValues.SetValue(theDataRowImported(5).ToString, 2)
                            End If
                            theComponentValues.SetValue(theDataRowImported(6).ToString, 3)
                            theComponentValues.SetValue(theDataRowImported(7).ToString, 4)
                            theComponentValues.SetValue(theDataRowImported(9).ToString, 5)
                            theComponentValues.SetValue("0", 6)
                            theComponentValues.SetValue("", 7)
                            ' Column 16 goes into slot 7 only when it is a date strictly later
                            ' than the movement date in slot 2. An equal or earlier date leaves
                            ' slot 7 empty.
                            If IsDate(theDataRowImported(16).ToString) AndAlso
                                CDate(theDataRowImported(16).ToString) > CDate(theComponentValues(2)) Then
                                theComponentValues.SetValue(theDataRowImported(16).ToString, 7)
                            End If
                            theComponentValues.SetValue("Import " & Now.ToShortDateString, 8)
                            ' Slot 9 repeats the movement date chosen above, and slot 10 is always
                            ' today's date.
                            theComponentValues.SetValue(theComponentValues(2), 9)
                            theComponentValues.SetValue(Now.ToShortDateString, 10)

                            LogIt("Input... " & UCase(theDataRowImported(0).ToString) & " [" & theDataRowImported(4).ToString &
                                   " - " & theDataRowImported(6).ToString & " - " & theDataRowImported(5).ToString & "]")

                            ' The row is only added to the grid so the row-based check and save
                            ' routines can run on it. A -1 index means the add failed, and the row
                            ' is skipped without the removal below.
                            Dim theIndex As Integer = AddRowDGV(DataGridComponentIn, theComponentValues, False)
                            If theIndex = -1 Then
                                LogIt("Adding imported STK record in Input Table operation failed.")
                                Continue For
                            End If

                            ' The database write happens only when the content check accepts the
                            ' row. Either failure is logged and the import goes on with the next
                            ' row.
                            If CheckInputComponentRow(DataGridComponentIn.Rows(theIndex)) Then
                                If Not SetInputComponentToDB(DataGridComponentIn.Rows(theIndex), theComponentId) Then
                                    LogIt("Unable to import STK record in Input Table: adding database operation failed.")
                                End If
                            Else
                                LogIt("Unable to import STK record in Input Table: content check does not valid it.")
                            End If

                            ' The temporary row is removed whether or not it was saved, so the
                            ' imported rows never stay in the input grid.
                            DataGridComponentIn.Rows.Remove(DataGridComponentIn.Rows(theIndex))

                        ' The output layout differs from the input one. Slot 3 holds an optional
                        ' date, slot 5 takes column 8 instead of column 7, and slot 7 is "0".
                        Case 0      ' Output

                            Dim theComponentValues(DataGridComponentIn.ColumnCount - 1) As String

                            theComponentValues.SetValue("", 0)
                            theComponentValues.SetValue("1", 1)
                            If IsNumeric(theDataRowImported(4).ToString) Then
                                theComponentValues.SetValue(theDataRowImported(4).ToString, 1)
                            End If
                            theComponentValues.SetValue(Now.ToShortDateString, 2)
                            If IsDate(theDataRowImported(5).ToString) Then
                                theComponentValues.SetValue(theDataRowImported(5).ToString, 2)
                            End If
                            theComponentValues.SetValue("", 3)
                            ' Column 15 is split on "]|[" and its third part is used when it
                            ' exists and is a date. For example, a value with three parts whose
                            ' last part is a date fills slot 3. One or two parts, or a third part
                            ' that is not a date, leave slot 3 empty.
                            If Split(theDataRowImported(15).ToString, "]|[").Length > 2 AndAlso
                               IsDate(Split(theDataRowImported(15).ToString, "]|[")(2)) Then
                                theComponentValues.SetValue(Split(theDataRowImported(15).ToString, "]|[")(2), 3)
                            End If
                            theComponentValues.SetValue(theDataRowImported(6).ToString, 4)
                            theComponentValues.SetValue(theDataRowImported(8).ToString, 5)
                            theComponentValues.SetValue(theDataRowImported(9).ToString, 6)
                            theComponentValues.SetValue("0", 7)
                            theComponentValues.SetValue("Import " & Now.ToShortDateString, 8)
                            theComponentValues.SetValue(theComponentValues(2), 9)
                            theComponentValues.SetValue(Now.ToShortDateString, 10)

                            LogIt("Output... " & UCase(theDataRowImported(0).ToString) & " [" & theDataRowImported(4).ToString &
                                  " - " & theDataRowImported(6).ToString & " - " & theDataRowImported(5).ToString & "]")

                            ' As for inputs, the row lives in the output grid only long enough to
                            ' be checked and saved, and is removed afterwards.
                            Dim theIndex As Integer = AddRowDGV(DataGridComponentOut, theComponentValues, False)
                            If theIndex = -1 Then
                                LogIt("Adding imported STK record in Output Table operation failed.")
                                Continue For
                            End If

                            ' False is passed to the output check as its second argument. A
                            ' rejected or unsaved row is logged, not added to the error list.
                            If CheckOutputComponentRow(DataGridComponentOut.Rows(theIndex), False) Then
                                If Not SetOutputComponentToDB(DataGridComponentOut.Rows(theIndex), theComponentId) Then
                                    LogIt("Unable to import STK record in Output Table: adding database operation failed.")
                                End If
                            Else
                                LogIt("Unable to import STK record in Output Table: content check does not valid it.")
                            End If
                            DataGridComponentOut.Rows.Remove(DataGridComponentOut.Rows(theIndex))

                        Case 1      ' Domain

                            ' Update the domain when that is empty only. Val reads an empty or
                            ' non-numeric quantity or price as 0.
                            If Val(theDataRowImported(4).ToString) = 0 And Val(theDataRowImported(9).ToString) = 0 Then

                                ' Keys name the fields for UpateComponentValues. The alertdate and
                                ' alertquantity keys are left out when their columns do not hold a
                                ' valid date or number.
                                Dim theDictionry As New Dictionary(Of String, String)

                                theDictionry.Add("barcode", theDataRowImported(2).ToString)
                                theDictionry.Add("warehouse", theDataRowImported(3).ToString)
                                If IsDate(theDataRowImported(10).ToString) Then
                                    theDictionry.Add("alertdate", theDataRowImported(10).ToString)
                                End If
                                If IsNumeric(theDataRowImported(11).ToString) Then
                                    theDictionry.Add("alertquantity", theDataRowImported(11).ToString)
                                End If
                                theDictionry.Add("photolink", theDataRowImported(12).ToString)
                                theDictionry.Add("urllink", theDataRowImported(13).ToString)
                                theDictionry.Add("filelink", theDataRowImported(14).ToString)

                                LogIt("Domain... " & UCase(theDataRowImported(0).ToString) & " [" & theDataRowImported(2).ToString &
                                      " - " & theDataRowImported(10).ToString & " - " & theDataRowImported(11).ToString & "]")
                                ' theComponentId is the id matched by name or just created for
                                ' this row.
                                If Not UpateComponentValues(theDictionry, theComponentId) Then
                                    AddError("StockPosition- updating new domain operation failed.|" & theDataRowImported(0).ToString)
                                End If

                            Else
                                ' A domain row carrying a non-zero quantity (column 4) or price
                                ' (column 9) is refused and only logged.
                                LogIt("Unable to update STK Domain from unauthorized values: " & UCase(theDataRowImported(0).ToString) &
                                      " [" & theDataRowImported(2).ToString & " - " & theDataRowImported(4).ToString & " - " & theDataRowImported(9).ToString & "]")
                            End If

                    End Select

                End If

            Next

        Catch ex As Exception
            ' An exception stops the loop at the current row. Rows processed before it are not
            ' undone here.
            AddError("StockPosition- importing CSV Stock Conso database operation failed.|" & ex.Message)
        Finally

            If theImportDialog IsNot Nothing Then
                theImportDialog = Nothing
            End If

            ' The selection moves to the components folder when it was found, otherwise to the
            ' root node.
            If theSearchNode IsNot Nothing Then
                TreeViewData.SelectedNode = theSearchNode
            Else
                TreeViewData.SelectedNode = TreeViewData.Nodes.Item(0)
            End If

            ' The timer flag and the busy state are restored after every run. The error button is
            ' enabled to match the error list, so errors added during the import can be opened.
            StopTimer = False
            NotBusy()
            If theErrorList IsNot Nothing Then
                ButtonStatusError.Enabled = theErrorList.stateErrorList
            End If
            ToolBarTreeSearchBarcode.Focus()

        End Try

    End Sub
    ''' <summary>
    ''' The database is exported as CSV files into a folder chosen by the user. The last folder used
    ''' is stored as a preference under this menu item's name, with DefaultMainDir as the first
    ''' default.
    ''' </summary>
    Private Sub FileMenuItemExportCSV_Click(sender As Object, e As EventArgs) Handles FileMenuItemExportCSV.Click

        StopTimer = True

        Dim theTargetDirectory As String

        Try

            theTargetDirectory = DialogFolderSelect(GetFormMessage(TheFormName, 34),
                                                    Environment.SpecialFolder.Desktop,
                                                    GetPreferences(FileMenuItemExportCSV.Name, DefaultMainDir),
                                                    True, LogActivity)
            Busy(LabelStatusInfo, FileMenuItemExport.Text & " " & FileMenuItemExportCSV.Text & " " & theTargetDirectory)
            ' Only a successful export saves the folder as the new default and opens it with the
            ' shell.
            If SQLiteData.SQLiteExportCSV(DefaultDatabase, DefaultPassword, theTargetDirectory) Then
                SetPreferences(FileMenuItemExportCSV.Name, theTargetDirectory)
                System.Diagnostics.Process.Start(theTargetDirectory)
            End If

        Catch ex As Exception
            AddError("StockPosition- exporting database to CSV files operation failed.|" & ex.Message)
        Finally
            StopTimer = False
            NotBusy(LabelStatusInfo)
            ' The About window is shown after each export attempt when the licence state asks for
            ' advertising.
            If LicenceKeyManagement.AdvertizingView Then
                DisplayAbout(True)
            End If
            If theErrorList IsNot Nothing Then
                ButtonStatusError.Enabled = theErrorList.stateErrorList
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Same flow as the CSV export, plus a Yes/No/Cancel question before writing XML files.
    ''' </summary>
    Private Sub FileMenuItemExportXML_Click(sender As Object, e As EventArgs) Handles FileMenuItemExportXML.Click

        StopTimer = True

        Dim theTargetDirectory As String, OpenFolderAfterBackup As Boolean

        Try

            theTargetDirectory = DialogFolderSelect(GetFormMessage(TheFormName, 34),
                                                    Environment.SpecialFolder.Desktop,
                                                    GetPreferences(FileMenuItemExportXML.Name, DefaultMainDir),
                                                    True, LogActivity)
            OpenFolderAfterBackup = False
            ' Yes sets the open-folder flag and No keeps it False; both continue to the export.
            ' Cancel leaves the Try block at once, and the Finally block still restores the timer
            ' and busy state.
            Select Case DialogYesNo(GetFormMessage(TheFormName, 49), Nothing, MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Yes : OpenFolderAfterBackup = True
                Case MsgBoxResult.Cancel : Exit Try
            End Select

            Busy(LabelStatusInfo, FileMenuItemExport.Text & " " & FileMenuItemExportXML.Text & " " & theTargetDirectory)
            ' The open-folder choice is passed to the export call. On success the folder is also
            ' stored as the new default and opened with the shell.
            If SQLiteData.SQLiteExportXML(DefaultDatabase, DefaultPassword, theTargetDirectory, Nothing, OpenFolderAfterBackup) Then
                SetPreferences(FileMenuItemExportXML.Name, theTargetDirectory)
                System.Diagnostics.Process.Start(theTargetDirectory)
            End If

        Catch ex As Exception
            AddError("StockPosition- exporting database to XML files operation failed.|" & ex.Message)
        Finally
            StopTimer = False
            NotBusy(LabelStatusInfo)
            If LicenceKeyManagement.AdvertizingView Then
                DisplayAbout(True)
            End If
            If theErrorList IsNot Nothing Then
                ButtonStatusError.Enabled = theErrorList.stateErrorList
            End If
        End Try

    End Sub

    Private Sub FileMenuItemSave_Click(sender As Object, e As EventArgs) Handles FileMenuItemSave.Click

    End Sub
    ''' <summary>
    ''' Handles both the menu item and the toolbar button. The current database file is copied to a
    ''' new path and that copy is then opened.
    ''' </summary>
    Private Sub FileMenuItemSaveUnder_Click(sender As Object, e As EventArgs) Handles FileMenuItemSaveUnder.Click, ToolMainSaveUnder.Click

        StopTimer = True
        Dim NewFile As String = Nothing

        Try

            ' The path is chosen starting from the directory shown in LabelStatusDir. An empty
            ' result ends the handler, and the Finally block still clears StopTimer.
            NewFile = SQLiteData.GetSQLiteDbfile(InfoLabel, LabelStatusDir.Text)
            If Len(NewFile) <= 0 Then
                Exit Sub
            End If

            ' A target equal to the open database's path is refused, since it would copy the file
            ' onto itself.
            If NewFile = DefaultDatabase Then
                AddError("StockPosition- operation failed: unable to save current database with the same file name.|" _
                         & NewFile, True)
                Exit Sub
            End If

            ' The backup flag comes from the auto-backup checkbox. The copy is opened only when
            ' the copy succeeded; otherwise the current database stays open.
            If CopyTheFile(DefaultDatabase, NewFile, CheckBoxDatabaseAutoBackup.Checked, True, "sav") Then
                OpenDataBase(NewFile, DefaultPassword)
            End If

        Catch ex As Exception
            AddError("StockPosition- saving database under new file operation failed: " _
                     & NewFile & "|" & ex.Message)
        Finally
            StopTimer = False
        End Try

    End Sub

#Region "Menu Recent File"

    ''' <summary>
    ''' Each recent-file item keeps the database path in its Text and passes it to
    ''' OpenDataBaseRecent. The number in the error message identifies which of the five slots
    ''' failed.
    ''' </summary>
    Private Sub FileMenuRecentFile1_Click(sender As Object, e As EventArgs) Handles FileMenuRecentFile1.Click
        Try
            OpenDataBaseRecent(FileMenuRecentFile1.Text)
        Catch ex As Exception
            AddError("StockPosition- opening recent database operation failed: 1|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Slot 2 of the recent list, handled like slot 1.
    ''' </summary>
    Private Sub FileMenuRecentFile2_Click(sender As Object, e As EventArgs) Handles FileMenuRecentFile2.Click
        Try
            OpenDataBaseRecent(FileMenuRecentFile2.Text)
        Catch ex As Exception
            AddError("StockPosition- opening recent database operation failed: 2|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Slot 3 of the recent list, handled like slot 1.
    ''' </summary>
    Private Sub FileMenuRecentFile3_Click(sender As Object, e As EventArgs) Handles FileMenuRecentFile3.Click
        Try
            OpenDataBaseRecent(FileMenuRecentFile3.Text)
        Catch ex As Exception
            AddError("StockPosition- opening recent database operation failed: 3|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Slot 4 of the recent list, handled like slot 1.
    ''' </summary>
    Private Sub FileMenuRecentFile4_Click(sender As Object, e As EventArgs) Handles FileMenuRecentFile4.Click
        Try
            OpenDataBaseRecent(FileMenuRecentFile4.Text)
        Catch ex As Exception
            AddError("StockPosition- opening recent database operation failed: 4|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Slot 5 of the recent list, handled like slot 1.
    ''' </summary>
    Private Sub FileMenuRecentFile5_Click(sender As Object, e As EventArgs) Handles FileMenuRecentFile5.Click
        Try
            OpenDataBaseRecent(FileMenuRecentFile5.Text)
        Catch ex As Exception
            AddError("StockPosition- opening recent database operation failed: 5|" & ex.Message)
        End Try
    End Sub

#End Region

#Region "Menu Exit"

    ''' <summary>
    ''' Shutdown is handed to EndProgram, and any exception it raises is recorded in the error list.
    ''' </summary>
    Private Sub FileMenuItemExit_Click(sender As Object, e As EventArgs) Handles FileMenuItemExit.Click
        Try
            EndProgram()
        Catch ex As Exception
            AddError("StockPosition- ending program operation failed.|" & ex.Message)
        End Try
    End Sub

#End Region

#End Region

#Region "Menu Display"

#Region "Icon Load"

    ''' <summary>
    ''' The main toolbar's visibility always follows the menu item's check state, whether the state
    ''' changes by a click or is set from code, for example from saved preferences.
    ''' </summary>
    Private Sub DisplayMenuItemMainIcon_CheckedChanged(sender As Object, e As EventArgs) Handles DisplayMenuItemMainIcon.CheckedChanged
        Try
            ToolMain.Visible = DisplayMenuItemMainIcon.Checked
        Catch ex As Exception
            AddError("StockPosition- checking display main icon bar operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The click flips the check state, which raises CheckedChanged and updates the toolbar. The
    ''' new state is then stored as a preference under the item's name.
    ''' </summary>
    Private Sub DisplayMenuItemMainIcon_Click(sender As Object, e As EventArgs) Handles DisplayMenuItemMainIcon.Click
        Try
            DisplayMenuItemMainIcon.Checked = Not DisplayMenuItemMainIcon.Checked
            SetPreferences(DisplayMenuItemMainIcon.Name, DisplayMenuItemMainIcon.Checked)
        Catch ex As Exception
            AddError("StockPosition- setting display main icon bar operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Flips the stock icon item's check state and stores it as a preference under the item's name.
    ''' </summary>
    Private Sub DisplayMenuItemStockIcon_Click(sender As Object, e As EventArgs) Handles DisplayMenuItemStockIcon.Click
        Try
            DisplayMenuItemStockIcon.Checked = Not DisplayMenuItemStockIcon.Checked
            SetPreferences(DisplayMenuItemStockIcon.Name, DisplayMenuItemStockIcon.Checked)
        Catch ex As Exception
            AddError("StockPosition- setting display category icon bar operation failed.|" & ex.Message)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Opens the language editor and acts on how it was closed. The busy state set at the start is
    ''' cleared in the Finally block, which also runs when no language is loaded.
    ''' </summary>
    Private Sub DisplayMenuItemLanguage_Click(sender As Object, e As EventArgs) Handles DisplayMenuItemLanguage.Click

        Try

            If currentLanguage Is Nothing Then
                Exit Sub
            End If

            currentLanguage.SetBusy(LabelStatusInfo, "Displaying Language database...")
            ' No changes nothing. OK saves the chosen country as a preference, relabels the window
            ' and refreshes the language list. Cancel reloads the language data file, and the list
            ' menu is enabled only if that load succeeds.
            Select Case currentLanguage.Display(Nothing, True, True, Name, True)
                Case DialogResult.No
                Case DialogResult.OK
                    SetPreferences("Language", currentLanguage.currentCountry)
                    If Not ReadLabelWindow(Me, components) Then
                        AddError("StockPosition- Unable to set labels' language.|" & currentLanguage.currentCountry)
                    End If
                    UpdateLanguageList(False)
                    ' The node count check keeps Nodes.Item(0) from being read on an empty tree.
                    If TreeViewData.GetNodeCount(False) > 0 Then
                        TreeViewData.SelectedNode = TreeViewData.Nodes.Item(0)
                    End If
                Case DialogResult.Cancel
                    DisplayMenuItemListLanguage.Enabled = LoadAppLanguage(currentLanguage.dataFile, LogActivity, DatabaseBackupFolderText.Text, False)
                    If DisplayMenuItemListLanguage.Enabled Then
                        ' The local messages are reset only after a successful reload, when the
                        ' list menu has been enabled again.
                        SetLocalMessage(False)
                    End If
                    If TreeViewData.GetNodeCount(False) > 0 Then
                        TreeViewData.SelectedNode = TreeViewData.Nodes.Item(0)
                    End If
            End Select

        Catch ex As Exception
            AddError("StockPosition- opening language editor operation failed.|" & ex.Message)
        Finally
            ' Clears the busy state on the same status label that SetBusy marked at the start.
            NotBusy(LabelStatusInfo)
            ToolBarTreeSearchBarcode.Focus()
        End Try

    End Sub

#End Region

End Class
