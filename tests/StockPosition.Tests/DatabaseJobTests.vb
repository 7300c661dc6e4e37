Imports LibrarySQLite

''' <summary>
''' The database jobs run from the window: File > New with or without a password, reopening from
''' File > Open and the recent files, File > Export (CSV and XML) and File > Import (STP), and the
''' tree switching the header-less pages.
''' </summary>
Public Class DatabaseJobTests

    ''' <summary>
    ''' The window under test, shared by the helpers below. xUnit makes a new instance of the class
    ''' for each test, so form starts as Nothing in each one, and each test disposes it in its
    ''' Finally block.
    ''' </summary>
    Private form As StockPosition.MainForm

    Private Function Item(name As String) As ToolStripItem
        Return GetPrivate(form, name)
    End Function

    Private Function Tree() As TreeView
        Return GetPrivate(form, "TreeViewData")
    End Function

    ''' <summary>Types theText into every text box of the dialog, then presses OK.</summary>
    Private Shared Function Type(theText As String) As Action(Of Form)
        Return Sub(theDialog)
                   ' The dialog may hold several boxes, and filling all of them with one value is
                   ' what lets a password and its confirmation match. With the default empty
                   ' password, every box is left blank.
                   For Each theBox As TextBox In AllControls(theDialog).OfType(Of TextBox)()
                       theBox.Text = theText
                   Next
                   ' OK is pressed only after every box is filled, so the dialog reads the final
                   ' values.
                   Press("OK")(theDialog)
               End Sub
    End Function

    ''' <summary>File > New on db (password typed twice when given), in the main window (started if needed).</summary>
    Private Sub NewDatabase(db As String, Optional password As String = "")
        ' A second call in the same test reuses the open window, as
        ' ExportedCsvFolderImportsIntoAnotherDatabase does after closing its first database.
        If form Is Nothing Then form = StartMainForm()
        ' The file chooser is answered with db, then the password dialog with Type. The answers
        ' are queued before the call in the order the dialogs open during it.
        Answer(ChooseFile(db), Type(password))
        ' BuildNewDatabase is run directly, and its Boolean result must be True before the tree
        ' helpers below can find the new root.
        Assert.True(CallPrivate(form, "BuildNewDatabase"))
    End Sub

    Private Function ComponentFolder() As TreeNode
        ' The folder is found by its image key anywhere under the root node, so the helpers don't
        ' depend on where it sits in the tree.
        Return LibraryGlobal.TreeMgnt.SearchNodeChildImage("ComponentFolder", Tree().Nodes(0))
    End Function

    ''' <summary>Adds a component from the tree's Add button; returns its id.</summary>
    Private Function AddComponent(theName As String) As String
        ' The components folder is selected before the click, so the new component is added
        ' beneath it, where TreeComponents later reads it.
        Tree().SelectedNode = ComponentFolder()
        ' The name dialog opens during the click, so its answer is queued first.
        Answer(Type(theName))
        Item("ToolBarTreeAdd").PerformClick()
        ' After the add, the new node is the selected one, which is how its name and its Tag id
        ' are read back.
        Assert.Equal(theName, Tree().SelectedNode.Text)
        Return Tree().SelectedNode.Tag.ToString()
    End Function

    ''' <summary>The components in the tree, as "name=id".</summary>
    Private Function TreeComponents() As String()
        ' Each entry joins the node text and its Tag. For example, a component Bolt with id 1
        ' gives "Bolt=1", so one assertion checks both name and id.
        Return ComponentFolder().Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text & "=" & n.Tag.ToString()).ToArray()
    End Function

    <Fact>
    Public Sub PasswordDatabaseReopensWithItsPasswordOnly()
        Dim db As String = Path.Combine(FreshStart(), "locked.db")
        NewDatabase(db, "s3cret")
        Try
            ' Root > Properties, Options, About > Components.
            Dim root As TreeNode = Tree().Nodes(0)
            ' The root's children are told apart by image key, in the order Info, Option, Main.
            ' The third one (index 2) must be the parent of the components folder.
            Assert.Equal({"Info", "Option", "Main"}, root.Nodes.Cast(Of TreeNode)().Select(Function(n) n.ImageKey))
            Assert.Same(root.Nodes(2), ComponentFolder().Parent)
            ' The file itself must report that a password is needed, not only the window.
            Assert.True(SQLiteData.CheckSQLitePasswordIsNeed(db))
            ' bolt is built in the same "name=id" form that TreeComponents returns after the
            ' reopen.
            Dim bolt As String = "Bolt=" & AddComponent("Bolt")
            Item("FileMenuItemClose").PerformClick()
            ' The bytes are kept so that the failed open below can be shown to leave the file
            ' unchanged.
            Dim bytes As Byte() = File.ReadAllBytes(db)

            Answer(ChooseFile(db), Type("wrong"))
            Item("FileMenuItemOpen").PerformClick()
            ' A wrong password must leave nothing open: the tree is empty, there is no
            ' DefaultDatabase, and the file is byte-for-byte the same.
            Assert.Equal(0, Tree().Nodes.Count)
            Assert.Null(GetPrivate(form, "DefaultDatabase"))
            Assert.Equal(bytes, File.ReadAllBytes(db))

            Answer(ChooseFile(db), Type("s3cret"))
            Item("FileMenuItemOpen").PerformClick()
            ' With the right password, the component saved before Close comes back with the same
            ' id.
            Assert.Equal({bolt}, TreeComponents())
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub RecentFileReopensADatabaseWithoutPassword()
        Dim db As String = Path.Combine(FreshStart(), "plain.db")
        NewDatabase(db)
        Try
            ' Without a password the file reports none as needed, which is why no password dialog
            ' is answered on the reopen below.
            Assert.False(SQLiteData.CheckSQLitePasswordIsNeed(db))
            Dim nut As String = "Nut=" & AddComponent("Nut")
            Item("FileMenuItemClose").PerformClick()
            Assert.Equal(0, Tree().Nodes.Count)

            ' No dialog is expected: one ("file not found") is closed so that the test fails instead of hanging.
            Answer(Press("OK"))
            ' The first recent-file entry is the database just closed, so clicking it reopens db
            ' with no password asked.
            Item("FileMenuRecentFile1").PerformClick()
            Assert.Equal(db, GetPrivate(form, "DefaultDatabase"))
            Assert.Equal({nut}, TreeComponents())
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ExportedCsvFolderImportsIntoAnotherDatabase()
        Dim dir As String = FreshStart()
        ' Separate export folders keep the CSV files apart from the XML file, so each directory
        ' listing can be compared exactly.
        Dim csv As String = Directory.CreateDirectory(Path.Combine(dir, "csv")).FullName
        Dim xml As String = Directory.CreateDirectory(Path.Combine(dir, "xml")).FullName
        NewDatabase(Path.Combine(dir, "stock.db"))
        Try
            Dim id As String = AddComponent("Bolt")
            Dim inputs As DataGridView = GetPrivate(form, "DataGridComponentIn")
            ' The quantity goes into cell 1 of the first row through BeginEdit and the editing
            ' control, as a keystroke would, so the grid's own handlers see the change.
            inputs.CurrentCell = inputs.Rows(0).Cells(1)
            inputs.BeginEdit(True)
            inputs.EditingControl.Text = "5"
            ' Marking the cell dirty is what makes the typed text count as an edit when the cell
            ' is left.
            inputs.NotifyCurrentCellDirty(True)
            ' Moving to another cell commits the value. Moving on to the new-row placeholder then
            ' commits the row, so the input exists before the export runs.
            inputs.CurrentCell = inputs.Rows(0).Cells(2)
            inputs.CurrentCell = inputs.Rows(inputs.NewRowIndex).Cells(1)

            ' The folder dialog opens on the folder last used (a preference), accepted with OK.
            LibraryGlobal.PreferencesMgnt.SetPreferences("FileMenuItemExportCSV", csv)
            ' OK accepts the preset folder in the folder dialog.
            Answer(Press("OK"))
            Item("FileMenuItemExportCSV").PerformClick()
            Dim tables As String() = {"Components", "ComponentsIn", "ComponentsOut", "Options", "OptionsComponents", "OptionsProducts", "Properties"}
            ' Each table gets one file named after it. The names are sorted ordinally, so the
            ' check doesn't depend on the order GetFiles returns them.
            Assert.Equal(tables, Directory.GetFiles(csv).Select(AddressOf Path.GetFileNameWithoutExtension).OrderBy(Function(t) t, StringComparer.Ordinal))
            ' Fields are joined with ";" and the id comes first, so Bolt's line holds its id
            ' followed by ";Bolt;".
            Assert.Contains(id & ";Bolt;", File.ReadAllText(Path.Combine(csv, "Components.csv")))

            ' Message 49, "export in one single file?": Yes.
            LibraryGlobal.PreferencesMgnt.SetPreferences("FileMenuItemExportXML", xml)
            ' OK accepts the folder, then Yes answers the single-file question.
            Answer(Press("OK"), Press("Yes"))
            Item("FileMenuItemExportXML").PerformClick()
            Dim data As New DataSet()
            ' As one single file, the export is named after the database, stock.xml, and ReadXml
            ' rebuilds a table for each database table from it.
            data.ReadXml(Path.Combine(xml, "stock.xml"))
            Assert.Equal({id, "Bolt"}, {data.Tables("Components").Rows(0)("componentid"), data.Tables("Components").Rows(0)("namelabel")})
            ' ReadXml with no schema infers string columns, so the quantity typed as 5 is compared
            ' as "5".
            Assert.Equal("5", data.Tables("ComponentsIn").Rows(0)("quantity"))
            Assert.True(data.Tables.Contains("Properties") AndAlso data.Tables.Contains("Options"))

            Item("FileMenuItemClose").PerformClick()
            ' The second database is made in the same folder, in the same window.
            NewDatabase(Path.Combine(dir, "other.db"))
            ' Only one OK is queued, so the dialog the import opens is accepted as it stands.
            Answer(Press("OK"))
            Item("FileMenuItemImportSTP").PerformClick()
            ' The component and its input are shown from the other database.
            Tree().SelectedNode = ComponentFolder().Nodes.Cast(Of TreeNode)().Single()
            Assert.Equal("Bolt", Tree().SelectedNode.Text)
            ' inputs is the grid fetched before Close, so the window keeps the same grid control.
            ' The new-row placeholder is skipped, and the quantity is read as formatted text.
            Assert.Equal({"5"}, inputs.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(1).FormattedValue)))
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ReopenedDatabaseIsBackedUpWithItsOwnOptions()
        Dim dir As String = FreshStart()
        Dim copies As String = Directory.CreateDirectory(Path.Combine(dir, "copies")).FullName
        Dim db As String = Path.Combine(dir, "kept.db")
        NewDatabase(db)
        Try
            ' Options: backups in another folder, five rotating copies.
            Tree().SelectedNode = Tree().Nodes(0).Nodes(1)
            CType(GetPrivate(form, "DatabaseBackupFolderText"), TextBox).Text = copies
            CType(GetPrivate(form, "OptionNumberAutoBackup"), TrackBar).Value = 5
            CType(GetPrivate(form, "ButtonOkOption"), Button).PerformClick()
            ' Six reopenings is one more than the five copies allowed, and the listing below must
            ' show only .1 to .5 next to the monthly .bak file.
            For i As Integer = 1 To 6
                Item("FileMenuItemClose").PerformClick()
                Item("FileMenuRecentFile1").PerformClick()
            Next

            ' The monthly copy carries the current month in two digits, for example kept_03.bak in
            ' March.
            Dim expected As String() = {"kept.db.1", "kept.db.2", "kept.db.3", "kept.db.4", "kept.db.5", "kept_" & Now.Month.ToString("00") & ".bak"}
            Assert.Equal(expected, Directory.GetFiles(copies).Select(AddressOf Path.GetFileName).OrderBy(Function(f) f, StringComparer.Ordinal))

            ' Options that cannot be written, the file being gone, keep the user's change and OK
            ' for another try.
            File.Move(db, db & ".gone")
            Tree().SelectedNode = Tree().Nodes(0).Nodes(1)
            CType(GetPrivate(form, "OptionNumberAutoBackup"), TrackBar).Value = 4
            CType(GetPrivate(form, "ButtonOkOption"), Button).PerformClick()
            Assert.Equal(4, CType(GetPrivate(form, "OptionNumberAutoBackup"), TrackBar).Value)
            Assert.True(CType(GetPrivate(form, "ButtonOkOption"), Button).Enabled)
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub UnusedDatabaseClosesByItselfAfterTheChosenMinutes()
        Dim db As String = Path.Combine(FreshStart(), "idle.db")
        NewDatabase(db)
        Try
            ' A value of 1 sets the limit to one minute, which is 60 calls of the Tick handler
            ' below, each counting as one second.
            CType(GetPrivate(form, "OptionDurationAutoClose"), TrackBar).Value = 1
            Dim seconds As Action(Of Integer) = Sub(count)
                                                    For i As Integer = 1 To count
                                                        ' Each call runs the timer's Tick handler directly,
                                                        ' so the test never waits in real time.
                                                        CallPrivate(form, "TimerAutoClose_Tick", form, EventArgs.Empty)
                                                    Next
                                                End Sub
            ' A mouse move starts the minute again, and a dialog of the program holds the count.
            seconds(59)
            ' &H200 is the Windows mouse-move message. Passing it to the window's PreFilterMessage
            ' is the path a real mouse move takes through its message filter.
            Dim mouseMove As Message = Message.Create(form.Handle, &H200, IntPtr.Zero, IntPtr.Zero)
            form.PreFilterMessage(mouseMove)
            ' Without the reset, 59 + 59 = 118 ticks would pass the 60 of one minute, so the
            ' window must still be open afterwards.
            seconds(59)
            Tree().SelectedNode = ComponentFolder()
            Answer(Sub(theDialog)
                       ' 120 ticks pass while the Add dialog is open. The count does not move
                       ' during them, so the database is still open after the dialog closes.
                       seconds(120)
                       theDialog.Close()
                   End Sub)
            Item("ToolBarTreeAdd").PerformClick()
            Assert.Equal(db, GetPrivate(form, "DefaultDatabase"))

            ' 59 ticks counted since the mouse move, plus this one, make 60 (one minute), and the
            ' database closes.
            seconds(1)
            Assert.Null(GetPrivate(form, "DefaultDatabase"))
            ' Closing by itself has the same effect as File > Close: there is no DefaultDatabase
            ' and the tree is empty.
            Assert.Equal(0, Tree().Nodes.Count)
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TreeShowsOnePageAtATimeWithoutHeaders()
        NewDatabase(Path.Combine(FreshStart(), "pages.db"))
        Try
            ' The component gives the component page a node to select.
            AddComponent("Bolt")
            Dim tabs As TabControl = GetPrivate(form, "TabDatabase")
            Dim root As TreeNode = Tree().Nodes(0)
            Dim pages As New Dictionary(Of TreeNode, String) From {
                {root.Nodes(0), "TabDatabaseProperties"}, {root.Nodes(1), "TabDatabaseOptions"}, {root.Nodes(2), "TabDatabaseAbout"},
                {ComponentFolder(), "TabDatabaseComponentsList"}, {ComponentFolder().Nodes(0), "TabDatabaseComponent"}}
            For Each page As KeyValuePair(Of TreeNode, String) In pages
                Tree().SelectedNode = page.Key
                ' DoEvents processes pending window messages, so the page switch and its layout
                ' are done before the checks.
                Application.DoEvents()
                Assert.Same(GetPrivate(form, page.Value), tabs.SelectedTab)
                If page.Value = "TabDatabaseAbout" Then Assert.Matches("^Version \d+\.\d\d\.\d+\.\d+$", CType(GetPrivate(form, "ApplicationVersion"), Label).Text)
                ' With no header strip, the display area starts at 0,0 and covers the whole
                ' control, and the selected page fills it exactly.
                Assert.Equal(New Rectangle(Point.Empty, tabs.Size), tabs.DisplayRectangle)
                Assert.Equal(tabs.DisplayRectangle, tabs.SelectedTab.Bounds)
            Next
        Finally
            form.Dispose()
        End Try
    End Sub

End Class
