Imports LibrarySQLite

''' <summary>
''' The stock jobs run from the window on a database made with File > New: add a component, record
''' inputs and outputs in its grids, edit and delete them, save its details, import STK rows.
''' </summary>
Public Class StockJobTests

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so form is Nothing at the start of
    ''' each one and AddComponent builds a new database.
    ''' </summary>
    Private form As StockPosition.MainForm
    ''' <summary>
    ''' Path of the database made by NewDatabase; Stored reads from it directly, without going
    ''' through the window.
    ''' </summary>
    Private db As String

    ''' <summary>A new database without password, made with File > New in a new main window.</summary>
    Private Sub NewDatabase()
        ' FreshStart returns the folder the database is placed in.
        db = Path.Combine(FreshStart(), "stock.db")
        form = StartMainForm()
        ' Two answers in turn: the file dialog is given db, then the following message is closed
        ' with OK.
        Answer(ChooseFile(db), Press("OK"))
        ' BuildNewDatabase is called directly and must return True.
        Assert.True(CallPrivate(form, "BuildNewDatabase"))
    End Sub

    ''' <summary>Adds a component from the tree's Add button (making the database first); it is then selected and shown.</summary>
    Private Function AddComponent(theName As String) As String
        If form Is Nothing Then NewDatabase()
        Dim tree As TreeView = GetPrivate(form, "TreeViewData")
        ' The component folder under the root is selected so that Add makes a component rather
        ' than another kind of entry.
        tree.SelectedNode = LibraryGlobal.TreeMgnt.SearchNodeChildImage("ComponentFolder", tree.Nodes(0))
        Answer(Sub(theDialog)
                   ' The name goes into the first text box of the Add dialog.
                   AllControls(theDialog).OfType(Of TextBox)().First().Text = theName
                   Press("OK")(theDialog)
               End Sub)
        CType(GetPrivate(form, "ToolBarTreeAdd"), ToolStripItem).PerformClick()
        Assert.Equal(theName, tree.SelectedNode.Text)
        ' The new node is selected, and its Tag holds the component id used to read the database.
        Return tree.SelectedNode.Tag.ToString()
    End Function

    Private Function Grid(name As String) As DataGridView
        Return GetPrivate(form, name)
    End Function

    ''' <summary>Leaves the current row for the row of a new entry.</summary>
    Private Shared Sub LeaveRow(theGrid As DataGridView)
        ' Moving to the new row's column 1 makes the grid leave the edited row, and the tests rely
        ' on that to save the row.
        theGrid.CurrentCell = theGrid.Rows(theGrid.NewRowIndex).Cells(1)
    End Sub

    Private Function Stored(table As String, columns As String, id As String) As List(Of String)
        ' Each stored row becomes its values joined by "|", for example "20|15" for alertquantity
        ' and margin.
        Return SQLiteData.GetSQLiteColumnContentList(db, Nothing, table, columns, "componentid", id).Values.Select(Function(r) String.Join("|", r)).ToList()
    End Function

    <Fact>
    Public Sub NewComponentShowsItsStockAndRecordsTypedRows()
        Dim id As String = AddComponent("Bolt")
        Try
            ' The component made by Add shows its grids and counters (five input and four output flags).
            Assert.True(CallPrivate(form, "DisplayComponentContent", id))
            Dim inputs As DataGridView = Grid("DataGridComponentIn"), outputs As DataGridView = Grid("DataGridComponentOut")
            ' The quantity is typed in column 1, and leaving the row stores it.
            TypeCell(inputs, 0, 1, "5") : LeaveRow(inputs)
            TypeCell(outputs, 0, 1, "2") : LeaveRow(outputs)

            Assert.Equal({"5"}, Stored("ComponentsIn", "quantity", id))
            Assert.Equal({"2"}, Stored("ComponentsOut", "quantity", id))
            ' Each counter shows " #" and the number of rows, here one input and one output.
            Assert.Equal(" #1", CType(GetPrivate(form, "ToolBarComponentInRecords"), ToolStripItem).Text)
            Assert.Equal(" #1", CType(GetPrivate(form, "ToolBarComponentOutRecords"), ToolStripItem).Text)
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub EditedRowIsSavedWhenLeftFromAnotherCell()
        Dim id As String = AddComponent("Nut")
        Try
            Dim inputs As DataGridView = Grid("DataGridComponentIn")
            TypeCell(inputs, 0, 1, "5") : LeaveRow(inputs)
            ' The quantity is changed, then the reason cell is edited without a change and the row
            ' is left.
            TypeCell(inputs, 0, 1, "7")
            ' The reason cell is given back its own value, so the only real change in the row is
            ' the earlier quantity.
            TypeCell(inputs, 0, 3, inputs.Rows(0).Cells(3).Value.ToString()) : LeaveRow(inputs)
            Dim outputs As DataGridView = Grid("DataGridComponentOut")
            TypeCell(outputs, 0, 1, "2") : LeaveRow(outputs)
            TypeCell(outputs, 0, 1, "1")
            ' The same on the outputs grid, where the unchanged cell is column 4.
            TypeCell(outputs, 0, 4, outputs.Rows(0).Cells(4).Value.ToString()) : LeaveRow(outputs)

            ' The stored values are the second ones typed, so the edit was saved when the row was
            ' left.
            Assert.Equal({"7"}, Stored("ComponentsIn", "quantity", id))
            Assert.Equal({"1"}, Stored("ComponentsOut", "quantity", id))
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub RefusedRowsKeepTheCurrentCellAndDelDeletesASelectedRow()
        Dim id As String = AddComponent("Bolt")
        Try
            Dim inputs As DataGridView = Grid("DataGridComponentIn"), outputs As DataGridView = Grid("DataGridComponentOut")
            ' An input of 0 (message 14) and an output larger than the stock (message 15) hold the user on the row.
            TypeCell(inputs, 0, 1, "0") : LeaveRow(inputs)
            TypeCell(outputs, 0, 1, "3") : LeaveRow(outputs)
            ' Both grids keep row 0 as the current row after the refused values.
            Assert.Equal({0, 0}, {inputs.CurrentCell.RowIndex, outputs.CurrentCell.RowIndex})
            ' A click on the header of another row changes neither the current cell nor the selection.
            Dim header As Rectangle = inputs.GetRowDisplayRectangle(inputs.NewRowIndex, False)
            ' The point is halfway across the row header and halfway down the new row.
            Dim click As New MouseEventArgs(MouseButtons.Left, 1, inputs.RowHeadersWidth \ 2, header.Y + header.Height \ 2, 0)
            CallPrivate(inputs, "OnMouseDown", click) : CallPrivate(inputs, "OnMouseUp", click)
            Assert.Equal(0, inputs.CurrentCell.RowIndex)
            Assert.False(inputs.Rows(inputs.NewRowIndex).Selected)
            ' With valid values, an input of 5 and an output of 2 (at most the stock), both rows
            ' are saved.
            TypeCell(inputs, 0, 1, "5") : LeaveRow(inputs)
            TypeCell(outputs, 0, 1, "2") : LeaveRow(outputs)

            ' Del on a selected row asks message 18: No keeps the row, Yes deletes it from the grid and the database.
            For Each side As String In {"Out", "In"}
                Dim theGrid As DataGridView = Grid("DataGridComponent" & side)
                For Each choice As String In {"No", "Yes"}
                    ' Only row 0 is selected, so Delete applies to that row alone.
                    theGrid.ClearSelection()
                    theGrid.Rows(0).Selected = True
                    Answer(Press(choice))
                    CallPrivate(theGrid, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                    ' After No one row remains in the grid and the table; after Yes none remains.
                    Dim kept As Integer = If(choice = "No", 1, 0)
                    Assert.Equal(kept, theGrid.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
                    Assert.Equal(kept, Stored("Components" & side, "quantity", id).Count)
                Next
            Next
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub OutputJsonExportIsKeyedByTheOutputsTable()
        AddComponent("Bolt")
        ' The export file is placed beside the database, inside the test's folder.
        Dim json As String = Path.Combine(Path.GetDirectoryName(db), "out.json")
        Try
            TypeCell(Grid("DataGridComponentIn"), 0, 1, "5") : LeaveRow(Grid("DataGridComponentIn"))
            TypeCell(Grid("DataGridComponentOut"), 0, 1, "2") : LeaveRow(Grid("DataGridComponentOut"))
            Answer(ChooseFile(json))
            CType(GetPrivate(form, "ToolBarComponentOutExportJSON"), ToolStripItem).PerformClick()

            ' The JSON's top key is the table name ComponentsOut.
            Assert.StartsWith("{""ComponentsOut"": [", File.ReadAllText(json))
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub NewComponentTakesNoAlertQuantityNorMarginOfTheOneShownBefore()
        Dim first As String = AddComponent("Bolt")
        Try
            Answer(Sub(theDialog)
                       ' The alert quantity dialog has a single NumericUpDown, set to 20.
                       AllControls(theDialog).OfType(Of NumericUpDown)().Single().Value = 20
                       Press("OK")(theDialog)
                   End Sub)
            CType(GetPrivate(form, "ToolBarComponentAlertQuantity"), ToolStripItem).PerformClick()
            ' The margin is typed into the details, then the save stores both values.
            CType(GetPrivate(form, "TextMarginComponent"), TextBox).Text = "15"
            CType(GetPrivate(form, "ToolBarComponentDetailsSave"), ToolStripItem).PerformClick()
            Assert.Equal({"20|15"}, Stored("Components", "alertquantity,margin", first))

            ' The second component has alert quantity 0 and an empty margin, not the 20 and 15 of
            ' the first.
            Assert.Equal({"0|"}, Stored("Components", "alertquantity,margin", AddComponent("Nut")))
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DeletedComponentLeavesTheTreeAtOnce()
        Dim id As String = AddComponent("Bolt")
        Try
            ' The folder's list shows Bolt before Bolt is deleted from its own card.
            Dim tree As TreeView = GetPrivate(form, "TreeViewData")
            Dim folder As TreeNode = LibraryGlobal.TreeMgnt.SearchNodeChildImage("ComponentFolder", tree.Nodes(0))
            tree.SelectedNode = folder
            ' The folder is selected first so its list is shown, then Bolt is selected.
            tree.SelectedNode = folder.Nodes(0)
            ' Yes confirms the deletion message.
            Answer(Press("Yes"))
            CType(GetPrivate(form, "ToolBarTreeDelete"), ToolStripItem).PerformClick()

            Assert.Empty(Stored("Components", "namelabel", id))
            Assert.Empty(folder.Nodes)
            ' The last node of its folder leaves its folder selected, and the folder's list shown,
            ' empty, with its view buttons off.
            Assert.Same(folder, tree.SelectedNode)
            Assert.Same(GetPrivate(form, "TabDatabaseComponentsList"), CType(GetPrivate(form, "TabDatabase"), TabControl).SelectedTab)
            Assert.False(CType(GetPrivate(form, "ToolBarAllComponentsSpecificVueList"), ToolStripItem).Enabled)
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub BarcodeTypedInTheTreeToolbarSelectsItsComponent()
        AddComponent("Bolt")
        Try
            CType(GetPrivate(form, "TextBarCodeComponent"), TextBox).Text = "4006381333931"
            CType(GetPrivate(form, "ToolBarComponentDetailsSave"), ToolStripItem).PerformClick()
            Dim tree As TreeView = GetPrivate(form, "TreeViewData")
            tree.SelectedNode = tree.Nodes(0)
            ' DoEvents lets pending layout run before the box's size and placement are checked.
            Application.DoEvents()
            ' The box keeps its 100 pixels on the toolbar, where it can be clicked and typed in.
            Dim box As ToolStripTextBox = GetPrivate(form, "ToolBarTreeSearchBarcode")
            ' The box's bounds serve as the failure message, so a failed run shows where the box
            ' ended up.
            Assert.True(box.TextBox.Width >= 100 AndAlso box.Placement = ToolStripItemPlacement.Main, box.TextBox.Bounds.ToString())

            ' Typing the full barcode is enough to select the component.
            box.Text = "4006381333931"
            Assert.Equal("Bolt", tree.SelectedNode.Text)
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AlertDateDialogRaisesADayBeforeItsEarliestOne()
        Dim id As String = AddComponent("Bolt")
        Try
            ' Today is saved as the alert date, which is what makes today the earliest day the
            ' dialog allows.
            CType(GetPrivate(form, "CheckDateAlertComponent"), CheckBox).Checked = True
            CType(GetPrivate(form, "DateTimeAlertComponent"), DateTimePicker).Value = Today
            CType(GetPrivate(form, "ToolBarComponentDetailsSave"), ToolStripItem).PerformClick()
            Dim before As List(Of String) = Stored("Components", "alertdate", id)

            ' The earliest day is today: the day before, as Down gives at today, is taken and raised on OK.
            Dim taken As Boolean = False
            ' The flag shows the dialog actually opened and that yesterday was entered before OK.
            Answer(Sub(theDialog)
                       AllControls(theDialog).OfType(Of DateTimePicker)().Single().Value = Today.AddDays(-1)
                       taken = True
                       Press("OK")(theDialog)
                   End Sub)
            CType(GetPrivate(form, "ToolBarComponentAlertDate"), ToolStripItem).PerformClick()

            Assert.True(taken)
            ' Yesterday is raised to today on OK, so the stored alert date equals the value saved
            ' before.
            Assert.Equal(before, Stored("Components", "alertdate", id))
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ReminderOfTomorrowIsStoredOnAnInput()
        Dim id As String = AddComponent("Bolt")
        Try
            Dim inputs As DataGridView = Grid("DataGridComponentIn")
            TypeCell(inputs, 0, 1, "5") : LeaveRow(inputs)
            ' Only the first input is selected, so the reminder applies to that row.
            inputs.ClearSelection()
            inputs.Rows(0).Selected = True
            Answer(Sub(theDialog)
                       AllControls(theDialog).OfType(Of DateTimePicker)().Single().Value = Today.AddDays(1)
                       Press("OK")(theDialog)
                   End Sub)
            CType(GetPrivate(form, "ToolBarComponentInRemind"), ToolStripItem).PerformClick()

            ' The stored reminder is parsed with CDate and must be tomorrow's date.
            Assert.Equal(Today.AddDays(1), CDate(Stored("ComponentsIn", "reminder", id).Single()))
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AllInputsOfAComponentWithoutOutputsAreDeleted()
        Dim id As String = AddComponent("Washer")
        Try
            Dim inputs As DataGridView = Grid("DataGridComponentIn")
            TypeCell(inputs, 0, 1, "5") : LeaveRow(inputs)
            ' The second input goes into row 1, the new row after the first was saved.
            TypeCell(inputs, 1, 1, "3") : LeaveRow(inputs)
            Assert.Equal(2, Stored("ComponentsIn", "quantity", id).Count)

            ' Yes confirms deleting all inputs.
            Answer(Press("Yes"))
            CType(GetPrivate(form, "ToolBarComponentInOptionDeleteAll"), ToolStripItem).PerformClick()

            Assert.Empty(Stored("ComponentsIn", "quantity", id))
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DetailsOfAComponentWithoutBarcodeAreSaved()
        Dim id As String = AddComponent("Screw")
        Try
            CType(GetPrivate(form, "TextRefInternalComponent"), TextBox).Text = "REF-1"
            CType(GetPrivate(form, "ToolBarComponentDetailsSave"), ToolStripItem).PerformClick()

            ' The barcode column stores the code, "]|[" and the code type; with no code entered it
            ' holds only "]|[EAN-13".
            Assert.Equal({"]|[EAN-13|REF-1"}, Stored("Components", "barcode,refinternal", id))
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub StkImportPutsEachOutputValueInItsColumn()
        Dim id As String = AddComponent("Bolt")
        Try
            ' Columns: messages 60 to 76 (domain, record type, reference, place, quantity, date, reason, ...).
            Dim header As String = String.Join(";", Enumerable.Range(60, 17).Select(Function(n) LibraryGlobal.LanguageMgnt.GetFormMessage("MainForm", n)))
            Dim csv As String = Path.Combine(Path.GetDirectoryName(db), "stk.csv")
            ' The second field sets the row's kind: 1 for the domain row, -1 for an input and 0
            ' for an output.
            File.WriteAllLines(csv, {header,
                                     "Bolt;1;;Shelf B;;;;;;;;;;;;;",
                                     "Bolt;-1;;;5;2026-01-05;Bought;Shop;;10;;;;;;;",
                                     "Bolt;0;;;2;2026-01-06;Used;;Workshop;0;;;;;;x]|[y]|[2026-02-01;"})
            ' The CSV file is chosen in the file dialog, then the next message is closed with OK.
            Answer(ChooseFile(csv), Press("OK"))
            CType(GetPrivate(form, "FileMenuItemImportSTK"), ToolStripItem).PerformClick()

            ' A domain row with no quantity nor price updates the component's place.
            Assert.Equal({"Shelf B"}, Stored("Components", "warehouse", id))
            Assert.Equal({"5|Bought|Shop"}, Stored("ComponentsIn", "quantity,reason,supplier", id))
            ' autoout is read in second position so the check below can confirm it holds a date,
            ' while quantity, reason and consumer sit in their own columns.
            Dim output As String() = Stored("ComponentsOut", "quantity,autoout,reason,consumer", id).Single().Split("|"c)
            Assert.Equal({"2", "Used", "Workshop"}, {output(0), output(2), output(3)})
            Assert.True(IsDate(output(1)))
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ShowingAComponentStampsOnlyItsOwnOpenedDate()
        Dim first As String = AddComponent("Bolt")
        Dim before As List(Of String) = Stored("Components", "opened", first)
        ' Waiting more than a second means a new opened stamp would differ from the saved one,
        ' even at one-second resolution.
        Threading.Thread.Sleep(1100)
        Try
            AddComponent("Nut")
            ' Showing Nut left Bolt's opened value unchanged.
            Assert.Equal(before, Stored("Components", "opened", first))
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ToolbarSaveAsCopiesTheDatabaseAndOpensTheCopy()
        Dim id As String = AddComponent("Bolt")
        Dim copy As String = Path.Combine(Path.GetDirectoryName(db), "copy.db")
        Try
            Answer(ChooseFile(copy))
            ' The copy is made through the toolbar's save-as button with the path given to the
            ' file dialog.
            CType(GetPrivate(form, "ToolMainSaveUnder"), ToolStripItem).PerformClick()

            ' The window now uses the copy as its database, and the copy has Bolt under the same
            ' id.
            Assert.Equal(copy, GetPrivate(form, "DefaultDatabase"))
            Assert.Equal("Bolt", SQLiteData.GetSQLiteColumnContent(copy, Nothing, "Components", "namelabel", "componentid", id)(1))
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DoubleClickOnTheStatusTextShowsIt()
        ' Only a window is started, with no database.
        FreshStart()
        form = StartMainForm()
        Try
            Dim status As ToolStripItem = GetPrivate(form, "LabelStatusInfo")
            status.Text = "Import done"
            Dim shown As String = Nothing
            Answer(Sub(theDialog)
                       shown = String.Join(" ", MessageTexts(theDialog))
                       Press("OK")(theDialog)
                   End Sub)
            ' A user's double click: the pointer over the item, then two presses.
            Dim strip As Control = status.Owner
            Dim at As Point = New Point(status.Bounds.X + 2, status.Bounds.Y + 2)
            ' The pointer is moved first so the strip knows which item is under it before the
            ' presses.
            CallPrivate(strip, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, at.X, at.Y, 0))
            ' The second press reports two clicks, which the strip treats as a double click.
            For Each clicks As Integer In {1, 2}
                CallPrivate(strip, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, clicks, at.X, at.Y, 0))
                CallPrivate(strip, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, clicks, at.X, at.Y, 0))
            Next

            ' The message shows the status text.
            Assert.Contains("Import done", shown)
        Finally
            form.Dispose()
        End Try
    End Sub

End Class
