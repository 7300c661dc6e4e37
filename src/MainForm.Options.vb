' Runs the options tab of the main form: it sets default option values, loads them from the SQLite
' options table, writes them back, and reacts to edits in the option controls. ReadDBoptionValues
' first applies the defaults and then overlays the stored rows, which are keyed by control Name.
' If the table yields nothing, it saves the defaults through SaveDBoptionValues instead. Each
' change handler only marks a pending edit by enabling ButtonOkOption, and the OK click saves and
' then reloads, which is when tree view font and plus/minus take effect. The shared
' OptionsIsLoading flag tells handlers that values are being set by code rather than by the user.
Imports System.IO
Imports LibraryGlobal
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.PreferencesMgnt
Imports LibraryGlobal.XmlDataMgnt
Imports LibraryGlobal.DelegateMgnt
Imports LibraryGlobal.WindowMgnt
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.DialogMgnt
Imports LibraryTool.ToolUIStyleMgnt
Imports LibraryTool.ToolUIHelpMgnt
Imports LibrarySQLite.SQLiteData
Imports Microsoft

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Option management"

    ''' <summary>
    ''' Puts every option control back to its built-in value. ReadDBoptionValues calls this before
    ''' reading, so a missing or empty table gets these values saved. Assigning Checked or Value
    ''' here fires the matching change handlers, which enable ButtonOkOption.
    ''' </summary>
    Private Sub SetDefaultOptionValues()
        Try
            CheckBoxDatabaseAutoClose.Checked = True
            CheckBoxDatabaseAutoCloseSound.Checked = True
            ' A duration of 6 stays above zero, so OptionDurationAutoClose_ValueChanged leaves the
            ' autoclose box checked.
            OptionDurationAutoClose.Value = 6

            ' The preview swatch takes the tree's current color; TreeViewData.BackColor itself is
            ' not changed here.
            BackcolorDatabaseView.BackColor = TreeViewData.BackColor
            ' Size 11 is the same number SaveDBoptionValues writes when RadioDatabaseFontMedium is
            ' checked, so the tree and the radio agree.
            TreeViewData.Font = New Font(TreeViewData.Font.Name, 11)
            CheckBoxDatabaseBackcolor.Checked = False
            CheckBoxDatabasePlusMinor.Checked = False
            RadioDatabaseFontMedium.Checked = True

            CheckBoxDatabaseConfigurationBackup.Checked = False
            CheckBoxDatabaseAutoBackup.Checked = True
            OptionNumberAutoBackup.Value = 3
            CheckBoxDatabaseAutoBackupMonth.Checked = True
            DatabaseBackupFolderText.Text = String.Empty
            Call CheckBackupDirectory()


            CheckBoxDatabaseLessThanQuantity.Checked = True

            CheckBoxDatabaseAlertDate.Checked = True
            CheckBoxDatabaseAlertLowQuantity.Checked = True
        Catch ex As Exception
            ' Every handler in this file reports failures the same way: a fixed text and the
            ' exception message joined by "|", then passed to AddError.
            Dim msg As String = "StockPosition- initializing database options values operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the options to the SQLite table and to the backup settings of the preference, log and
    ''' language objects. Returns False if the options table is not written or any step throws.
    ''' </summary>
    Private Function SaveDBoptionValues() As Boolean
        ' Stays False unless the SQLite write below reports success and nothing after it throws.
        SaveDBoptionValues = False


        Try
            Dim MyDictionaryList As New Dictionary(Of String, String)

            If MyDictionaryList Is Nothing Then
                Exit Function
            End If


            ' Keys are the controls' Name strings, and ReadDBoptionValues looks them up by the
            ' same names. Renaming a control in the designer changes its key, so rows stored under
            ' the old name are no longer found.
            MyDictionaryList.Add(CheckBoxDatabaseAutoClose.Name, CheckBoxDatabaseAutoClose.Checked.ToString)
            MyDictionaryList.Add(OptionDurationAutoClose.Name, OptionDurationAutoClose.Value.ToString)
            MyDictionaryList.Add(CheckBoxDatabaseAutoCloseSound.Name, CheckBoxDatabaseAutoCloseSound.Checked.ToString)

            ' The color is stored as a signed ARGB integer only when the custom color box is
            ' checked; for example, white is stored as "-1". An empty string means no custom
            ' color, and ReadDBoptionValues then falls back to white.
            Dim BackcolorDB As String = ""
            If CheckBoxDatabaseBackcolor.Checked Then
                BackcolorDB = BackcolorDatabaseView.BackColor.ToArgb.ToString
            End If
            MyDictionaryList.Add(CheckBoxDatabaseBackcolor.Name, BackcolorDB)
            MyDictionaryList.Add(CheckBoxDatabasePlusMinor.Name, CheckBoxDatabasePlusMinor.Checked.ToString)

            ' All three radios share one key, RadioDatabaseFontSmall.Name, and the value is the
            ' point size. Large, or no radio checked, falls to the Else branch and stores "14".
            If RadioDatabaseFontSmall.Checked Then
                MyDictionaryList.Add(RadioDatabaseFontSmall.Name, "9")
            ElseIf RadioDatabaseFontMedium.Checked Then
                MyDictionaryList.Add(RadioDatabaseFontSmall.Name, "11")
            Else
                MyDictionaryList.Add(RadioDatabaseFontSmall.Name, "14")
            End If
            MyDictionaryList.Add(CheckBoxDatabaseConfigurationBackup.Name, CheckBoxDatabaseConfigurationBackup.Checked.ToString)
            MyDictionaryList.Add(CheckBoxDatabaseAutoBackup.Name, CheckBoxDatabaseAutoBackup.Checked.ToString)
            MyDictionaryList.Add(OptionNumberAutoBackup.Name, OptionNumberAutoBackup.Value.ToString)
            MyDictionaryList.Add(CheckBoxDatabaseAutoBackupMonth.Name, CheckBoxDatabaseAutoBackupMonth.Checked.ToString)
            MyDictionaryList.Add(DatabaseBackupFolderText.Name, DatabaseBackupFolderText.Text)


            MyDictionaryList.Add(CheckBoxDatabaseLessThanQuantity.Name, CheckBoxDatabaseLessThanQuantity.Checked.ToString)


            MyDictionaryList.Add(CheckBoxDatabaseAlertDate.Name, CheckBoxDatabaseAlertDate.Checked.ToString)
            MyDictionaryList.Add(CheckBoxDatabaseAlertLowQuantity.Name, CheckBoxDatabaseAlertLowQuantity.Checked.ToString)


            ' The dictionary becomes label/value rows in TableOptions, using the "columnlabel" and
            ' "columnvalue" columns. This result alone becomes the return value at the end, but it
            ' does not stop the preference, language and log updates that follow.
            Dim isWritten As Boolean = LibrarySQLite.SQLiteData.SetSQListRecords(DefaultDatabase, DefaultPassword, TableOptions, MyDictionaryList, "columnlabel", "columnvalue", True)


            Dim ObjXmlMgnt As XmlDataMgnt.XmlMgnt
            ' A Nothing preference object is skipped.
            ObjXmlMgnt = theAppPrefs

            If ObjXmlMgnt IsNot Nothing Then
                ObjXmlMgnt.backupBeforeSaving = CheckBoxDatabaseConfigurationBackup.Checked
                ObjXmlMgnt.backupFolderTarget = DatabaseBackupFolderText.Text
            End If


            ' The language object's backup fields are reset first (no month backup, rotation 1, no
            ' backup before saving) and then raised from the checkboxes, so unchecking a box
            ' clears the flag. For example, with configuration backup checked and a count of 3,
            ' the result is backupBeforeSaving True and rotation 3; with it unchecked, the result
            ' is False and 1.
            If currentLanguage IsNot Nothing Then

                currentLanguage.backupMonth = False
                currentLanguage.backupRotation = 1
                currentLanguage.backupBeforeSaving = False

                currentLanguage.backupFolderTarget = DatabaseBackupFolderText.Text

                If CheckBoxDatabaseConfigurationBackup.Checked Then
                    currentLanguage.backupBeforeSaving = True
                    currentLanguage.backupRotation = OptionNumberAutoBackup.Value
                End If


                If CheckBoxDatabaseAutoBackupMonth.Checked Then
                    currentLanguage.backupMonth = True
                End If

            End If


            ' The log object receives only the backup folder, not the backup flags or the rotation
            ' count.
            ObjXmlMgnt = theAppLogs

            If ObjXmlMgnt IsNot Nothing Then
                ObjXmlMgnt.backupFolderTarget = DatabaseBackupFolderText.Text
            End If

            ' The five backup settings are written to the "Backup" section of the preferences
            ' whether or not the SQLite write succeeded.
            Call SetPreferences("Backup", CheckBoxDatabaseConfigurationBackup.Checked, "Backup")
            Call SetPreferences("BackupAuto", CheckBoxDatabaseAutoBackup.Checked, "Backup")
            Call SetPreferences("BackupMonthRotation", OptionNumberAutoBackup.Value, "Backup")
            Call SetPreferences("BackupMonth", CheckBoxDatabaseAutoBackupMonth.Checked, "Backup")
            Call SetPreferences("BackupFolder", DatabaseBackupFolderText.Text, "Backup")

            ' A failed table write returns False even though the preference, language and log
            ' objects were already updated above.
            SaveDBoptionValues = isWritten
        Catch ex As Exception
            Dim msg As String = "StockPosition- saving Option values operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)
        End Try
    End Function
    ''' <summary>
    ''' Loads the stored options into the controls and applies them to TreeViewData and the language
    ''' backup settings. It returns True only after a full load; when the table is missing or empty,
    ''' it returns the result of saving the defaults. Any missing key or unconvertible value throws,
    ''' which is logged and returns False, leaving the controls partly loaded.
    ''' </summary>
    Private Function ReadDBoptionValues() As Boolean
        Dim MyDictionaryList As Dictionary(Of String, String)


        ReadDBoptionValues = False

        ' The Finally block resets this flag even on the early Exit Function paths, so handlers
        ' are never left in loading mode.
        OptionsIsLoading = True
        Try

            Call SetDefaultOptionValues()
            MyDictionaryList = GetSQLiteTableContentList(DefaultDatabase, DefaultPassword, TableOptions, True)

            ' A Nothing result and an empty table are handled the same way: the defaults just
            ' applied are saved as the first set of stored options.
            If MyDictionaryList Is Nothing Then
                ReadDBoptionValues = SaveDBoptionValues()
                Exit Function
            End If

            If MyDictionaryList.Count <= 0 Then
                ReadDBoptionValues = SaveDBoptionValues()
                Exit Function
            End If

            ' CBool parses the "True"/"False" text produced by Boolean.ToString in
            ' SaveDBoptionValues. The Dictionary indexer throws when a key is absent, for example
            ' a row written before a control was added.
            CheckBoxDatabaseAutoClose.Checked = CBool(MyDictionaryList(CheckBoxDatabaseAutoClose.Name))
            OptionDurationAutoClose.Value = CInt((MyDictionaryList(OptionDurationAutoClose.Name)))
            CheckBoxDatabaseAutoCloseSound.Checked = CBool(MyDictionaryList(CheckBoxDatabaseAutoCloseSound.Name))

            ' The custom color box is checked exactly when a non-empty color string was stored.
            CheckBoxDatabaseBackcolor.Checked = If(Microsoft.VisualBasic.Len(MyDictionaryList(CheckBoxDatabaseBackcolor.Name).Trim) > 0, True, False)
            ' The swatch is set to white first because its ARGB value is the fallback below when
            ' no color was stored.
            BackcolorDatabaseView.BackColor = Color.White

            ' An empty stored value becomes white's ARGB text ("-1"), and a stored value such as
            ' "-16776961" is used as is. Either way, Color.FromArgb turns the integer back into
            ' the tree's background color.
            TreeViewData.BackColor = Color.FromArgb(CInt(If(Microsoft.VisualBasic.Len(MyDictionaryList(CheckBoxDatabaseBackcolor.Name).Trim) <= 0, BackcolorDatabaseView.BackColor.ToArgb.ToString, MyDictionaryList(CheckBoxDatabaseBackcolor.Name))))
            ' The swatch copies the color actually applied, so the swatch and the tree match after
            ' loading.
            BackcolorDatabaseView.BackColor = TreeViewData.BackColor

            CheckBoxDatabasePlusMinor.Checked = CBool(MyDictionaryList(CheckBoxDatabasePlusMinor.Name))
            ' Plus/minus buttons are applied to the tree only here, so a change made on the tab
            ' shows after OK triggers this reload.
            TreeViewData.ShowPlusMinus = CheckBoxDatabasePlusMinor.Checked

            ' Only 9, 11 and 14 select a radio. Any other stored number leaves the radio chosen by
            ' the defaults (Medium), while the next line still uses that number as the font size;
            ' for example, "12" gives size 12 with Medium checked.
            Select Case (CInt(MyDictionaryList(RadioDatabaseFontSmall.Name)))
                Case 9
                    RadioDatabaseFontSmall.Checked = True
                Case 11
                    RadioDatabaseFontMedium.Checked = True
                Case 14
                    RadioDatabaseFontLarge.Checked = True
            End Select

            ' CInt throws on a non-numeric stored size, which sends control to the Catch with the
            ' remaining options not loaded.
            TreeViewData.Font = New Font(TreeViewData.Font.Name, CInt(MyDictionaryList(RadioDatabaseFontSmall.Name)))

            CheckBoxDatabaseConfigurationBackup.Checked = CBool(MyDictionaryList(CheckBoxDatabaseConfigurationBackup.Name))
            CheckBoxDatabaseAutoBackup.Checked = CBool(MyDictionaryList(CheckBoxDatabaseAutoBackup.Name))
            ' If the stored count falls outside the control's allowed range, the assignment throws
            ' and the rest of the load is skipped.
            OptionNumberAutoBackup.Value = CInt(MyDictionaryList(OptionNumberAutoBackup.Name))
            CheckBoxDatabaseAutoBackupMonth.Checked = CBool(MyDictionaryList(CheckBoxDatabaseAutoBackupMonth.Name))
            DatabaseBackupFolderText.Text = MyDictionaryList(DatabaseBackupFolderText.Name)

            ' Called only after the folder text has been set from the stored row.
            CheckBackupDirectory()


            CheckBoxDatabaseLessThanQuantity.Checked = CBool(MyDictionaryList(CheckBoxDatabaseLessThanQuantity.Name))
            CheckBoxDatabaseAlertDate.Checked = CBool(MyDictionaryList(CheckBoxDatabaseAlertDate.Name))
            CheckBoxDatabaseAlertLowQuantity.Checked = CBool(MyDictionaryList(CheckBoxDatabaseAlertLowQuantity.Name))


            ' This mirrors the language update in SaveDBoptionValues, except that backupMonth is
            ' only ever set to True here and is never reset to False first.
            If currentLanguage IsNot Nothing Then

                currentLanguage.backupRotation = 1
                currentLanguage.backupBeforeSaving = False

                currentLanguage.backupFolderTarget = DatabaseBackupFolderText.Text

                If CheckBoxDatabaseConfigurationBackup.Checked Then
                    currentLanguage.backupBeforeSaving = True
                    currentLanguage.backupRotation = OptionNumberAutoBackup.Value
                End If


                If CheckBoxDatabaseAutoBackupMonth.Checked Then
                    currentLanguage.backupMonth = True
                End If
            End If

            ' The assignments above fired the change handlers, which enabled OK; disabling it last
            ' shows no pending edit after a clean load. When an exception occurs, this line is
            ' skipped and OK may stay enabled.
            ButtonOkOption.Enabled = False

            ReadDBoptionValues = True

        Catch ex As Exception

            Dim msg As String = "StockPosition - setting option values operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)


        Finally
            OptionsIsLoading = False

        End Try
    End Function


    ''' <summary>
    ''' Refreshes the backup folder indicator and switches to the options tab. Image 0 marks a
    ''' folder that does not exist (an empty path counts as missing), and image 1 marks one that
    ''' exists. The indicator is left untouched when ImageListIcon holds no images.
    ''' </summary>
    Private Function DisplayOptions() As Boolean

        DisplayOptions = False

        Try
            If ImageListIcon.Images.Count > 0 Then
                If Not Directory.Exists(DatabaseBackupFolderText.Text) Then
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(0)
                Else
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(1)
                End If
            End If

            TabDatabase.SelectedTab = TabDatabaseOptions
            DisplayOptions = True

        Catch ex As Exception
            Dim msg As String = "StockPosition- display database options operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)
        End Try
    End Function

    ''' <summary>
    ''' Enables the duration control and the sound option together with autoclose. If the box is
    ''' checked while the duration is 0 or less, the duration is raised to 5, which keeps
    ''' OptionDurationAutoClose_ValueChanged from unchecking the box again.
    ''' </summary>
    Private Sub CheckBoxDatabaseAutoclose_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseAutoClose.CheckedChanged


        Try
            ButtonOkOption.Enabled = True

            OptionDurationAutoClose.Enabled = CheckBoxDatabaseAutoClose.Checked
            If CheckBoxDatabaseAutoClose.Checked And OptionDurationAutoClose.Value <= 0 Then
                OptionDurationAutoClose.Value = 5
            End If

            CheckBoxDatabaseAutoCloseSound.Enabled = CheckBoxDatabaseAutoClose.Checked

        Catch ex As Exception
            Dim msg As String = "StockPosition- setting duration autoclose check operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)

        End Try
    End Sub

    Private Sub OptionDurationAutoClose_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles OptionDurationAutoClose.Scroll

    End Sub

    ''' <summary>
    ''' The label mirrors the duration value. A value of 0 or less unchecks autoclose, and that
    ''' handler then disables the duration control and the sound option, so the two handlers keep
    ''' "checked" and "positive duration" together.
    ''' </summary>
    Private Sub OptionDurationAutoClose_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptionDurationAutoClose.ValueChanged
        Try
            ButtonOkOption.Enabled = True
            OptionDurationAutoCloseValue.Text = OptionDurationAutoClose.Value.ToString
            If OptionDurationAutoClose.Value <= 0 Then
                CheckBoxDatabaseAutoClose.Checked = False
            End If

        Catch ex As Exception
            Dim msg As String = "StockPosition- updating duration autoclose value operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)
        End Try
    End Sub

    ''' <summary>
    ''' Plays the asterisk system sound as a preview only for user changes. While the form or the
    ''' options are loading, the handler returns before OK is enabled or any sound is played.
    ''' </summary>
    Private Sub CheckBoxDatabaseAutoCloseSound_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseAutoCloseSound.CheckedChanged
        Try
            If FormIsLoading Or OptionsIsLoading Then
                Exit Sub
            End If
            ButtonOkOption.Enabled = True

            If CheckBoxDatabaseAutoCloseSound.Checked Then
                My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Asterisk)
            End If

        Catch ex As Exception
            Dim msg As String = "StockPosition- choosing autoclose sound operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)

        End Try
    End Sub

    ''' <summary>
    ''' The color button and the swatch follow the checkbox; while it is unchecked,
    ''' SaveDBoptionValues stores an empty color string.
    ''' </summary>
    Private Sub CheckBoxDatabaseBackcolor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseBackcolor.CheckedChanged
        Try
            ButtonOkOption.Enabled = True

            ButtonOptionBackcolor.Enabled = CheckBoxDatabaseBackcolor.Checked
            BackcolorDatabaseView.Enabled = CheckBoxDatabaseBackcolor.Checked

        Catch ex As Exception
            Dim msg As String = "StockPosition- setting backcolor selection operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)

        End Try
    End Sub

    ''' <summary>
    ''' OK is enabled only when the color dialog call returns True. The swatch's BackColor is what
    ''' SaveDBoptionValues stores, and the tree takes the color on the reload after OK.
    ''' </summary>
    Private Sub ButtonOptionBackcolor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOptionBackcolor.Click
        Try
            If DialogColorSelection(BackcolorDatabaseView.BackColor, False) Then
                ButtonOkOption.Enabled = True
            End If

        Catch ex As Exception
            Dim msg As String = "StockPosition- operation failed of setting background color of data tree."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)
        End Try
    End Sub

    ''' <summary>
    ''' Only marks a pending edit; TreeViewData.ShowPlusMinus changes on the reload after saving.
    ''' </summary>
    Private Sub CheckBoxDatabasePlusMinor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDatabasePlusMinor.CheckedChanged
        Try
            ButtonOkOption.Enabled = True
        Catch ex As Exception
            Dim msg As String = "StockPosition- setting data tree PlusMinus operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)
        End Try
    End Sub

    ''' <summary>
    ''' The three font radios only mark a pending edit; the new size reaches TreeViewData when
    ''' ReadDBoptionValues runs after OK.
    ''' </summary>
    Private Sub RadioDatabaseFontSmall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioDatabaseFontSmall.CheckedChanged
        Try
            ButtonOkOption.Enabled = True
        Catch ex As Exception
            Dim msg As String = "StockPosition- setting small font selection operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)

        End Try
    End Sub

    Private Sub RadioDatabaseFontMedium_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioDatabaseFontMedium.CheckedChanged
        Try
            ButtonOkOption.Enabled = True
        Catch ex As Exception
            Dim msg As String = "StockPosition- setting medium font selection operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)

        End Try
    End Sub

    Private Sub RadioDatabaseFontLarge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioDatabaseFontLarge.CheckedChanged
        Try
            ButtonOkOption.Enabled = True
        Catch ex As Exception
            Dim msg As String = "StockPosition- setting large font selection operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)
        End Try
    End Sub

    Private Sub CheckBoxDatabaseWebAccess_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ButtonOkOption.Enabled = True

        Catch ex As Exception
            Dim msg As String = "StockPosition- setting display web page operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)

        End Try
    End Sub

    ''' <summary>
    ''' The folder indicator is refreshed here as well, so it is current whenever a backup-related
    ''' box changes.
    ''' </summary>
    Private Sub CheckBoxDatabaseConfigurationBackup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseConfigurationBackup.CheckedChanged


        Try
            If ImageListIcon.Images.Count > 0 Then
                If Not Directory.Exists(DatabaseBackupFolderText.Text) Then
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(0)
                Else
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(1)
                End If
            End If
            ButtonOkOption.Enabled = True

        Catch ex As Exception
            Dim msg As String = "StockPosition- updating backup file configuration value operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)

        End Try
    End Sub
    ''' <summary>
    ''' Works like the autoclose pair: the count display follows the checkbox, and a count of 0 or
    ''' less is raised to 3 when the box is checked, so the count handler does not uncheck it again.
    ''' </summary>
    Private Sub CheckBoxDatabaseAutoBackup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseAutoBackup.CheckedChanged


        Try
            If ImageListIcon.Images.Count > 0 Then
                If Not Directory.Exists(DatabaseBackupFolderText.Text) Then
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(0)
                Else
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(1)
                End If
            End If

            ButtonOkOption.Enabled = True
            OptionAutoBackupValue.Enabled = CheckBoxDatabaseAutoBackup.Checked
            If CheckBoxDatabaseAutoBackup.Checked And OptionNumberAutoBackup.Value <= 0 Then
                OptionNumberAutoBackup.Value = 3
            End If

        Catch ex As Exception
            Dim msg As String = "StockPosition- setting backup number check operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)

        End Try
    End Sub

    ''' <summary>
    ''' The label mirrors the backup count, and a count of 0 or less unchecks automatic backup.
    ''' </summary>
    Private Sub OptionNumberAutoBackup_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptionNumberAutoBackup.ValueChanged
        Try
            ButtonOkOption.Enabled = True
            OptionAutoBackupValue.Text = OptionNumberAutoBackup.Value.ToString
            If OptionNumberAutoBackup.Value <= 0 Then
                CheckBoxDatabaseAutoBackup.Checked = False
            End If

        Catch ex As Exception
            Dim msg As String = "StockPosition- updating backup number value operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)

        End Try
    End Sub
    ''' <summary>
    ''' Monthly rotation only refreshes the folder indicator and marks a pending edit.
    ''' </summary>
    Private Sub CheckBoxDatabaseAutoBackupMonth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseAutoBackupMonth.CheckedChanged


        Try
            If ImageListIcon.Images.Count > 0 Then
                If Not Directory.Exists(DatabaseBackupFolderText.Text) Then
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(0)
                Else
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(1)
                End If
            End If
            ButtonOkOption.Enabled = True


        Catch ex As Exception
            Dim msg As String = "StockPosition- updating monthly auto backup value operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)

        End Try
    End Sub

    ''' <summary>
    ''' The existence check runs on every text change, so typing a path flips the indicator as soon
    ''' as the folder exists. With no images in ImageListIcon, the indicator is hidden instead.
    ''' </summary>
    Private Sub DatabaseBackupFolderText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseBackupFolderText.TextChanged

        Try
            If ImageListIcon.Images.Count > 0 Then
                PictureBackupDirConfirm.Visible = True
                If Not Directory.Exists(DatabaseBackupFolderText.Text) Then
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(0)
                Else
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(1)
                End If
            Else
                PictureBackupDirConfirm.Visible = False
            End If

            ButtonOkOption.Enabled = True

        Catch ex As Exception
            Dim msg As String = "StockPosition- changing backup directory value operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)

        End Try
    End Sub

    ''' <summary>
    ''' An empty folder field is first filled with DefaultMainDir &amp; "Backup" so the dialog opens
    ''' near the default location. The path is plain concatenation, so DefaultMainDir must already
    ''' end with a separator.
    ''' </summary>
    Private Sub DatabaseBackupFolderButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseBackupFolderButton.Click


        Dim backupDir As String

        Try
            If Len(DatabaseBackupFolderText.Text) <= 0 Then
                DatabaseBackupFolderText.Text = DefaultMainDir & "Backup"
            End If

            ' The dialog result replaces the text only when it is non-empty, so a cancelled dialog
            ' keeps the previous path. Filling in the default path above still fires TextChanged,
            ' which enables OK.
            backupDir = DialogFolderSelect(Nothing, Environment.SpecialFolder.Desktop, DatabaseBackupFolderText.Text, True, LogActivity)
            If Len(backupDir) > 0 Then
                ButtonOkOption.Enabled = True
                DatabaseBackupFolderText.Text = backupDir
            End If

        Catch ex As Exception
            Dim msg As String = "StockPosition- selecting backup folder operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)
        End Try
    End Sub

    ''' <summary>
    ''' The quantity and alert checkboxes only mark a pending edit; their values are saved and
    ''' reloaded like the other options.
    ''' </summary>
    Private Sub CheckBoxDatabaseLessThanQuantity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseLessThanQuantity.CheckedChanged
        Try
            ButtonOkOption.Enabled = True
        Catch ex As Exception
            Dim msg As String = "StockPosition- setting negative value on rest operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)

        End Try
    End Sub

    Private Sub CheckBoxDatabaseAlertDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseAlertDate.CheckedChanged
        Try
            ButtonOkOption.Enabled = True
        Catch ex As Exception
            Dim msg As String = "StockPosition- setting display alert on date operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)

        End Try
    End Sub

    Private Sub CheckBoxDatabaseAlertLowQuantity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseAlertLowQuantity.CheckedChanged
        Try
            ButtonOkOption.Enabled = True
        Catch ex As Exception
            Dim msg As String = "StockPosition- setting display alert on low quantity operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)

        End Try
    End Sub
    ''' <summary>
    ''' A successful save disables OK and then reloads, which applies font, color and plus/minus to
    ''' the tree and also refreshes the language backup settings. A failed save leaves OK enabled
    ''' for another try and does not reload.
    ''' </summary>
    Private Sub ButtonOkOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOkOption.Click

        Try
            LogIt("Ask to validate Option values.", False)
            ButtonOkOption.Enabled = Not SaveDBoptionValues()
            If Not ButtonOkOption.Enabled Then
                ReadDBoptionValues()
            End If

        Catch ex As Exception
            Dim msg As String = "StockPosition- validating option operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)
        End Try

    End Sub
#End Region

#Region "Database management: statistic "
    ''' <summary>
    ''' Switches to the statistics tab.
    ''' </summary>
    Private Sub DisplayStatistic()
        Try


            TabDatabase.SelectedTab = TabDatabaseStatistics

        Catch ex As Exception
            Dim msg As String = "StockPosition- displaying database statistics operation failed."
            msg &= "|" & ex.Message
            AddError(msg, False, False, True, True, UpdateRecord)
        End Try
    End Sub

#End Region


End Class
