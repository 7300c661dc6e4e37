Imports System.IO
Imports System.Drawing.Printing
Imports LibraryGlobal
Imports LibrarySQLite

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the given database file and returns False on every early exit. The steps run in order:
    ''' check that the file exists, close the current database, get a password if one is needed,
    ''' build the tree, pick a starting folder, read the options, run the backups and show the
    ''' alerts. The result is set only from ReadDBoptionValues, after the tree has been built.
    ''' </summary>
    Private Function OpenDataBase(theDBfile As String, Optional ByVal thePassword As String = Nothing) As Boolean

        OpenDataBase = False

        Try

            ' A missing file returns before CloseDataBase runs, so the database that is already
            ' open stays loaded.
            If Not File.Exists(theDBfile) Then

                LogIt("Unable to open the database, file does not exist: " & theDBfile)

                Exit Function

            End If

            'First closes the existing database
            If Not CloseDataBase() Then

                ' A failed close is only logged. Opening goes on with whatever state the close
                ' left behind.
                LogIt("Unable to close correctly the current database, before to open new one.")

            End If

            'Asks to enter password
            Dim theKey As String = thePassword

            ' In VB, Len of Nothing is 0, so a password that is Nothing and one that is empty both
            ' reach the check. The prompt only appears when SQLiteData reports that the file needs
            ' a password. Cancelling the prompt returns False after the old database has already
            ' been closed.
            If Len(theKey) <= 0 Then

                ' The password is typed into theKey ByRef. That is the value that goes on to
                ' BuildDefaultDataTree.
                If SQLiteData.CheckSQLitePasswordIsNeed(theDBfile) Then

                    If Not DialogMgnt.DialogTextResult(theKey, LanguageMgnt.GetFormMessage(TheFormName, 30)) Then

                        Exit Function

                    End If

                End If

            End If

            ' The controls are enabled before the tree is built. If BuildDefaultDataTree fails,
            ' they stay enabled and the function returns False.
            EnabledDiabledGUIfromDB(True)

            ' Every later lookup starts from TreeViewData.Nodes(0), so a successful build must
            ' leave at least one root node.
            If BuildDefaultDataTree(theDBfile, theKey) Then

                'Search the products folder
                Dim ProductFolderNode As TreeNode = TreeMgnt.SearchNodeChildImage(cIcoProductFolder, TreeViewData.Nodes(0), True)

                'Search the components folder
                Dim ComponentFolderNode As TreeNode = TreeMgnt.SearchNodeChildImage(cIcoComponentFolder, TreeViewData.Nodes(0), True)

                ' The advertising view takes precedence: the about page is shown and no folder is
                ' selected, even when load-web is checked.
                If LicenceKeyManagement.AdvertizingView Then

                    DisplayAbout(True)

                ElseIf ButtonStatusLoadWeb.Checked Then

                    'Display the products folder if exists, else the components folder
                    If ProductFolderNode IsNot Nothing Then

                        ' The products folder wins when both folders exist. The components folder
                        ' is used only when there is no products folder.
                        TreeViewData.SelectedNode = ProductFolderNode

                    ElseIf ComponentFolderNode IsNot Nothing Then

                        TreeViewData.SelectedNode = ComponentFolderNode

                    End If

                    ' SelectedNode can still be Nothing here when neither folder exists, so the
                    ' scroll is guarded.
                    If TreeViewData.SelectedNode IsNot Nothing Then

                        TreeViewData.SelectedNode.EnsureVisible()

                    End If

                    Me.Refresh()

                End If

                'Displays options and settings
                OpenDataBase = ReadDBoptionValues()

                ' back up the opened file, with the options just read from it
                If Len(DatabaseBackupFolderText.Text) > 0 Then

                    ' Check crash recovery backup feature
                    If CheckBoxDatabaseAutoBackup.Checked Then FileSystemLib.RotaBackupFile(theDBfile, OptionNumberAutoBackup.Value, DatabaseBackupFolderText.Text)

                    ' Check end of the month auto back up
                    If CheckBoxDatabaseAutoBackupMonth.Checked Then FileSystemLib.BackupFile(theDBfile, "bak", True, False, DatabaseBackupFolderText.Text, "_" & Format(Now.Month, "0#"))

                Else
                    ' An empty destination folder means no backup is made. An error is queued only
                    ' if one of the two backup options was asked for. CheckBackupDirectory empties
                    ' this folder text when its fallback folder does not exist, which leads here.
                    If CheckBoxDatabaseAutoBackup.Checked Or CheckBoxDatabaseAutoBackupMonth.Checked Then
                        ErrorListMgnt.AddError(InfoLabel & "- unable to backup database file." & "|Destination folder is not set.")
                    End If
                End If

                'Check the alert screen
                If Me.CheckBoxDatabaseAlertDate.Checked Or Me.CheckBoxDatabaseAlertLowQuantity.Checked Then

                    ' Each list stays Nothing until its first entry is added. The If checks after
                    ' the loop read Nothing as "nothing to report", and only then open a dialog.
                    Dim TooOldList As SortedList(Of String, String) = Nothing
                    Dim LowQuantityList As SortedList(Of String, String) = Nothing
                    Dim TooOldTested As SortedList(Of String, String) = Nothing
                    Dim LowQuantityTested As SortedList(Of String, String) = Nothing

                    'To be as quicker as possible, in this part of code, we are direct access database to avoid for each Stock product record to manage duplicate node fullpath valuestock values book
                    If ProductFolderNode IsNot Nothing Then

                        ProductFolderNode.GetNodeCount(False)

                    End If

                    ' GetNodeCount(False) counts only direct children. The loop below likewise
                    ' visits only the first level under the components folder, so deeper nodes are
                    ' never checked.
                    If ComponentFolderNode IsNot Nothing AndAlso ComponentFolderNode.GetNodeCount(False) > 0 Then

                        ' One dictionary variable is reused for three queries per component. It
                        ' first holds the row, then the IN quantities, then the OUT quantities.
                        ' The expiry test therefore has to run before the quantity queries
                        ' overwrite it.
                        Dim theTableContent As Dictionary(Of Integer, String) = Nothing

                        Dim theMinQ As Decimal = 0D
                        Dim theCalculQ As Decimal = 0D

                        ' Each child's Tag holds the component identifier. It is the key for all
                        ' three tables and is also the value searched for after a dialog
                        ' selection.
                        For Each theNode As TreeNode In ComponentFolderNode.Nodes

                            'Get link Table Product data database information
                            If theNode.Tag IsNot Nothing AndAlso Len(theNode.Tag.ToString) > 0 Then

                                ' The whole component row comes back keyed by column position.
                                ' This code reads position 7 as the expiry date and position 8 as
                                ' the minimum quantity, so a change to the table's column order
                                ' changes what is checked.
                                theTableContent = SQLiteData.GetSQLiteColumnContent(DefaultDatabase, DefaultPassword, TableComponents, "*", ComponentID, theNode.Tag.ToString)

                                If theTableContent IsNot Nothing AndAlso theTableContent.Count > 0 Then

                                    'Expire date
                                    'Yes, checking if a product expire date is reached
                                    If IsDate(theTableContent(7)) And Me.CheckBoxDatabaseAlertDate.Checked Then

                                        ' The comparison is with the current moment, time
                                        ' included. A row expiring today at 00:00 already counts
                                        ' as expired by midday.
                                        If CDate(theTableContent(7)).CompareTo(Now) < 0 Then

                                            If TooOldList Is Nothing Then

                                                TooOldList = New SortedList(Of String, String)

                                            End If

                                            If TooOldList IsNot Nothing And theNode.Tag IsNot Nothing Then

                                                ' The value packs the date and the identifier with
                                                ' the "]|[" separator. Entries are keyed by node
                                                ' text, so when two components show the same text,
                                                ' the later one replaces the earlier.
                                                TooOldList(theNode.Text) = theTableContent(7) & "]|[" & theNode.Tag.ToString

                                            End If

                                        End If

                                    End If

                                    'Low quantity
                                    If IsNumeric(theTableContent(8)) And Me.CheckBoxDatabaseAlertLowQuantity.Checked Then

                                        'Only verify quantity of the product which declared a minim quantity too.
                                        If CDec(theTableContent(8)) > 0 Then

                                            'First read the minim quantity
                                            theMinQ = CDec(theTableContent(8))

                                            ' The running quantity is reset for each component.
                                            ' Without this, one component's stock would carry over
                                            ' into the next one's comparison.
                                            theCalculQ = 0

                                            'First we compilate used real quantity
                                            'Add product In quantity from database of Table Product IN
                                            theTableContent = SQLiteData.GetSQLiteColumnContent(DefaultDatabase, DefaultPassword, TableComponentsIn, ColQuantity, ComponentID, theNode.Tag.ToString)

                                            If theTableContent IsNot Nothing Then

                                                ' Every IN row for the component is summed.
                                                ' Non-numeric quantities are skipped rather than
                                                ' failing the whole scan.
                                                For Each Item As String In theTableContent.Values

                                                    If IsNumeric(Item) Then

                                                        theCalculQ += CDec(Item)

                                                    End If

                                                Next

                                            End If

                                            'Subtract product In quantity from database of Table Product OUT
                                            theTableContent = SQLiteData.GetSQLiteColumnContent(DefaultDatabase, DefaultPassword, TableComponentsOut, ColQuantity, ComponentID, theNode.Tag.ToString)

                                            If theTableContent IsNot Nothing Then

                                                For Each Item As String In theTableContent.Values

                                                    If IsNumeric(Item) Then

                                                        ' OUT rows are subtracted. For example, a minimum of
                                                        ' 10, IN rows of 5 and 20 and OUT rows of 18 give 25
                                                        ' - 18 = 7.
                                                        theCalculQ -= CDec(Item)

                                                    End If

                                                Next

                                            End If

                                            'Now compares quantity
                                            If theCalculQ <= theMinQ Then

                                                ' The test is less than or equal, so stock exactly
                                                ' at the minimum also triggers. In the example
                                                ' above, 7 <= 10 is listed as "10 / 7]|[" followed
                                                ' by the identifier.
                                                If LowQuantityTested Is Nothing Then

                                                    LowQuantityTested = New SortedList(Of String, String)

                                                End If

                                                If LowQuantityTested IsNot Nothing And theNode.Tag IsNot Nothing Then

                                                    LowQuantityTested(theNode.Text) = theMinQ & " / " & theCalculQ & "]|[" & theNode.Tag.ToString

                                                End If

                                            End If

                                        End If

                                    End If

                                End If

                            End If

                        Next

                    End If

                    'There are list
                    If TooOldList IsNot Nothing Or LowQuantityList IsNot Nothing Then

                        ' The dialog gets both lists and the titles of both folders, with an empty
                        ' title when there is no products folder. ComponentFolderNode.Text is read
                        ' directly here. TooOldList can only be filled inside the components loop,
                        ' so that folder exists whenever the list does.
                        Dim theSelected As String = DialogMgnt.DialogDoubleList(LowQuantityList, ComponentFolderNode.Text, LanguageMgnt.GetFormMessage(TheFormName, 16), TooOldList, If(ProductFolderNode IsNot Nothing, ProductFolderNode.Text, ""))

                        If Len(theSelected) > 0 Then

                            ' The returned text is searched as a node Tag through the whole tree
                            ' from the root, recursively. Nothing is selected when it does not
                            ' match a Tag exactly.
                            Dim theNode As TreeNode = TreeMgnt.SearchNodeChildTag(theSelected, TreeViewData.Nodes(0), True)

                            If theNode IsNot Nothing Then

                                TreeViewData.SelectedNode = theNode
                                TreeViewData.SelectedNode.EnsureVisible()
                                Me.Refresh()

                            End If

                        End If

                    End If

                    ' A second, separate dialog with message 17 covers the tested lists. The
                    ' low-quantity entries built in the loop above are shown here, not in the
                    ' first dialog.
                    If TooOldTested IsNot Nothing Or LowQuantityTested IsNot Nothing Then

                        Dim theSelected As String = DialogMgnt.DialogDoubleList(LowQuantityTested, ComponentFolderNode.Text, LanguageMgnt.GetFormMessage(TheFormName, 17), TooOldTested, If(ProductFolderNode IsNot Nothing, ProductFolderNode.Text, ""))

                        If Len(theSelected) > 0 Then

                            Dim theNode As TreeNode = TreeMgnt.SearchNodeChildTag(theSelected, TreeViewData.Nodes(0), True)

                            If theNode IsNot Nothing Then

                                TreeViewData.SelectedNode = theNode
                                TreeViewData.SelectedNode.EnsureVisible()
                                Me.Refresh()

                            End If

                        End If

                    End If

                End If

            End If

        Catch ex As Exception

            ' The result is not reset when an exception is caught. If the exception comes after
            ' ReadDBoptionValues has returned True, for example during a backup or an alert, the
            ' function still returns True.
            ErrorListMgnt.AddError("StockPosition- opening database operation failed: " & theDBfile & "|" & ex.Message)

        Finally

            ' The Finally block also runs on every Exit Function. The barcode search box gets
            ' focus whether the open succeeded, was cancelled or failed.
            Me.ToolBarTreeSearchBarcode.Focus()

        End Try

    End Function

    ''' <summary>
    ''' This overload asks for a file with a *.db filter and passes no password, so the prompt logic
    ''' in the other overload applies.
    ''' </summary>
    Private Function OpenDataBase() As Boolean

        OpenDataBase = False

        'Asks to search the file
        Try

            ' Whatever path the dialog returns goes through the existence check above. A path that
            ' is not an existing file returns False and leaves the current database open.
            OpenDataBase = OpenDataBase(DialogMgnt.DialogFileOpen(GetDefaultTitle() & " (*db)|*.db", cDb, DefaultMainDir, ApplicationTitle.Text, Nothing, False))

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- opening selected database operation failed.|" & ex.Message)

        End Try

    End Function

    ''' <summary>
    ''' Returns True only when the path is not empty and the tree has at least one node, after
    ''' showing the busy message 48. The Finally block refreshes the error button and clears the
    ''' busy state in every case.
    ''' </summary>
    Private Function SaveDataBase(theFile As String, uncryptKey As String) As Boolean

        SaveDataBase = False

        Try

            ' And evaluates both sides, which is harmless here because both are plain property
            ' reads.
            If Len(theFile) > 0 And TreeViewData.Nodes.Count > 0 Then

                'Do not clear all node at start of the task
                BusyMgnt.Busy(LanguageMgnt.GetFormMessage(TheFormName, 48), False)

                SaveDataBase = True

            End If

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- saving database operation failed: " & theFile & "|" & ex.Message)

        Finally

            ' The error button is enabled according to the state of the shared error list. The
            ' guard covers an error list that has not been created yet.
            If ErrorListMgnt.theErrorList IsNot Nothing Then

                ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList()

            End If

            ' NotBusy runs even when Busy was never called, which happens with an empty path or an
            ' empty tree.
            BusyMgnt.NotBusy()

        End Try

    End Function

    ''' <summary>
    ''' Asks for a target file and saves with the current DefaultPassword. Only when the save
    ''' reports success are the file label and the stored file name switched to the new path.
    ''' </summary>
    Private Sub SaveDataBaseUnder()

        Dim TheFile As String

        'Asks to search the file
        Try

            TheFile = DialogMgnt.DialogFileSave(GetDefaultTitle() & " (*.db)|*.db", cDb, DefaultMainDir, ApplicationTitle.Text, Nothing, True)

            If SaveDataBase(TheFile, DefaultPassword) Then

                LabelDatabaseFile.Text = TheFile

                SetFileName(TheFile)

            End If

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- saving database under file operation failed.|" & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Resets the form to its no-database state and returns True only if every step finishes
    ''' without an exception. OpenDataBase calls this first and continues even when it returns
    ''' False.
    ''' </summary>
    Private Function CloseDataBase() As Boolean
        CloseDataBase = False

        Try

            ' DefaultDatabase and DefaultPassword are cleared first. The property and option
            ' helpers that follow then run with no database set.
            DefaultDatabase = Nothing
            DefaultPassword = Nothing

            LabelDatabaseFile.Text = Nothing

            EnabledDiabledGUIfromDB(False)

            ' The second panel is shown again and the About tab is selected, so the form opens on
            ' the same page after any close.
            SplitDataTree.Panel2Collapsed = False

            Me.TabDatabase.SelectedTab = TabDatabaseAbout

            ' The defaults are applied in this order: the property fields, then the options, then
            ' the component values, and finally the grid and tree are emptied.
            SetDefaultPropertyValues()

            SetDefaultOptionValues()

            InitAllComponentValues()

            If DataGridComponents.RowCount > 0 Then

                DataGridComponents.Rows.Clear()

            End If

            If TreeViewData.Nodes.Count > 0 Then

                TreeViewData.Nodes.Clear()

            End If

            CloseDataBase = True

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- closing current database operation failed.|" & ex.Message)

        End Try

    End Function

    ''' <summary>
    ''' When the backup folder text is empty or points to a missing folder, it falls back to
    ''' DefaultMainDir joined directly with "Backup", so DefaultMainDir is expected to end with a
    ''' path separator.
    ''' </summary>
    Private Sub CheckBackupDirectory()

        Try

            ' Or evaluates both sides. Directory.Exists on an empty string simply returns False.
            If Len(DatabaseBackupFolderText.Text) <= 0 Or Not Directory.Exists(DatabaseBackupFolderText.Text) Then

                DatabaseBackupFolderText.Text = DefaultMainDir & "Backup"
                LogIt("Changing default backup directory to: " & DatabaseBackupFolderText.Text)

                ' If the fallback folder does not exist either, configuration backup is unticked
                ' and the folder text is emptied. OpenDataBase then skips its automatic backups
                ' and queues an error instead.
                If Not Directory.Exists(DatabaseBackupFolderText.Text) Then

                    ErrorListMgnt.AddError("Backup directory does not exist. Please select new one." & "|" & DatabaseBackupFolderText.Text)

                    CheckBoxDatabaseConfigurationBackup.Checked = False
                    DatabaseBackupFolderText.Text = ""

                End If

            End If

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- checking backup directory operation failed.|" & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Shows the strength icon for the password, using image list items 2 to 8 for the seven
    ''' scores. Items 0 and 1 are the mismatch and match icons used for the confirmation.
    ''' </summary>
    Private Sub TextPropertyPasswordChanged()

        Try

            Select Case CryptMgnt.PasswordAdvisor.CheckStrength(TextPropertyPassword.Text)
                Case CryptMgnt.PasswordAdvisor.PasswordScore.Blank
                    PicturePasswordStrength.Image = ImageListIcon.Images.Item(2)
                Case CryptMgnt.PasswordAdvisor.PasswordScore.VeryWeak
                    PicturePasswordStrength.Image = ImageListIcon.Images.Item(3)
                Case CryptMgnt.PasswordAdvisor.PasswordScore.Weak
                    PicturePasswordStrength.Image = ImageListIcon.Images.Item(4)
                Case CryptMgnt.PasswordAdvisor.PasswordScore.Medium
                    PicturePasswordStrength.Image = ImageListIcon.Images.Item(5)
                Case CryptMgnt.PasswordAdvisor.PasswordScore.Strong
                    PicturePasswordStrength.Image = ImageListIcon.Images.Item(6)
                Case CryptMgnt.PasswordAdvisor.PasswordScore.VeryStrong
                    PicturePasswordStrength.Image = ImageListIcon.Images.Item(7)
                Case CryptMgnt.PasswordAdvisor.PasswordScore.SpecialCharsSame
                    PicturePasswordStrength.Image = ImageListIcon.Images.Item(8)
            End Select

            ' The confirmation box can only be edited while a password is typed.
            Me.TextPropertyConfirm.Enabled = (Len(Me.TextPropertyPassword.Text) > 0)

            If TextPropertyPassword.Text <> TextPropertyConfirm.Text Then

                ' Clearing the password also clears the confirmation. That raises
                ' TextPropertyConfirm_TextChanged, which then finds two empty strings that are
                ' equal.
                If Len(Me.TextPropertyPassword.Text) <= 0 Then

                    ButtonOkProperty.Enabled = True

                    TextPropertyConfirm.Text = Nothing

                End If

                ' The icons are only set when the image list has entries. When a non-empty
                ' password differs from its confirmation, the OK button state is left as it was.
                If ImageListIcon.Images.Count > 0 Then

                    PicturePasswordConfirm.Image = ImageListIcon.Images.Item(0)

                End If

            Else

                ButtonOkProperty.Enabled = True

                If ImageListIcon.Images.Count > 0 Then

                    PicturePasswordConfirm.Image = ImageListIcon.Images.Item(1)

                End If

            End If

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- editing database password operation failed.|" & ex.Message)

        End Try


    End Sub

    ''' <summary>
    ''' Any edit to the name enables OK, unless the password and confirmation differ. The user and
    ''' note handlers below apply the same rule.
    ''' </summary>
    Private Sub TextPropertyName_TextChanged(sender As Object, e As EventArgs) Handles TextPropertyName.TextChanged

        Try

            Me.ButtonOkProperty.Enabled = True

            If TextPropertyPassword.Text <> TextPropertyConfirm.Text Then

                Me.ButtonOkProperty.Enabled = False

            End If

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- changing text name property operation failed.|" & ex.Message)

        End Try

    End Sub

    Private Sub TextPropertyUser_TextChanged(sender As Object, e As EventArgs) Handles TextPropertyUser.TextChanged

        Try

            Me.ButtonOkProperty.Enabled = True

            If TextPropertyPassword.Text <> TextPropertyConfirm.Text Then

                Me.ButtonOkProperty.Enabled = False

            End If

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- changing text user property operation failed.|" & ex.Message)

        End Try

    End Sub

    Private Sub TextPropertyPassword_TextChanged(sender As Object, e As EventArgs) Handles TextPropertyPassword.TextChanged

        Try

            Me.TextPropertyPasswordChanged()

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- changing main password operation failed.|" & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' The OK button and the confirmation icon follow whether the two password boxes hold exactly
    ''' the same text; the comparison is case-sensitive.
    ''' </summary>
    Private Sub TextPropertyConfirm_TextChanged(sender As Object, e As EventArgs) Handles TextPropertyConfirm.TextChanged

        Try

            If TextPropertyPassword.Text <> TextPropertyConfirm.Text Then

                Me.ButtonOkProperty.Enabled = False

                If ImageListIcon.Images.Count > 0 Then

                    PicturePasswordConfirm.Image = ImageListIcon.Images.Item(0)

                End If

            Else

                Me.ButtonOkProperty.Enabled = True

                If ImageListIcon.Images.Count > 0 Then

                    PicturePasswordConfirm.Image = ImageListIcon.Images.Item(1)

                End If

            End If

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- editing main confirmation password operation failed.|" & ex.Message)

        End Try

    End Sub

    Private Sub ToolNotePropertyFile_Click(sender As Object, e As EventArgs) Handles ToolNotePropertyFile.Click

        Try

            ' DialogMgnt handles the file choice and inserts its content into the note box.
            DialogMgnt.InsertNotesFromFile(TextPropertyNote)

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- adding content file in note property operation failed.|" & ex.Message)

        End Try

    End Sub

    Private Sub ToolNotePropertyDate_Click(sender As Object, e As EventArgs) Handles ToolNotePropertyDate.Click

        Try

            ' SelectedText replaces the current selection, or inserts at the caret when nothing is
            ' selected. The date uses the current culture's short format, with a leading space.
            TextPropertyNote.SelectedText = " " & Now.ToShortDateString

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- adding Date in note property operation failed.|" & ex.Message)

        End Try

    End Sub

    Private Sub ToolNotePropertyHour_Click(sender As Object, e As EventArgs) Handles ToolNotePropertyHour.Click

        Try

            TextPropertyNote.SelectedText = " " & Now.ToShortTimeString

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- adding Hour in note property operation failed.|" & ex.Message)

        End Try

    End Sub

    Private Sub TextNoteProperty_TextChanged(sender As Object, e As EventArgs) Handles TextPropertyNote.TextChanged

        Try

            Me.ButtonOkProperty.Enabled = True

            If TextPropertyPassword.Text <> TextPropertyConfirm.Text Then

                Me.ButtonOkProperty.Enabled = False

            End If

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- changing text notes property operation failed.|" & ex.Message)

        End Try

    End Sub


    ''' <summary>
    ''' Saves the properties, then keeps OK disabled when the save succeeds, so only a new edit
    ''' enables it again. The password reminder is shown whenever a password is set, whatever the
    ''' save result.
    ''' </summary>
    Private Sub ButtonOkProperty_Click(sender As Object, e As EventArgs) Handles ButtonOkProperty.Click

        Try

            LogIt("Ask to validate Property values.")

            ' The change date is formatted with the current culture's full date-time pattern. This
            ' is the same format SetDefaultPropertyValues uses.
            Me.ButtonOkProperty.Enabled = Not SavePropertyValues(Format(Now, System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.FullDateTimePattern))

            'Displays information to recall password to uncrypt database
            If Len(TextPropertyPassword.Text) > 0 Then

                DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(TheFormName, 32))

            End If

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- validating properties operation failed.|" & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' All three dates are set to the same current moment and every text field is emptied. The
    ''' TextChanged handlers above fire as a side effect.
    ''' </summary>
    Private Sub SetDefaultPropertyValues()

        Try

            LabelDateInfoCreate.Text = Format(Now, Application.CurrentCulture.DateTimeFormat.FullDateTimePattern)
            LabelDateInfoChange.Text = LabelDateInfoCreate.Text
            LabelDateInfoOpen.Text = LabelDateInfoCreate.Text

            Me.TextPropertyName.Text = ""
            Me.TextPropertyUser.Text = ""
            Me.TextPropertyPassword.Text = ""
            Me.TextPropertyConfirm.Text = ""
            Me.TextPropertyNote.Text = ""

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- init database properties operation failed.|" & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Refuses to save while the password and confirmation differ. Otherwise it writes the
    ''' properties table under the password currently in the box, changing the database password
    ''' first when it differs from DefaultPassword.
    ''' </summary>
    Private Function SavePropertyValues(Optional theChangeDate As String = Nothing) As Boolean
        SavePropertyValues = False
        Try

            If TextPropertyPassword.Text <> TextPropertyConfirm.Text Then

                DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(TheFormName, 11))

            Else

                ' Callers that pass no date, as ReadPropertyValues does, keep the change date that
                ' is already shown.
                If Len(theChangeDate) > 0 Then

                    LabelDateInfoChange.Text = theChangeDate

                End If

                ' Dictionary.Add throws on a repeated key, so the property and column name
                ' constants used below must all be distinct.
                Dim theDictionary As New Dictionary(Of String, String)

                theDictionary.Add(PropTitle, Me.TextPropertyName.Text)
                theDictionary.Add(PropAuthor, Me.TextPropertyUser.Text)
                ' Only the GenericCrypt form of the password is stored. ReadPropertyValues
                ' reverses it with GenericUnCrypt using the same second argument.
                theDictionary.Add(PropPassword, CryptMgnt.GenericCrypt(Me.TextPropertyPassword.Text, CMyApplicationInfoTitle))
                theDictionary.Add(ColCreated, LabelDateInfoCreate.Text)
                theDictionary.Add(ColChanged, LabelDateInfoChange.Text)
                theDictionary.Add(ColOpened, LabelDateInfoOpen.Text)
                theDictionary.Add(ColNotes, Me.TextPropertyNote.Text)

                ' The product name and version are filled in only when the label is empty, so a
                ' value loaded from the file is kept.
                If Len(LabelApplicationInfo.Text) <= 0 Then

                    LabelApplicationInfo.Text = System.Windows.Forms.Application.ProductName & " v" & System.Windows.Forms.Application.ProductVersion

                End If

                theDictionary.Add(PropVersion, LabelApplicationInfo.Text)

                'To change database password by default
                If DefaultPassword <> Me.TextPropertyPassword.Text AndAlso Not SQLiteData.ChangeSQLiteDbPassword(DefaultDatabase, DefaultPassword, Me.TextPropertyPassword.Text) Then

                    ErrorListMgnt.AddError("StockPosition- changing password database operation failed." & "|" & DefaultDatabase)
                    Exit Function

                End If

                ' DefaultPassword is updated only after a successful change, or when nothing
                ' changed. The write below must come after this line because it opens the database
                ' with the new password.
                DefaultPassword = Me.TextPropertyPassword.Text

                SavePropertyValues = SQLiteData.SetSQListValues(DefaultDatabase, DefaultPassword, TableProperties, theDictionary)

            End If

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- saving Property values operation failed.|" & ex.Message)

        End Try

    End Function

    ''' <summary>
    ''' Clears the fields, then loads the properties row. When the table is missing or empty, it
    ''' seeds the row by saving the defaults with the current password. With setOpenFlag set, it
    ''' also stamps and stores the open date.
    ''' </summary>
    Private Function ReadPropertyValues(Optional ByVal setOpenFlag As Boolean = False) As Boolean
        ReadPropertyValues = False
        Try
            'Clears
            SetDefaultPropertyValues()

            'Reads informations
            Dim theTable As Dictionary(Of Integer, String) = SQLiteData.GetSQLiteTableContent(DefaultDatabase, DefaultPassword, TableProperties)

            ' DefaultPassword is copied into both boxes, so SavePropertyValues finds no difference
            ' and does not try to change the database password.
            If theTable Is Nothing Then

                Me.TextPropertyPassword.Text = DefaultPassword
                Me.TextPropertyConfirm.Text = DefaultPassword
                ReadPropertyValues = SavePropertyValues()

            ElseIf theTable.Count <= 0 Then

                Me.TextPropertyPassword.Text = DefaultPassword
                Me.TextPropertyConfirm.Text = DefaultPassword
                ReadPropertyValues = SavePropertyValues()

            Else

                'Change here internal values to manage application metadata
                Me.TextPropertyName.Text = theTable(1)
                ' Positions 1 to 8 are read in order as name, user, encrypted password, created,
                ' changed, opened, notes and version. They must match the column order of the
                ' properties table.
                Me.TextPropertyUser.Text = theTable(2)
                Me.TextPropertyPassword.Text = CryptMgnt.GenericUnCrypt(theTable(3), CMyApplicationInfoTitle)
                ' The confirmation is copied from the decrypted password, so the two boxes match
                ' after loading.
                Me.TextPropertyConfirm.Text = Me.TextPropertyPassword.Text
                LabelDateInfoCreate.Text = theTable(4)
                LabelDateInfoChange.Text = theTable(5)
                LabelDateInfoOpen.Text = theTable(6)
                Me.TextPropertyNote.Text = theTable(7)
                LabelApplicationInfo.Text = theTable(8)
                ' Setting the text fields above fired the TextChanged handlers and enabled OK.
                ' This line has to come after them so a freshly loaded record starts with OK
                ' disabled.
                Me.ButtonOkProperty.Enabled = False

                If setOpenFlag Then

                    ' Pending UI messages are processed before the open date is stamped.
                    Application.DoEvents()

                    LabelDateInfoOpen.Text = Format(Now, Application.CurrentCulture.DateTimeFormat.FullDateTimePattern)

                    ' Only the opened column is updated. A failure is queued as an error but does
                    ' not change the True result.
                    If Not SQLiteData.SetSQListValuesUpdate(DefaultDatabase, DefaultPassword, TableProperties, ColOpened, LabelDateInfoOpen.Text) Then

                        ErrorListMgnt.AddError("StockPosition- setting database opened date operation failed." & "|" & DefaultDatabase)

                    End If

                End If

                ReadPropertyValues = True

            End If

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- display database properties operation failed.|" & ex.Message)

        End Try

    End Function

    ''' <summary>
    ''' Hides the password controls in the advertising view, loads the property values without
    ''' stamping the open date, and switches to the properties tab even if the load failed.
    ''' </summary>
    Private Function DisplayProperties() As Boolean
        DisplayProperties = False
        Try

            LabelPropertyPassword.Visible = Not LicenceKeyManagement.AdvertizingView
            LabelPropertyConfirm.Visible = Not LicenceKeyManagement.AdvertizingView
            TextPropertyPassword.Visible = Not LicenceKeyManagement.AdvertizingView
            TextPropertyConfirm.Visible = Not LicenceKeyManagement.AdvertizingView
            PicturePasswordStrength.Visible = Not LicenceKeyManagement.AdvertizingView
            PicturePasswordConfirm.Visible = Not LicenceKeyManagement.AdvertizingView

            DisplayProperties = ReadPropertyValues()

            'Displays the right layout
            Me.TabDatabase.SelectedTab = TabDatabaseProperties

        Catch ex As Exception

            ErrorListMgnt.AddError("StockPosition- display database properties operation failed.|" & ex.Message)

        End Try

    End Function

End Class
