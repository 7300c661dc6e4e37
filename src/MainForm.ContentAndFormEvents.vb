' Fills the component tab of the main window from one database record and its input and output
' records, and handles the main window's life-cycle, idle auto-close and some File menu commands.
' DisplayComponentContent restores the tab's splitter layout from preferences, reads the component
' row by fixed column positions, and decodes the barcode, notes and option strings. It then fills
' both grids through GetComponentsInput/DisplayCompenentInput and their output twins, and writes
' the opened date back to the record. PreFilterMessage and TimerAutoClose_Tick share
' UnusedSeconds: input resets it, and each counted tick raises it until the database is closed.
' StopTimer pauses that count during key handling and CSV import, and the message filter is added
' in Load and removed in Disposed.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports LibraryGlobal
Imports LibrarySQLite

Partial Public Class MainForm
    Inherits Form
    Implements IMessageFilter

#Region "Database Components tab"

    '*******************************************************
    '
    ' Display Component content in GUI
    '
    '*******************************************************
    Private Function DisplayComponentContent(ByVal recordID As String) As Boolean

        ' Stays False on an empty ID, a missing record or any exception, and becomes True once
        ' both grids and the statistics have been refreshed.
        Dim isOk As Boolean = False
        Dim arrContent As Dictionary(Of Integer, String) = Nothing
        Dim theArray() As String

        Try

            ' Busy is paired with NotBusy in Finally. An Exit Function or Exit Try inside the Try
            ' still runs Finally, so every early exit also clears the busy state and calls
            ' UpdateComponentGUI.
            BusyMgnt.Busy()

            If Len(recordID) <= 0 Then Exit Function

            ToolBarTreeChange.Enabled = True
            ToolBarTreeDelete.Enabled = True
            SplitDataTree.Panel2Collapsed = False

            TabDatabase.SelectedTab = TabDatabaseComponent

            ' Each collapsed state is read from the "Splitter" preference group under the control
            ' name plus a suffix, with the current value as the default when nothing is stored.
            SplitContainerComponent.Panel1Collapsed = PreferencesMgnt.GetPreferences(SplitContainerComponent.Name & "Panel1Collapsed", SplitContainerComponent.Panel1Collapsed, "Splitter")
            SplitContainerComponent.Panel2Collapsed = PreferencesMgnt.GetPreferences(SplitContainerComponent.Name & "Panel2Collapsed", SplitContainerComponent.Panel2Collapsed, "Splitter")

            PanelComponentIn.Visible = PreferencesMgnt.GetPreferences(PanelComponentIn.Name, PanelComponentIn.Visible, "Splitter")
            PanelComponentOut.Visible = PreferencesMgnt.GetPreferences(PanelComponentOut.Name, PanelComponentOut.Visible, "Splitter")

            ' The orientation is stored as an integer, and Select Case maps it back to the enum.
            ' Any other stored number leaves the current orientation unchanged.
            Dim theOrientation As Integer = PreferencesMgnt.GetPreferences(SplitContainerComponent.Name, CInt(SplitContainerComponent.Orientation), "Splitter")

            Select Case theOrientation
                Case Orientation.Horizontal
                    SplitContainerComponent.Orientation = Orientation.Horizontal
                Case Orientation.Vertical
                    SplitContainerComponent.Orientation = Orientation.Vertical
            End Select

            ' "*" reads every column of the one row whose ComponentID equals recordID. The
            ' returned dictionary is keyed by integer, and the code below reads it by fixed
            ' positions, such as 3 for the barcode, 14 for the notes, 15 to 17 for the dates, 20
            ' and 21 for the option strings and 22 for the margin.
            arrContent = SQLiteData.GetSQLiteColumnContent(DefaultDatabase, DefaultPassword, TableComponents, "*", ComponentID, recordID)

            ' A missing row jumps straight to Finally with isOk still False, so no field below is
            ' written.
            If arrContent Is Nothing OrElse arrContent.Count <= 0 Then Exit Try

            TextLinkImageComponent.Text = arrContent.Item(11)
            TextLinkFileComponent.Text = arrContent.Item(12)
            TextLinkWebComponent.Text = arrContent.Item(13)

            ' The barcode column holds "text]|[tag". Split always returns at least one element, so
            ' theArray(0) exists even without a separator. Without a second part the Tag falls back
            ' to EAN-13, as for items with no stored type.
            theArray = Split(arrContent.Item(3), "]|[")
            If theArray.Length > 1 Then
                TextBarCodeComponent.Tag = theArray(1)
            Else
                TextBarCodeComponent.Tag = "EAN-13"
            End If
            TextBarCodeComponent.Text = theArray(0)

            ' The tooltip is cleared first so a barcode type from the previous record does not
            ' stay on the box. It is set again only when the text is longer than five characters,
            ' for example "4006381333931" shows its tag "EAN-13".
            ToolTipLanguage.SetToolTip(TextBarCodeComponent, "")
            If Len(TextBarCodeComponent.Text) > 5 AndAlso TextBarCodeComponent.Tag IsNot Nothing Then
                ToolTipLanguage.SetToolTip(TextBarCodeComponent, TextBarCodeComponent.Tag.ToString)
            End If

            TextRefInternalComponent.Text = arrContent.Item(4)
            TextRefExternalComponent.Text = arrContent.Item(5)
            TextWarehouseComponent.Text = arrContent.Item(6)
            ' A value that parses as a date ticks the alert box and sets the picker. Otherwise
            ' only the box is unticked, and the picker keeps the value it already had.
            If IsDate(arrContent.Item(7)) Then
                CheckDateAlertComponent.Checked = True
                DateTimeAlertComponent.Value = CDate(arrContent.Item(7))
            Else
                CheckDateAlertComponent.Checked = False
            End If
            ToolBarComponentAlertQuantity.Text = arrContent.Item(8)
            ListCategory1Component.Text = arrContent.Item(9)

            ListCategory2Component.Text = arrContent.Item(10)
            TextMarginComponent.Text = arrContent.Item(22)

            ' Notes are stored as Base64 of UTF-16 bytes (Encoding.Unicode), so they are decoded
            ' in two steps. An empty column gives empty text, and text that is not valid Base64
            ' throws a FormatException, which the Catch below reports.
            If Len(arrContent.Item(14)) > 0 Then
                GlobalNotesComponent.Text = Encoding.Unicode.GetString(Convert.FromBase64String(arrContent.Item(14)))
            Else
                GlobalNotesComponent.Text = ""
            End If

            ' Save starts disabled for the record just loaded. For each date column the Tag keeps
            ' the full stored string and the Text shows only the short date. A column that is not
            ' a date leaves that Tag and Text as they were.
            ToolBarComponentDetailsSave.Enabled = False
            If IsDate(arrContent.Item(15)) Then
                ToolBarComponentDetailsCreated.Tag = arrContent.Item(15)
                ToolBarComponentDetailsCreated.Text = CDate(ToolBarComponentDetailsCreated.Tag).ToShortDateString
            End If
            If IsDate(arrContent.Item(16)) Then
                ToolBarComponentDetailsChanged.Tag = arrContent.Item(16)
                ToolBarComponentDetailsChanged.Text = CDate(ToolBarComponentDetailsChanged.Tag).ToShortDateString
            End If
            If IsDate(arrContent.Item(17)) Then
                ToolBarComponentDetailsOpened.Tag = arrContent.Item(17)
                ToolBarComponentDetailsOpened.Text = CDate(ToolBarComponentDetailsOpened.Tag).ToShortDateString
            End If

            ' The input options are five booleans joined by "]|[" in the order dates, amount,
            ' notes, reminder, frozen, for example "True]|[False]|[True]|[False]|[False". An empty
            ' column leaves the checkboxes and their display untouched.
            If Len(arrContent.Item(20)) > 0 Then
                Dim theOptionInputs As String() = Split(arrContent.Item(20), "]|[")
                ToolBarComponentInOptionDates.Checked = CBool(theOptionInputs(0))
                ToolBarComponentInOptionAmount.Checked = CBool(theOptionInputs(1))
                ToolBarComponentInOptionNotes.Checked = CBool(theOptionInputs(2))
                ToolBarComponentInOptionReminder.Checked = CBool(theOptionInputs(3))
                ToolBarComponentInOptionFrozen.Checked = CBool(theOptionInputs(4))

                ' Update GUI
                SetInputDisplayDate()
                SetInputDisplayAmount()
                SetInputDisplayNotes()
                SetInputDisplayReminder()
                SetInputDisplayFrozen()
            End If

            ' The output options have four parts, in the order dates, amount, notes, frozen, with
            ' no reminder.
            If Len(arrContent.Item(21)) > 0 Then
                Dim theOptionOutputs As String() = Split(arrContent.Item(21), "]|[")
                ToolBarComponentOutOptionDates.Checked = CBool(theOptionOutputs(0))
                ToolBarComponentOutOptionAmount.Checked = CBool(theOptionOutputs(1))
                ToolBarComponentOutOptionNotes.Checked = CBool(theOptionOutputs(2))
                ToolBarComponentOutOptionFrozen.Checked = CBool(theOptionOutputs(3))

                ' Update GUI
                SetOutputDisplayDate()
                SetOutputDisplayAmount()
                SetOutputDisplayNotes()
                SetOutputDisplayFrozen()
            End If

            ' Display component inputs
            If Not DisplayCompenentInput(DataGridComponentIn, recordID) Then
                ErrorListMgnt.AddError("Unable to display Input records from: " & recordID, False, False, True)
            End If
            ' Display component outputs
            If Not DisplayCompenentOutput(DataGridComponentOut, recordID) Then
                ErrorListMgnt.AddError("Unable to display Output records from: " & recordID, False, False, True)
            End If

            UpdateComponentInputCounter()
            UpdateComponentOutputCounter()
            DisplayStatisticComponent()

            ' Set before the opened-date write, so a failed write is logged but does not make the
            ' function return False.
            isOk = True

            ' The full date-time pattern of the current culture gives the same string to the Tag
            ' and to the ColOpened column of this record. CDate parses it back for the short
            ' display.
            ToolBarComponentDetailsOpened.Tag = Format(Now, Application.CurrentCulture.DateTimeFormat.FullDateTimePattern)
            ToolBarComponentDetailsOpened.Text = CDate(ToolBarComponentDetailsOpened.Tag).ToShortDateString
            If Not SQLiteData.SetSQListValuesUpdate(DefaultDatabase, DefaultPassword, TableComponents, ColOpened, ToolBarComponentDetailsOpened.Tag.ToString, ComponentID, recordID) Then
                ErrorListMgnt.AddError("StockPosition- setting component opened date operation failed.|" & DefaultDatabase, False, False, True)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Component content operation failed: " & recordID & "|" & ex.Message, False, False, True)
        Finally
            UpdateComponentGUI()

            BusyMgnt.NotBusy()
        End Try

        Return isOk

    End Function


    '*******************************************************
    '
    ' Get Component INPUT records from database
    ' Output results list
    '
    '*******************************************************
    Private Function GetComponentsInput(ByVal recordID As String) As Dictionary(Of Integer, List(Of Object))

        ' Returns Nothing on an empty ID or any exception. Otherwise it returns the rows of this
        ' component keyed by integer, each row a list of values.
        Dim arrlist As Dictionary(Of Integer, List(Of Object)) = Nothing

        Try

            If Len(recordID) <= 0 Then Exit Function

            ' The column list fixes each value's position in a row: 0 uniqid, 1 quantity, 2
            ' indate, 3 reason, 4 supplier, 5 cost, 6 average, 7 reminder, 8 notes, 9 created, 10
            ' changed. DisplayCompenentInput relies on positions 5 and 6.
            arrlist = SQLiteData.GetSQLiteColumnContentList(DefaultDatabase, DefaultPassword, TableComponentsIn, "uniqid,quantity,indate,reason,supplier,cost,average,reminder,notes,created,changed", ComponentID, recordID)

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- getting Component input records operation failed: " & recordID & "|" & ex.Message, False, False, True)
        End Try

        Return arrlist

    End Function

    '*******************************************************
    '
    ' Display Component INPUTS records in GUI
    '
    '*******************************************************
    Private Function DisplayCompenentInput(ByRef theGridView As DataGridView, ByVal recordID As String) As Boolean

        Dim isOk As Boolean = False
        Dim arrdata As Dictionary(Of Integer, List(Of Object)) = Nothing

        Try

            ' Both checks come before Rows.Clear, so a missing grid or an empty ID returns False
            ' and leaves the existing rows in place.
            If theGridView Is Nothing Then Exit Function
            If Len(recordID) <= 0 Then Exit Function

            ' Clear list view
            theGridView.Rows.Clear()

            ' Get all components from INPUT table according to ID
            arrdata = GetComponentsInput(recordID)
            ' A failed query leaves the grid already cleared and returns False.
            If arrdata Is Nothing Then Exit Function


            ' Add items to GUI
            Dim theRow As DataGridViewRow
            ' Adds one grid row per record, in the order the dictionary enumerates its values.
            For Each aValue As List(Of Object) In arrdata.Values

                theRow = theGridView.Rows(theGridView.Rows.Add())

                ' Cost and average are replaced in the list itself with StringMgnt.StringToDecimal
                ' results, so the row receives Decimal values instead of the raw text.
                aValue.Item(5) = StringMgnt.StringToDecimal(aValue.Item(5).ToString)      'cost
                aValue.Item(6) = StringMgnt.StringToDecimal(aValue.Item(6).ToString)      'average

                ' Display row
                GridViewMgnt.ChangeRowDGV(theRow, ListMgnt.ListToRow(aValue))

            Next

            isOk = True

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Component input operation failed: " & recordID & "|" & ex.Message, False, False, True)
        Finally
            ' The error button is refreshed on every outcome, so a failure logged above shows up
            ' at once.
            If ErrorListMgnt.theErrorList IsNot Nothing Then ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList
        End Try

        Return isOk

    End Function

    '*******************************************************
    '
    ' Get Component OUTPUT records from database
    ' Output results list
    '
    '*******************************************************
    Private Function GetComponentsOutput(ByVal recordID As String) As Dictionary(Of Integer, List(Of Object))

        Dim arrlist As Dictionary(Of Integer, List(Of Object)) = Nothing

        Try

            If Len(recordID) <= 0 Then Exit Function

            ' Here position 3 holds autoout, so cost and average move to positions 6 and 7, one
            ' later than in the input list.
            arrlist = SQLiteData.GetSQLiteColumnContentList(DefaultDatabase, DefaultPassword, TableComponentsOut, "uniqid,quantity,outdate,autoout,reason,consumer,cost,average,notes,created,changed", ComponentID, recordID)

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- getting Component output records operation failed: " & recordID & "|" & ex.Message, False, False, True)
        End Try

        Return arrlist

    End Function

    '*******************************************************
    '
    ' Display Component OUTPUT records in GUI
    '
    '*******************************************************
    Private Function DisplayCompenentOutput(ByRef theGridView As DataGridView, ByVal recordID As String) As Boolean

        Dim isOk As Boolean = False
        Dim arrdata As Dictionary(Of Integer, List(Of Object)) = Nothing

        Try

            ' The same guards apply as for inputs: a missing grid or an empty ID returns before
            ' the grid is cleared.
            If theGridView Is Nothing Then Exit Function
            If Len(recordID) <= 0 Then Exit Function

            ' Clear list view
            theGridView.Rows.Clear()

            ' Get all components from OUTPUT table according to ID
            arrdata = GetComponentsOutput(recordID)
            If arrdata Is Nothing Then Exit Function

            ' Add items to GUI
            Dim theRow As DataGridViewRow
            For Each aValue As List(Of Object) In arrdata.Values

                theRow = theGridView.Rows(theGridView.Rows.Add())

                aValue.Item(6) = StringMgnt.StringToDecimal(aValue.Item(6).ToString)      'cost
                aValue.Item(7) = StringMgnt.StringToDecimal(aValue.Item(7).ToString)      'average

                ' Display row
                GridViewMgnt.ChangeRowDGV(theRow, ListMgnt.ListToRow(aValue))

            Next

            isOk = True

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying Component Output operation failed: |" & ex.Message, False, False, True)
        Finally
            If ErrorListMgnt.theErrorList IsNot Nothing Then ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList
        End Try

        Return isOk

    End Function

#End Region   '  Database Components tab

#Region "Main Form Local Events"

    Private Sub MainForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        Try

            ' Each activation refreshes the error button from the error list and puts focus back
            ' on the barcode search box.
            If ErrorListMgnt.theErrorList IsNot Nothing Then ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList()
            ToolBarTreeSearchBarcode.Focus()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- activating window operation failed.|" & ex.Message, True, False, True)
        End Try

    End Sub

    Private Sub MainForm_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Removes the filter that Load registers. Without this, Application would keep calling
        ' PreFilterMessage on the disposed form.
        Application.RemoveMessageFilter(Me)
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' The close box ends the program as Exit does. EndProgram disposes the window itself, so
        ' this close is cancelled, and stays so when the user refuses to end.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            EndProgram()
        End If

    End Sub

    ''' <summary>
    ''' Keyboard and mouse input (WM_KEYDOWN to WM_SYSDEADCHAR, WM_MOUSEMOVE to WM_MOUSEHWHEEL)
    ''' starts the count of unused seconds again. No message is held back.
    ''' </summary>
    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        ' For example, WM_MOUSEMOVE (&H200) and WM_KEYDOWN (&H100) reset the count, while WM_TIMER
        ' (&H113) lies outside both ranges and does not. That is why the auto-close timer's own
        ' ticks do not keep the database open.
        If (m.Msg >= &H100 And m.Msg <= &H109) Or (m.Msg >= &H200 And m.Msg <= &H20E) Then UnusedSeconds = 0
        Return False
    End Function

    ''' <summary>
    ''' Counts the seconds with no input while a database is open and its auto-close option is
    ''' ticked, but not while StopTimer is raised by a long operation or a dialog, nor while any
    ''' modal dialog is open (such as the alerts shown on opening). At the option's minutes the
    ''' database is closed as File > Close does, with a sound when that option is ticked.
    ''' </summary>
    Private Sub TimerAutoClose_Tick(sender As Object, e As EventArgs) Handles TimerAutoClose.Tick

        Try

            ' These exits happen before the increment, so a pause freezes UnusedSeconds without
            ' resetting it, and counting resumes from the same value afterwards.
            If StopTimer Or Len(DefaultDatabase) <= 0 Or Not CheckBoxDatabaseAutoClose.Checked Then Exit Sub
            ' Any open modal form stops the count, whichever part of the program opened it.
            If Application.OpenForms.OfType(Of Form)().Any(Function(theForm) theForm.Modal) Then Exit Sub

            UnusedSeconds += 1
            ' The threshold is the option's minutes times 60 counted ticks, so a value of 15
            ' closes the database on the 900th counted tick.
            If UnusedSeconds < OptionDurationAutoClose.Value * 60 Then Exit Sub

            LogIt("Closing the database after " & OptionDurationAutoClose.Value & " unused minutes: " & DefaultDatabase)
            CloseDataBase()
            If CheckBoxDatabaseAutoCloseSound.Checked Then My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Asterisk)

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- closing the unused database operation failed.|" & ex.Message, True, False, True)
        End Try

    End Sub

    Private Sub MainForm_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

        Try

            ' StopTimer stays raised during the language check and is lowered in Finally even when
            ' the check throws.
            StopTimer = True

            ' Change display language
            If LanguageMgnt.CheckDisplayLanguageKeyPress(Me, Me.components, e, True) Then
                ' GetNodeCount(False) counts only top-level nodes, so this guards Nodes.Item(0).
                ' After the display language changes, the first top-level node is selected again.
                If TreeViewData.GetNodeCount(False) > 0 Then
                    TreeViewData.SelectedNode = TreeViewData.Nodes.Item(0)
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- checking language display operation failed.|" & ex.Message, True, False, True)
        Finally
            StopTimer = False
        End Try

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            LogIt("Loading main window... v" & Application.ProductVersion)

            ' The window title is built from the product name and version.
            Text = Application.ProductName & " v" & Application.ProductVersion

            ' Assign Error List style
            ErrorListMgnt.errorButtonDisplay = ButtonStatusError

            ' Input is watched for the automatic close of an unused database
            Application.AddMessageFilter(Me)

            ' Reload windows settings
            PreferencesMgnt.LoadFormSizePrefs(Me)

            ' Load splitter settings
            SplitMainForm.SplitterDistance = PreferencesMgnt.GetPreferences(SplitMainForm.Name, SplitMainForm.SplitterDistance, "Splitter")
            SplitDataTree.SplitterDistance = PreferencesMgnt.GetPreferences(SplitDataTree.Name, SplitDataTree.SplitterDistance, "Splitter")

            ' Get preferences for recent files
            PreferencesMgnt.LoadRecentFiles(Me, "FileMenuRecentFile", "FileMenuSepRecentFile")

            ' Open last file
            If ButtonStatusOpenLastFile.Checked And PreferencesMgnt.FormIsLoading AndAlso Len(DefaultDatabase) > 0 Then
                Activate()
                Application.DoEvents()
                If Not OpenDataBase(DefaultDatabase) Then CloseDataBase()
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- loading Form operation failed.|" & ex.Message, True, False, True)
        Finally
            ' Clearing FormIsLoading here, on every path, lets ResizeEnd save sizes from now on
            ' and stops any later call from reopening the last file.
            PreferencesMgnt.FormIsLoading = False
            BusyMgnt.NotBusy()
        End Try

    End Sub

    Private Sub MainForm_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

        Try

            ' Sizes are saved only after loading ends, so the sizes restored in Load are not
            ' written back while they are being applied.
            If Not PreferencesMgnt.FormIsLoading Then PreferencesMgnt.SaveFormSizePrefs(Me)

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- resizing Form operation failed.|" & ex.Message, True, False, True)
        End Try

    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Try

            ToolBarTreeSearchBarcode.Focus()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- showing Form operation failed.|" & ex.Message, True, False, True)
        End Try

    End Sub

#End Region '  Main Form Local Events

#Region "Main Menu Local Events"

    ''' <summary>
    ''' True means a database is open: New and Open are disabled, and Close, Save As, Merge, Import,
    ''' Export and the data tree are enabled. False gives the reverse.
    ''' </summary>
    Private Sub EnabledDiabledGUIfromDB(Optional ByVal enabledIt As Boolean = True)

        Try

            FileMenuItemNew.Enabled = Not enabledIt
            ToolMainNew.Enabled = Not enabledIt
            FileMenuItemOpen.Enabled = Not enabledIt
            ToolMainOpen.Enabled = Not enabledIt

            FileMenuItemClose.Enabled = enabledIt
            ToolMainClose.Enabled = enabledIt
            FileMenuItemSaveUnder.Enabled = enabledIt
            ToolMainSaveUnder.Enabled = enabledIt
            FileMenuItemMerge.Enabled = enabledIt
            FileMenuItemImport.Enabled = enabledIt
            FileMenuItemExport.Enabled = enabledIt

            SplitDataTree.Visible = enabledIt

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- enabling or disabling GUI objects operation failed: " & enabledIt & "|" & ex.Message, False, False, True)
        End Try

    End Sub

    Private Sub FileMenuItemNew_Click(sender As Object, e As EventArgs) Handles FileMenuItemNew.Click

        Try

            ' When building the new database fails, CloseDataBase is called so the window does not
            ' keep a half-created database.
            If Not BuildNewDatabase() Then CloseDataBase()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- newing SQLite database operation failed.|" & ex.Message, False, False, True)
        End Try

    End Sub

    Private Sub FileMenuItemOpen_Click(sender As Object, e As EventArgs) Handles FileMenuItemOpen.Click

        Try

            ' OpenDataBase with no argument is used here, as opposed to the stored path passed in
            ' Load, and a failed open also falls back to CloseDataBase.
            If Not OpenDataBase() Then CloseDataBase()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- opening SQLite database operation failed.|" & ex.Message, False, False, True)
        End Try

    End Sub

    Private Sub FileMenuItemClose_Click(sender As Object, e As EventArgs) Handles FileMenuItemClose.Click

        Try

            CloseDataBase()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- closing SQLite database operation failed.|" & ex.Message, False, False, True)
        End Try

    End Sub

    Private Sub FileMenuItemMerge_Click(sender As Object, e As EventArgs) Handles FileMenuItemMerge.Click
    End Sub

    Private Sub FileMenuItemImportSTP_Click(sender As Object, e As EventArgs) Handles FileMenuItemImportSTP.Click

        ' StopTimer is raised before the folder dialog, so neither the dialog nor the import
        ' counts towards auto-close. Finally lowers it on every path.
        StopTimer = True
        Dim importDir As String

        Try

            ' The import folder is stored under the CSV export item's name in the "Global" group,
            ' so import and export share one remembered folder, with DefaultMainDir as the
            ' default.
            importDir = DialogMgnt.DialogFolderSelect(LanguageMgnt.GetFormMessage(TheFormName, 34), Environment.SpecialFolder.Desktop, PreferencesMgnt.GetPreferences(FileMenuItemExportCSV.Name, DefaultMainDir, "Global"), True, LogActivity)
            BusyMgnt.Busy(LabelStatusInfo, FileMenuItemImport.Text & " " & FileMenuItemImportSTP.Text & " " & importDir)

            ' Import data base
            If SQLiteData.SQLiteImportCSV(DefaultDatabase, DefaultPassword, importDir, ";", {TableOptions, TableProperties, "OptionsProducts", "OptionsComponents"}, {ColID, ComponentID, ProductID}, {"productid]|[Products", "componentid]|[Components"}) Then

                ' Save import directory
                PreferencesMgnt.SetPreferences(FileMenuItemExportCSV.Name, importDir, "Global")

                ' Reload tree
                Dim theCurrentNode As TreeNode = TreeMgnt.SearchNodeChildImage(cIcoComponentFolder, TreeViewData.Nodes.Item(0))
                If Not TVloadComponentsDB(theCurrentNode, DefaultDatabase, DefaultPassword) Then ErrorListMgnt.AddError("StockPosition- adding Components list in Tree view operation failed.|Close database and Open it again.", True, False, True)

                ' Change database change date
                LabelDateInfoChange.Text = Format(Now, Application.CurrentCulture.DateTimeFormat.FullDateTimePattern)
                If Not SQLiteData.SetSQListValuesUpdate(DefaultDatabase, DefaultPassword, TableProperties, ColChanged, LabelDateInfoChange.Text, Nothing, Nothing) Then ErrorListMgnt.AddError("StockPosition- setting database changed date operation failed.|" & DefaultDatabase, False, False, True)

                ' Select a node and display content
                TreeViewData.SelectedNode = If(theCurrentNode, TreeViewData.Nodes.Item(0))
                TreeViewData.SelectedNode.EnsureVisible()
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- importing CSV files to database operation failed.|" & ex.Message, False, False, True)
        Finally
            StopTimer = False
            BusyMgnt.NotBusy(LabelStatusInfo)
            ' After the import, the About window is shown when the licence's AdvertizingView flag
            ' is set.
            If LicenceKeyManagement.AdvertizingView Then DisplayAbout(True)
            If ErrorListMgnt.theErrorList IsNot Nothing Then ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList()
        End Try

    End Sub

#End Region '  Main Menu Local Events

End Class
