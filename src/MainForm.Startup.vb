' Builds and prepares the main window before it is shown: the constructor resolves the working
' folder, loads preferences into menu and toolbar check states, moves the event log, loads or
' rebuilds the language data, reads the licence, and picks the database to reopen. Each stage
' reports progress through SplashScreenBusy and writes trace lines through LogIt, which honours
' the LogActivity flag set from preferences. PushTheResult is the callback for downloaded
' pictures, CheckNewRelease limits update checks to one every few days, and EndProgram saves
' layout preferences and closes the database before ending the program.
Imports System.IO
Imports Library.Tool
Imports LibraryGlobal.PreferencesMgnt
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.DialogMgnt
Imports LibraryGlobal.BusyMgnt
Imports LibraryGlobal.AppMgnt
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.FileSystemLib
Imports LibraryGlobal.LicenceKeyManagement
Imports BarcodeLib


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as True so the first startup traces are written, then follows the trace button once
    ''' preferences are read.
    ''' </summary>
    Private Property LogActivity As Boolean = True
    Private Property CMyApplicationInfoTitle As String = "2017"
    Private Property ReadDBmode As Boolean = False
    Private Property CellInputChanged As Integer = -1
    Private Property CellOutputChanged As Integer = -1
    Private Property DefaultDatabase As String = Nothing
    Private Property DefaultMainDir As String = Nothing
    Private Property DefaultPassword As String = Nothing
    Private Property TheFormName As String = Nothing
    Private Property OptionsIsLoading As Boolean = False
    Private Property StopTimer As Boolean = False
    Private Property UnusedSeconds As Integer = 0

    'This is for the list categories
    Private Property DefaultListCategory1 As List(Of String) = New List(Of String)
    Private Property DefaultListCategory2 As List(Of String) = New List(Of String)


    'Declaration
    Public resultDelegate As PushResult = AddressOf PushTheResult   'declare the link with the delegate
    ''' <summary>
    ''' Default barcode symbology is EAN-13 from BarcodeLib.
    ''' </summary>
    Private theType As TYPE = TYPE.EAN13

    'Push the download result
    Public Sub PushTheResult(ByVal theFile As String, ByVal thePict As PictureBox)
        ' Reached through the public resultDelegate, so other code can hand over a downloaded file
        ' and the picture box that should show it; a missing file or an absent box ends the call
        ' quietly without an error entry.
        Try
            If Not IO.File.Exists(theFile) Or thePict Is Nothing Then
                Return
            End If
            ' Setting ImageLocation and then calling Load reads the image at once rather than in
            ' the background, so a bad file raises here and is logged by the Catch.
            thePict.ImageLocation = theFile
            thePict.Load()
            thePict.Visible = True
        Catch ex As Exception
            AddError("StockPosition- getting download result operation failed: " & theFile & "|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The order of stages matters: preferences must be open before the log folder is chosen, the
    ''' language data must be loaded before the GetFormMessage texts are used, and the licence check
    ''' must run before the advertising controls are shown or hidden.
    ''' </summary>
    Public Sub New()
        ' =====================================================

        Dim errLoc As Integer = 0
        ' errLoc is raised before each stage so the single Catch at the end can report how far
        ' startup got; for example a failure while opening the licence keys is reported as 112.
        Try
            ' =====================================================
            ' This call is required by the designer.
            ' =====================================================
            InitializeComponent()
            ' =====================================================
            ' Add any initialization after the InitializeComponent() call.
            ' ------------------------------
            If Len(TheFormName) <= 0 Then TheFormName = Me.Name

            errLoc = 10
            ' Language data is not loaded yet, so the first splash text is chosen from the culture
            ' name itself; for example "French (France)" contains "French" and shows the French
            ' text.
            If Application.CurrentCulture.EnglishName.Contains("French") Then
                SplashScreenBusy("Chargement...")
            Else
                SplashScreenBusy("Loading...")
            End If

            errLoc = 20
            ' Takes the designer state of the trace button only until the stored preference
            ' replaces it below.
            LogActivity = ButtonStatusTraceActivate.Checked
            errLoc = 22
            ' Loading prefs...
            Dim defaultPrefsDir As String = CheckPath(CheckPath(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), False, Nothing) & My.Application.Info.Title, False, Nothing)
            ' The preferences folder is the user's Documents folder joined with the application
            ' title; if it can't be created, startup falls back to the program's own folder.
            If Not Directory.Exists(defaultPrefsDir) Then
                ' A folder that cannot be created throws; the program's own folder is used instead.
                Try
                    Directory.CreateDirectory(defaultPrefsDir)
                Catch ex As Exception
                    defaultPrefsDir = CheckPath(Application.StartupPath, False, Nothing)
                End Try
            End If
            DefaultMainDir = defaultPrefsDir
            errLoc = 30
            ' If the preferences folder cannot be opened, none of the reads in the Else part run,
            ' and every control keeps its designer check state.
            If Not ChangePrefsDirectory(DefaultMainDir, LogActivity) Then
                AddError("StockPosition- opening preferences file operation failed." & "|" & DefaultMainDir, True, False, True, True, TypeOfLog.Error)
            Else
                errLoc = 31
                SplashScreenBusy("Preferences...")
                ' Each GetPreferences call passes the control's current state as the default, so a
                ' missing key leaves the control unchanged.
                ButtonStatusMyDocuments.Checked = GetPreferences(ButtonStatusMyDocuments.Name, ButtonStatusMyDocuments.Checked, "Global")

                ' Main default directory
                Dim theMainDir As String = GetPreferences("DefaultMainDirectory", DefaultMainDir, "Global")
                ' A stored main directory that still exists replaces defaultPrefsDir for the log
                ' and language steps; one that no longer exists is overwritten with the
                ' Documents-based folder.
                If Len(theMainDir) > 0 Then
                    errLoc = 32
                    If Directory.Exists(theMainDir) Then
                        defaultPrefsDir = CheckPath(theMainDir, False, Nothing)
                    Else
                        SetPreferences("DefaultMainDirectory", DefaultMainDir, "Global")
                    End If
                End If

                errLoc = 33
                ButtonStatusClearClipboard.Checked = GetPreferences(ButtonStatusClearClipboard.Name, ButtonStatusClearClipboard.Checked, "Global")
                ButtonStatusTraceActivate.Checked = GetPreferences(ButtonStatusTraceActivate.Name, ButtonStatusTraceActivate.Checked, "Global")
                LogActivity = ButtonStatusTraceActivate.Checked

                errLoc = 34
                ButtonStatusBrowser.Checked = GetPreferences(ButtonStatusBrowser.Name, ButtonStatusBrowser.Checked, "Global")
                ' A custom browser is read into the Tag only when the default-browser option is
                ' off.
                If Not ButtonStatusBrowser.Checked Then ButtonStatusBrowser.Tag = GetPreferences("DefaultBrowser", CType(Nothing, String), "Global")
                ButtonStatusLoadWeb.Checked = GetPreferences(ButtonStatusLoadWeb.Name, ButtonStatusLoadWeb.Checked, "Global")
                ButtonStatusCheckRelease.Checked = GetPreferences(ButtonStatusCheckRelease.Name, ButtonStatusCheckRelease.Checked, "Global")
                ButtonStatusSeparator.Checked = GetPreferences("Splitter", ButtonStatusSeparator.Checked, "Global")

                errLoc = 35
                DisplayMenuItemMainIcon.Checked = GetPreferences(DisplayMenuItemMainIcon.Name, DisplayMenuItemMainIcon.Checked, "Global")
                DisplayMenuItemStockIcon.Checked = GetPreferences(DisplayMenuItemStockIcon.Name, DisplayMenuItemStockIcon.Checked, "Global")
            End If

            errLoc = 40
            ' Do the log switch
            SplashScreenBusy("Logs...")
            ' Change the Event log
            If ChangeLogDirectory(CheckPath(defaultPrefsDir, False, Nothing) & "Log", False, Nothing, Nothing) Then
                ' DefaultMainDir moves to the stored main directory only if the log could be moved
                ' there; otherwise it stays the Documents-based folder while defaultPrefsDir may
                ' still point elsewhere.
                DefaultMainDir = CheckPath(defaultPrefsDir, False, Nothing)
            End If
            ' Forced, so this line is written even when tracing is off.
            LogIt("Setting log activity To: " & LogActivity, True)
            ButtonStatusTraceDisplay.Enabled = LogActivity

            errLoc = 50
            LogIt("Default main directory: " & DefaultMainDir, True)
            LabelStatusDir.Text = DefaultMainDir
            Dim defaultBackupDir As String = DefaultMainDir & "Backup"
            ' The backup folder is created up front because LoadAppLanguage is given it below.
            If Not Directory.Exists(DefaultMainDir & "Backup") Then Directory.CreateDirectory(DefaultMainDir & "Backup")

            errLoc = 60
            ' Copy language.xml file if not exist.
            Dim createLocalMessage As Boolean = False
            Dim localLanguageFile As String = DefaultMainDir & "Language\Language.xml"
            ' Sources are tried in order: the language file under defaultPrefsDir, then the backup
            ' copy beside the program; if no copy succeeds, createLocalMessage asks for a rebuilt
            ' language file later.
            If Not IO.File.Exists(localLanguageFile) Then
                If IO.File.Exists(defaultPrefsDir & "Language\Language.xml") Then
                    If Not CopyTheFile(defaultPrefsDir & "Language\Language.xml", localLanguageFile, True, True, "sav") Then
                        createLocalMessage = True
                    End If
                Else
                    If IO.File.Exists(CheckPath(Application.StartupPath, False, Nothing) & "Language-backup.xml") Then
                        If Not CopyTheFile(CheckPath(Application.StartupPath, False, Nothing) & "Language-backup.xml", localLanguageFile, True, True, "sav") Then
                            createLocalMessage = True
                        End If
                    Else
                        createLocalMessage = True
                    End If
                End If
            End If

            errLoc = 70
            ' A label shows a doubled ampersand as one, so the status text reads with a single
            ' ampersand.
            SplashScreenBusy("Messages && Labels...")
            ' =====================================================
            errLoc = 71
            LogIt("Main Data Path... ", False)

            'Sub Label menu
            DisplayMenuItemLanguageInit.Enabled = (IO.File.Exists(CheckPath(Application.StartupPath, False, Nothing) & "Language-backup.xml"))

            '========================================
            Try
                errLoc = 72
                LogIt("Language db access...", False)
                ' Whether the language data loaded decides both the language list menu and whether
                ' any of the label steps below run.
                DisplayMenuItemListLanguage.Enabled = LoadAppLanguage(localLanguageFile, LogActivity, defaultBackupDir, False, True, True, Nothing)
                errLoc = 80
                If DisplayMenuItemListLanguage.Enabled Then
                    errLoc = 81
                    LogIt("Database language loaded.", False)
                    ' Check if language label introduction is needed....
                    If createLocalMessage Then
                        ' First load labels  table
                        errLoc = 810

                        SplashScreenBusy("Building Labels database...")
                        ' Labels are built only when no language file could be put in place; the
                        ' SearchDB object is disposed as soon as it is made, so only its
                        ' constructor's work is kept.
                        LoadAllLibraryLabels(LogActivity, False)
                        Dim theSearchDB As New SearchDB(LogActivity, True)
                        If Not theSearchDB Is Nothing Then theSearchDB.Dispose()
                    End If
                    errLoc = 82
                    ' When the current country has no labels for this form, the form's labels are
                    ' forced in and the flag is raised so the language file is written again
                    ' below.
                    If Not CheckCountryAndForm(currentLanguage.currentCountry, Me.Name, False, False) Then
                        errLoc = 83
                        SplashScreenBusy(GetFormMessage(TheFormName, 50, Nothing, False))
                        If Not GetObjectForm(Me, components, Nothing, False, False) Then
                            LogIt("Unable to force current Form's labels loading: " & Me.Name, False)
                        End If
                        ' Ask to create local message
                        createLocalMessage = True
                    End If
                    ' Set local if needed...
                    errLoc = 84
                    ' Receives the final flag, which is True if any earlier step found the
                    ' language data incomplete.
                    SetLocalMessage(createLocalMessage)
                    If createLocalMessage Then
                        errLoc = 85
                        SplashScreenBusy(GetFormMessage(TheFormName, 51, Nothing, False))
                        WriteLanguageToFile(Nothing, True)
                    End If
                    errLoc = 86
                    ' From here splash texts come from the loaded language data, by message
                    ' number.
                    SplashScreenBusy(GetFormMessage(TheFormName, 52, Nothing, False))
                    errLoc = 87
                    UpdateLanguageList(True)
                End If
            Catch ex As Exception
                AddError("StockPosition- unable to load the Languages DB: " & localLanguageFile & "|" & ex.Message, False, False, True, True, TypeOfLog.Error)
            End Try

            errLoc = 90
            ' When the check reports True and no debugger is attached, End stops the process at
            ' once and the rest of the constructor never runs.
            If New DetectUsing().CheckUsing() And Not Debugger.IsAttached Then
                LogIt("Loading window... ", False)
                End
            End If

            errLoc = 91
            LogIt("Application access... ", False)
            ' The title text is prefixed to the property's initial value and kept for later use.
            CMyApplicationInfoTitle = My.Application.Info.Title & CMyApplicationInfoTitle

            errLoc = 100
            AdvertizingView = True
            ' The licence labels are reset to the unlicensed values on every start and replaced
            ' only when a licence passes the check.
            SetPreferences("Label" & 1, CType(Nothing, String), "Licence")
            SetPreferences("Label" & 2, "Freeware", "Licence")
            errLoc = 110
            If IO.File.Exists(DefaultMainDir & "Licence.lic") Then
                errLoc = 111
                Dim theLicence As ClassLicence = New ClassLicence(LogActivity, False)
                If Not theLicence Is Nothing Then
                    errLoc = 112
                    ' A licence file that cannot be opened is left on disk, and advertising stays
                    ' on.
                    If Not theLicence.OpenKeys(DefaultMainDir & "Licence.lic", False) Then
                        AddError("StockPosition- unable to open Licence file. Please check source directory." & "|" & DefaultMainDir, False, False, True, True, TypeOfLog.Error)
                    Else
                        errLoc = 113
                        If theLicence.CheckLicence(My.Application.Info.Title, True) Then
                            errLoc = 114
                            SetPreferences("Label" & 1, theLicence.CustomerLabel1, "Licence")
                            SetPreferences("Label" & 2, theLicence.CustomerLabel2, "Licence")
                            AdvertizingView = False
                        Else
                            errLoc = 115
                            ' A licence that opens but fails the check for this application title
                            ' is deleted, so it is not tried again on the next start.
                            IO.File.Delete(DefaultMainDir & "Licence.lic")
                        End If
                    End If
                End If
                theLicence = Nothing
            End If

            errLoc = 120
            ' Licensed users get no advertising and no licence-key menu, while only they see the
            ' web-loading option, which is switched off for everyone else.
            HelpMenuItemInternetKey.Visible = AdvertizingView
            ToolMainAdvert.Visible = AdvertizingView

            ButtonStatusLoadWeb.Visible = Not AdvertizingView
            If AdvertizingView Then ButtonStatusLoadWeb.Checked = False

            errLoc = 130
            ' The blog menu is shown only when the current language is French.
            HelpMenuItemInternetBlog.Visible = isFrenchLanguage(False)

            errLoc = 140
            ' =========================================================
            ' CHECK NEW RELEASE
            If ButtonStatusCheckRelease.Checked Then
                errLoc = 141
                SplashScreenBusy(GetFormMessage(TheFormName, 54, Nothing, False))
                ' Runs only when the release-check option is on, after the language data is
                ' loaded, because the splash text comes from it.
                CheckNewRelease()
            End If


            errLoc = 150
            ToolBarAllComponentsChart3D.Checked = GetPreferences(ToolBarAllComponentsChart3D.Name, ToolBarAllComponentsChart3D.Checked, ChartPrefs)

            errLoc = 160
            ToolBarComponentChartChoice3D.Checked = GetPreferences(ToolBarComponentChartChoice3D.Name, ToolBarComponentChartChoice3D.Checked, ChartPrefs)
            ToolBarComponentChartChoiceLine.Checked = GetPreferences(ToolBarComponentChartChoiceLine.Name, ToolBarComponentChartChoiceLine.Checked, ChartPrefs)
            ToolBarComponentChartChoiceDateChanged.Checked = GetPreferences(ToolBarComponentChartChoiceDateChanged.Name, ToolBarComponentChartChoiceDateChanged.Checked, ChartPrefs)
            ToolBarComponentChartChoiceDateMonth.Checked = GetPreferences(ToolBarComponentChartChoiceDateMonth.Name, ToolBarComponentChartChoiceDateMonth.Checked, ChartPrefs)
            ' The in/out date mode is kept as the opposite of the change-date mode rather than
            ' read separately.
            ToolBarComponentChartChoiceDateInOut.Checked = Not ToolBarComponentChartChoiceDateChanged.Checked

            errLoc = 170
            ' The stored value is the name of the chosen button; the three buttons act as one
            ' choice, and a value that matches none of the names leaves the designer states
            ' unchanged.
            Dim defaultValue As String = GetPreferences(ColInputOptions, ToolBarComponentChartChoiceInQuantity.Name, ChartPrefs)
            If defaultValue = ToolBarComponentChartChoiceInQuantity.Name Then
                ToolBarComponentChartChoiceInQuantity.Checked = True
                ToolBarComponentChartChoiceInCost.Checked = False
                ToolBarComponentChartChoiceInAverage.Checked = False
            ElseIf defaultValue = ToolBarComponentChartChoiceInCost.Name Then
                ToolBarComponentChartChoiceInQuantity.Checked = False
                ToolBarComponentChartChoiceInCost.Checked = True
                ToolBarComponentChartChoiceInAverage.Checked = False
            ElseIf defaultValue = ToolBarComponentChartChoiceInAverage.Name Then
                ToolBarComponentChartChoiceInQuantity.Checked = False
                ToolBarComponentChartChoiceInCost.Checked = False
                ToolBarComponentChartChoiceInAverage.Checked = True
            End If

            errLoc = 180
            ToolBarComponentChartChoiceInDisplay.Checked = GetPreferences(ToolBarComponentChartChoiceInDisplay.Name, ToolBarComponentChartChoiceInDisplay.Checked, ChartPrefs)

            errLoc = 190
            ' The same one-of-three rule applies to the output options.
            defaultValue = GetPreferences(ColOutputOptions, ToolBarComponentChartChoiceOutQuantity.Name, ChartPrefs)
            If defaultValue = ToolBarComponentChartChoiceOutQuantity.Name Then
                ToolBarComponentChartChoiceOutQuantity.Checked = True
                ToolBarComponentChartChoiceOutCost.Checked = False
                ToolBarComponentChartChoiceOutAverage.Checked = False
            ElseIf defaultValue = ToolBarComponentChartChoiceOutCost.Name Then
                ToolBarComponentChartChoiceOutQuantity.Checked = False
                ToolBarComponentChartChoiceOutCost.Checked = True
                ToolBarComponentChartChoiceOutAverage.Checked = False
            ElseIf defaultValue = ToolBarComponentChartChoiceOutAverage.Name Then
                ToolBarComponentChartChoiceOutQuantity.Checked = False
                ToolBarComponentChartChoiceOutCost.Checked = False
                ToolBarComponentChartChoiceOutAverage.Checked = True
            End If

            errLoc = 200
            ToolBarComponentChartChoiceOutDisplay.Checked = GetPreferences(ToolBarComponentChartChoiceOutDisplay.Name, ToolBarComponentChartChoiceOutDisplay.Checked, ChartPrefs)

            errLoc = 210
            ButtonStatusOpenLastFile.Checked = GetPreferences(ButtonStatusOpenLastFile.Name, ButtonStatusOpenLastFile.Checked, "Global")
            errLoc = 220
            If ButtonStatusOpenLastFile.Checked Then
                errLoc = 221
                ' The last database path is used only when reopening is enabled and a path was
                ' stored.
                DefaultDatabase = GetPreferences("LastDatabase", DefaultDatabase, "Global")
                If Len(DefaultDatabase) > 0 Then
                    errLoc = 222
                    SplashScreenBusy(GetFormMessage(TheFormName, 53, Nothing, False) & DefaultDatabase)
                    ' A path that no longer exists is retried by file name in the main folder; for
                    ' example a missing "D:\Old\stock.db" becomes DefaultMainDir & "stock.db" if
                    ' that file exists, and otherwise no database is reopened.
                    If Not IO.File.Exists(DefaultDatabase) Then
                        errLoc = 223
                        If IO.File.Exists(DefaultMainDir & IO.Path.GetFileName(DefaultDatabase)) Then
                            DefaultDatabase = DefaultMainDir & IO.Path.GetFileName(DefaultDatabase)
                        Else
                            DefaultDatabase = Nothing
                        End If
                    End If
                End If
            Else
                errLoc = 230
                ' Without reopening, the about box is shown instead.
                DisplayAbout(False)
            End If

        Catch ex As Exception
            ' The error text carries errLoc, so the log shows the last stage reached.
            AddError("StockPosition- unable to create the main interface: " & errLoc & "|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

    Private Sub CheckNewRelease()
        Try
            Dim theDate As DateTime = Now
            Dim theLastDate As String = Format(theDate, "yyyy-MM-dd")
            ' Today's date is passed as the default, so if GetPreferences returns the default when
            ' nothing is stored, the elapsed time is zero and no check is made.
            theLastDate = GetPreferences("LastCheckRelease", theLastDate, "Global")
            ' A stored value that is not a valid date leaves theDate at now, which also gives zero
            ' days and skips the check.
            If IsDate(theLastDate) Then theDate = CType(theLastDate, Date)
            ' For example, a last check ten days ago gives 10, which is greater than 5, so the
            ' server is asked; a check five days ago does not qualify.
            If Now.Subtract(theDate).Days > 5 Then    ' nb jours
                ' The separator is appended each time a check runs.
                LabelNewRelease.Text &= " - "
                Dim isNewer As Boolean = CheckNewVersionProgram("https://" & GetMessage(100, Nothing) & "/StockPosition/release.html", Nothing, False) = MsgBoxResult.Yes
                LabelNewRelease.Visible = isNewer
                ' The date is saved only when no newer version is found, so a pending release
                ' keeps the label visible and is checked again at every start.
                If Not isNewer Then SetPreferences("LastCheckRelease", Format(Now, "yyyy-MM-dd"), "Global")  ' Keep message after 5 days...
            End If

        Catch ex As Exception
            AddError("StockPosition- checking new release operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The same text goes to the main form's status label and to the splash window, so one call
    ''' updates both during startup.
    ''' </summary>
    Private Sub SplashScreenBusy(Optional theMsg As String = Nothing)
        Try
            BusyEvents(LabelStatusInfo, theMsg, False)
            SplashScreenStockP.SetText(theMsg)
        Catch ex As Exception
            AddError("StockPosition- unable to push local busy information new window: " & theMsg & "|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

    Private Sub LogIt(ByVal theInformation As String, Optional ByVal forceIt As Boolean = False)
        Try
            ' Lines written with forceIt are written whatever the trace setting.
            If LogActivity Or forceIt Then WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
        Catch ex As Exception
            AddError("StockPosition- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The result is True unless the user cancels at the alert prompt; an exception later on still
    ''' returns True after the message box.
    ''' </summary>
    Private Function EndProgram() As Boolean
        EndProgram = True
        Try
            LogIt("Ending program...", False)
            ' The confirmation is asked only while the alert button is enabled, and a refusal
            ' leaves the form open with nothing saved.
            If ButtonStatusAlert.Enabled Then
                If Not DialogTrueFalse(GetFormMessage(TheFormName, 7, Nothing, False), Nothing) Then
                    EndProgram = False
                    Exit Function
                End If
            End If
            SetPreferences(SplitContainerComponents.Name, SplitContainerComponents.SplitterDistance, "Splitter")
            ' The orientation is part of the key, so separate splitter positions are kept for the
            ' horizontal and vertical layouts.
            SetPreferences(SplitContainerComponent.Name & SplitContainerComponent.Orientation.ToString, SplitContainerComponent.SplitterDistance, "Splitter")
            SetPreferences(SplitDataTree.Name, SplitDataTree.SplitterDistance, "Splitter")
            SetPreferences(SplitMainForm.Name, SplitMainForm.SplitterDistance, "Splitter")

            SaveFormSizePrefs(Me)
            ' The clipboard is emptied only when that option is checked.
            If ButtonStatusClearClipboard.Checked Then Clipboard.Clear()
            CloseDataBase()
            ' The database is closed before the form is disposed, and the program is ended last.
            Dispose()
            ' End the program
            CloseProgram()
        Catch ex As Exception
            ' A message box is used because the logging objects may already have been released at
            ' this point.
            MsgBox("Ending Main form operation failed:" & vbCrLf & "Source: " &
                   ex.Source & vbCrLf & "Message: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Function

End Class
