Imports System.Net
Imports LibraryGlobal

''' <summary>
''' The start jobs run from the window: the constructor's preferences, logs, language and licence;
''' preferences read back at the next start; the log viewer and error list opened from the status bar.
''' </summary>
Public Class StartJobTests

    ''' <summary>
    ''' Gets a private menu item of the window by its field name.
    ''' </summary>
    Private Shared Function Item(form As Form, name As String) As ToolStripMenuItem
        Return GetPrivate(form, name)
    End Function

    ''' <summary>The texts of the list in the dialog, one line a row.</summary>
    Private Shared Function Rows(theDialog As Form) As List(Of String)
        ' Exactly one ListView must be in the dialog (Single throws otherwise); each row's subitem
        ' texts are joined with "|", so a test can match a row by a substring.
        Return AllControls(theDialog).OfType(Of ListView)().Single().Items.Cast(Of ListViewItem)().
            Select(Function(r) String.Join("|", r.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToList()
    End Function

    <Fact>
    Public Sub StartLoadsPrefsLogsLanguageAndRefusesTheLicenceWithoutError()
        ' The licence file is written before the window starts because the constructor is where it
        ' is read.
        FreshStart()
        ' A licence file is read and, accepting no key, refused and deleted.
        Directory.CreateDirectory(PrefsDir)
        File.WriteAllText(Path.Combine(PrefsDir, "Licence.lic"), "any key")
        ' The list is cleared so that the check below sees only errors raised while the window
        ' starts.
        ErrorListMgnt.theErrorList.Clear()
        Dim form As StockPosition.MainForm = StartMainForm()
        Try
            Assert.False(ErrorListMgnt.theErrorList.stateErrorList())
            ' Each file is checked with its name as the failure message, so a failed run shows
            ' which file is missing.
            For Each theFile As String In {"Preferences.xml", "Log/Log.xml", "Language/Language.xml"}
                Assert.True(File.Exists(Path.Combine(PrefsDir, theFile)), theFile)
            Next
            Assert.True(Directory.Exists(Path.Combine(PrefsDir, "Backup")))
            Assert.False(File.Exists(Path.Combine(PrefsDir, "Licence.lic")))
            ' With the licence refused, the advertising view stays on.
            Assert.True(LicenceKeyManagement.AdvertizingView)
            ' The labels are loaded and written: the item's text is its French label in the file.
            Dim addText As String = CType(GetPrivate(form, "ToolBarTreeAdd"), ToolStripItem).Text
            ' The label is read from the language file under "France", so the window must have
            ' loaded that language.
            Assert.Equal(addText, LanguageMgnt.currentLanguage.GetText("MainForm", "Label", "ToolBarTreeAdd", "France"))
            Assert.Contains("<Label id=""ToolBarTreeAdd"">" & addText & "</Label>", File.ReadAllText(Path.Combine(PrefsDir, "Language", "Language.xml")))
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PreferencesGoToTheProgramsFolderWhenTheirOwnCannotBeMade()
        FreshStart()
        ' A file stands where the preferences folder would be made.
        File.WriteAllText(PrefsDir, "")
        Dim programDir As String = Application.StartupPath
        ' The listing taken before the start lets the cleanup remove only entries the start adds
        ' to the program folder.
        Dim before As String() = Directory.GetFileSystemEntries(programDir)
        Dim form As StockPosition.MainForm = Nothing
        Try
            form = StartMainForm()
            ' CheckPath is applied to the folder so that it compares in the same form the window
            ' keeps it.
            Assert.Equal(FileSystemLib.CheckPath(programDir), GetPrivate(form, "DefaultMainDir"))
            Assert.True(File.Exists(Path.Combine(programDir, "Preferences.xml")))
        Finally
            If form IsNot Nothing Then form.Dispose()
            File.Delete(PrefsDir)
            For Each entry As String In Directory.GetFileSystemEntries(programDir).Except(before)
                ' Folders are deleted with their contents; plain files are deleted one by one.
                If Directory.Exists(entry) Then Directory.Delete(entry, True) Else File.Delete(entry)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub StatusOptionsAndWindowSizeAreReadBackAtTheNextStart()
        FreshStart()
        Dim form As StockPosition.MainForm = StartMainForm()
        ' The starting states are recorded so the test holds whatever the defaults are; each click
        ' then flips one state.
        Dim separator As Boolean = Item(form, "ButtonStatusSeparator").Checked
        Dim clipboard As Boolean = Item(form, "ButtonStatusClearClipboard").Checked
        Dim byMonth As Boolean = Item(form, "ToolBarComponentChartChoiceDateMonth").Checked
        Try
            Item(form, "ButtonStatusSeparator").PerformClick()
            Item(form, "ButtonStatusClearClipboard").PerformClick()
            Item(form, "ToolBarComponentChartChoiceDateMonth").PerformClick()
            ' A user's resize: the new size, then the end of the move.
            form.Size = New Size(900, 600)
            ' No real drag happens in a test, so the end-of-resize handler is called directly; the
            ' size set just before is what it stores.
            CallPrivate(form, "OnResizeEnd", EventArgs.Empty)
        Finally
            ' The first window is disposed before the second starts, so whatever it saved is in
            ' place when the second reads it.
            form.Dispose()
        End Try
        form = StartMainForm()
        Try
            Assert.Equal(Not separator, Item(form, "ButtonStatusSeparator").Checked)
            Assert.Equal(Not clipboard, Item(form, "ButtonStatusClearClipboard").Checked)
            Assert.Equal(Not byMonth, Item(form, "ToolBarComponentChartChoiceDateMonth").Checked)
            Assert.Equal(New Size(900, 600), form.Size)
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CloseBoxSavesTheWindowAndClearsTheClipboardAsExitDoes()
        FreshStart()
        Dim form As StockPosition.MainForm = StartMainForm()
        Try
            ' A click toggles the option, so it is clicked only when off, leaving it on either
            ' way.
            If Not Item(form, "ButtonStatusClearClipboard").Checked Then Item(form, "ButtonStatusClearClipboard").PerformClick()
            Clipboard.SetText("copied")
            form.Size = New Size(880, 610)
            ' The close request that a window manager sends for the close box.
            form.Close()

            ' Close on a window shown without a modal loop also disposes it.
            Assert.True(form.IsDisposed)
            Assert.False(Clipboard.ContainsText())
            ' The saved width is read from the Forms section and matches the size set before
            ' closing.
            Assert.Equal(880, CInt(PreferencesMgnt.GetPreferences("MainFormWidth", 0, "Forms")))
            ' A -1 default stands for no saved value, so any other value shows the splitter
            ' position was saved on close.
            Assert.NotEqual(-1, CInt(PreferencesMgnt.GetPreferences("SplitMainForm", -1, "Splitter")))
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ReleaseCheckSaysNothingNewerInTheProgramsLanguageAndANewerOneIsCheckedAgain()
        FreshStart()
        Dim form As StockPosition.MainForm = StartMainForm()
        Try
            Dim shown As List(Of String) = Nothing
            ' The answer is set before the click because the message appears during PerformClick;
            ' it records the texts and presses OK.
            Answer(Sub(theDialog)
                       shown = MessageTexts(theDialog)
                       Press("OK")(theDialog)
                   End Sub)
            Item(form, "HelpMenuItemInternetVersion").PerformClick()

            ' Message 41 and the version, and nothing else.
            Assert.Contains(shown, Function(field) Text.RegularExpressions.Regex.IsMatch(If(field, ""), "^" & LanguageMgnt.GetFormMessage("MainForm", 41) & vbCrLf & "Version \d+\.\d\d\.\d+\.\d+$"))
            ' The last-check date is set far enough back for the next start to run its own check.
            PreferencesMgnt.SetPreferences("LastCheckRelease", "2020-01-01", "Global")
        Finally
            form.Dispose()
        End Try

        ' A newer release found by the start's check, six days or more after the last one, keeps
        ' the date of that last check, so that the next starts check and show it again.
        Dim port As Integer = LocalRelease.Serve("StockPosition 9.0.0.0")
        ' The release address is routed to LocalRelease, so the start's check reaches the local
        ' server instead of the network.
        WebRequest.RegisterPrefix("https://localhost/StockPosition/release.html", New LocalRelease With {.Port = port})
        form = StartMainForm()
        Try
            ' Because the check found a newer release, the date stays as it was set instead of
            ' moving to today.
            Assert.Equal("2020-01-01", PreferencesMgnt.GetPreferences("LastCheckRelease", "", "Global"))
        Finally
            form.Dispose()
        End Try
    End Sub

    ''' <summary>Sends a https request for the release page to a local http server.</summary>
    Private Class LocalRelease
        Implements IWebRequestCreate
        ''' <summary>
        ''' Set when the creator is registered, before any request is created.
        ''' </summary>
        Public Port As Integer

        ''' <summary>Answers thePage to one request from a new local http server; returns its port.</summary>
        Public Shared Function Serve(thePage As String) As Integer
            ' Binding port 0 lets the system choose a free port; the listener is stopped so
            ' HttpListener can take that port.
            Dim free As New Sockets.TcpListener(IPAddress.Loopback, 0)
            free.Start()
            Dim thePort As Integer = CType(free.LocalEndpoint, IPEndPoint).Port
            free.Stop()
            Dim server As New HttpListener()
            server.Prefixes.Add("http://localhost:" & thePort & "/")
            server.Start()
            ' GetContext waits for one request; after answering it, the server closes, so each
            ' call serves a single page.
            Threading.Tasks.Task.Run(Sub()
                                         Dim context As HttpListenerContext = server.GetContext()
                                         Dim theBytes As Byte() = Text.Encoding.UTF8.GetBytes(thePage)
                                         ' The content length is set before writing so the client
                                         ' knows where the body ends.
                                         context.Response.ContentLength64 = theBytes.Length
                                         context.Response.OutputStream.Write(theBytes, 0, theBytes.Length)
                                         context.Response.Close()
                                         server.Close()
                                     End Sub)
            Return thePort
        End Function

        Public Function Create(uri As Uri) As WebRequest Implements IWebRequestCreate.Create
            ' Only the scheme, host and port change; the requested path and query go to the local
            ' server as they were.
            Dim theRequest As HttpWebRequest = WebRequest.CreateHttp("http://localhost:" & Port & uri.PathAndQuery)
            ' With no proxy, the request goes directly to the local server.
            theRequest.Proxy = Nothing
            Return theRequest
        End Function
    End Class

    <Fact>
    Public Sub LogAndErrorListOpenFromTheStatusBar()
        FreshStart()
        Dim form As StockPosition.MainForm = StartMainForm()
        Try
            Dim logRows As List(Of String) = Nothing
            ' The log dialog's rows are captured and the dialog is closed with its Close button.
            Answer(Sub(theDialog)
                       logRows = Rows(theDialog)
                       Press("Close")(theDialog)
                   End Sub)
            Item(form, "ButtonStatusTraceDisplay").PerformClick()
            ' The start writes the default main directory to the log, so a row with that text must
            ' be shown.
            Assert.Contains(logRows, Function(r) r.Contains("Default main directory: "))

            ' The error text contains "|" itself, so the row search below finds it inside the
            ' joined row text.
            ErrorListMgnt.AddError("Test- shown in the list|detail")
            Dim errorButton As ToolStripItem = GetPrivate(form, "ButtonStatusError")
            Dim errorRows As List(Of String) = Nothing
            Answer(Sub(theDialog)
                       errorRows = Rows(theDialog)
                       ' Clear empties the list before Close, so afterwards the list is empty and
                       ' the status button is disabled.
                       Press("Clear")(theDialog)
                       Press("Close")(theDialog)
                   End Sub)
            errorButton.PerformClick()
            Assert.Contains(errorRows, Function(r) r.Contains("Test- shown in the list|detail"))
            Assert.False(ErrorListMgnt.theErrorList.stateErrorList())
            Assert.False(errorButton.Enabled)
        Finally
            form.Dispose()
        End Try
    End Sub

End Class
