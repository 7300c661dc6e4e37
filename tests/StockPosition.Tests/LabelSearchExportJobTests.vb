Imports System.Xml.Linq
Imports LibrarySQLite

''' <summary>
''' The label, search, export and node jobs run from the window: switching language in the Display
''' menu, the tree and grid searches, the input grid's four exports, the icon and colour pickers of a
''' component node.
''' </summary>
Public Class LabelSearchExportJobTests

    Private form As StockPosition.MainForm
    ''' <summary>
    ''' TwoComponents sets db, so a test can read the database file directly and place its exports
    ''' next to it.
    ''' </summary>
    Private db As String

    Private Function Item(name As String) As ToolStripItem
        Return GetPrivate(form, name)
    End Function

    Private Function Tree() As TreeView
        Return GetPrivate(form, "TreeViewData")
    End Function

    Private Function Inputs() As DataGridView
        Return GetPrivate(form, "DataGridComponentIn")
    End Function

    ''' <summary>Adds a component from the tree's Add button and types one input row per reason into its grid.</summary>
    Private Function AddComponent(theName As String, ParamArray reasons As String()) As String
        ' The components folder is selected first, so the new component goes beneath it.
        Tree.SelectedNode = LibraryGlobal.TreeMgnt.SearchNodeChildImage("ComponentFolder", Tree.Nodes(0))
        Answer(Sub(theDialog)
                          ' Only the first text box of the name dialog is filled.
                          AllControls(theDialog).OfType(Of TextBox)().First().Text = theName
                          Press("OK")(theDialog)
                      End Sub)
        Item("ToolBarTreeAdd").PerformClick()
        Assert.Equal(theName, Tree.SelectedNode.Text)
        For Each reason As String In reasons
            Dim row As Integer = Inputs.NewRowIndex
            ' Each reason goes into the placeholder row: quantity 5 in column 1, the reason in
            ' column 3.
            TypeCell(Inputs, row, 1, "5") : TypeCell(Inputs, row, 3, reason)
            ' Moving to the new placeholder commits the row just typed, so the next reason gets a
            ' fresh row.
            Inputs.CurrentCell = Inputs.Rows(Inputs.NewRowIndex).Cells(1)
        Next
        Return Tree.SelectedNode.Tag.ToString()
    End Function

    ''' <summary>A new window on a database made with File > New, holding Bolt (input "Stock") then Nut (inputs "Stock", "Gift").</summary>
    Private Function TwoComponents() As String
        db = Path.Combine(FreshStart(), "stock.db")
        form = StartMainForm()
        ' The password dialog is accepted with its boxes untouched, so the database has no
        ' password.
        Answer(ChooseFile(db), Press("OK"))
        Assert.True(CallPrivate(form, "BuildNewDatabase"))
        AddComponent("Bolt", "Stock")
        ' Nut's id is returned. Nut stays selected, so the input grid shows its two rows, Stock
        ' and Gift.
        Return AddComponent("Nut", "Stock", "Gift")
    End Function

    Private Function SelectedReasons() As String()
        ' Column 3 holds the reason typed by AddComponent.
        Return Inputs.SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(3).Value.ToString()).ToArray()
    End Function

    <Fact>
    Public Sub LanguageListRelabelsTheWindow()
        ' The test host's StartupPath is not the program's folder, so the first start's copy of
        ' Language-backup.xml is made here.
        FreshStart()
        Directory.CreateDirectory(Path.Combine(PrefsDir, "Language"))
        ' With this file in place, the window starts with the French labels, where the File menu
        ' reads &BASE.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Language-backup.xml"), Path.Combine(PrefsDir, "Language", "Language.xml"))
        form = StartMainForm()
        Try
            Dim fileMenu As ToolStripItem = Item("FileMenuItem")
            Dim languages As ToolStripComboBox = GetPrivate(form, "DisplayMenuItemListLanguage")
            Assert.Equal("&BASE", fileMenu.Text)
            languages.SelectedItem = "English"
            ' Choosing English relabels the File menu at once, and choosing France afterwards
            ' brings back the first text.
            Assert.Equal("&DATABASE", fileMenu.Text)
            languages.SelectedItem = "France"
            Assert.Equal("&BASE", fileMenu.Text)
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TreeAndGridSearchesFindAnInputByItsReason()
        TwoComponents()
        Try
            ' Tree search over the Components folder: the result list's pick selects Nut and its "Gift" row.
            Tree.SelectedNode = LibraryGlobal.TreeMgnt.SearchNodeChildImage("ComponentFolder", Tree.Nodes(0))
            Dim found As String() = Nothing
            Answer(Sub(theDialog)
                              Dim search As StockPosition.SearchDB = theDialog
                              ' "gift" finds the input typed as "Gift", so the tree search ignores
                              ' case.
                              search.TextInfo.Text = "gift"
                              search.OK_Button.PerformClick()
                          End Sub,
                   Sub(theDialog)
                              Dim results As LibraryGlobal.DialogListDouble = theDialog
                              found = results.theListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
                              ' The first result is picked before OK, which makes the window
                              ' select Nut and its Gift row.
                              results.theListView1.Items(0).Selected = True
                              Press("OK")(theDialog)
                          End Sub)
            Item("ToolBarTreeSearch").PerformClick()
            Assert.Equal({"Nut"}, found)
            Assert.Equal("Nut", Tree.SelectedNode.Text)
            Assert.Equal({"Gift"}, SelectedReasons())

            ' Grid search: the row found is the only one selected in the input grid.
            Inputs.ClearSelection()
            ' Stock's row is selected first, so the check below shows the search replaces the
            ' selection rather than adding to it.
            Inputs.Rows(0).Selected = True
            Answer(Sub(theDialog)
                              AllControls(theDialog).OfType(Of TextBox)().First().Text = "gif"
                              ' The part "gif" is enough. AcceptButton runs the search, then OK
                              ' closes the dialog.
                              CType(theDialog.AcceptButton, Button).PerformClick()
                              Press("OK")(theDialog)
                          End Sub)
            Item("ToolBarComponentInSearch").PerformClick()
            Assert.Equal({"Gift"}, SelectedReasons())
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub InputGridExportsToEachFormatWithItsRows()
        TwoComponents()
        Dim dir As String = Path.GetDirectoryName(db)
        Try
            ' The CSV export asks a question before the file chooser, and the question is answered
            ' No.
            Answer(Press("No"), ChooseFile(Path.Combine(dir, "in.csv")))
            Item("ToolBarComponentInExportCSV").PerformClick()
            Answer(ChooseFile(Path.Combine(dir, "in.json")))
            Item("ToolBarComponentInExportJSON").PerformClick()
            Answer(ChooseFile(Path.Combine(dir, "excel.xml")))
            Item("ToolBarComponentInExportExcel").PerformClick()
            Answer(ChooseFile(Path.Combine(dir, "in.xml")))
            Item("ToolBarComponentInExportXML").PerformClick()

            ' Three lines: a header and Nut's two inputs.
            Assert.Equal(3, File.ReadAllLines(Path.Combine(dir, "in.csv")).Length)
            For Each name As String In {"in.csv", "in.json", "excel.xml", "in.xml"}
                Dim text As String = File.ReadAllText(Path.Combine(dir, name))
                Assert.True(text.Contains("Stock") AndAlso text.Contains("Gift"), name)
            Next
            Dim ss As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
            ' Three spreadsheet rows: the header and the two inputs.
            Assert.Equal(3, XDocument.Load(Path.Combine(dir, "excel.xml")).Descendants(ss + "Row").Count())
            ' Two elements under the root, one per input, with no header element.
            Assert.Equal(2, XDocument.Load(Path.Combine(dir, "in.xml")).Root.Elements().Count())
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub IconAndColourPickersChangeTheNodeAndTheDatabase()
        Dim id As String = TwoComponents()
        Try
            Dim node As TreeNode = Tree.SelectedNode
            ' Any image key other than the node's current one, so the change can be seen.
            Dim icon As String = CType(GetPrivate(form, "ImageListTree"), ImageList).Images.Keys.Cast(Of String)().First(Function(k) k <> node.ImageKey)
            Answer(Sub(theDialog)
                              ' The picker's list items are keyed by image key.
                              AllControls(theDialog).OfType(Of ListView)().First().Items(icon).Selected = True
                              Press("OK")(theDialog)
                          End Sub)
            Item("ToolBarTreeChangeIcon").PerformClick()

            ' Mono's colour dialog: the colour is put in its controls as a click would, then OK.
            Answer(Sub(theDialog)
                              CallPrivate(GetPrivate(theDialog, "owner"), "UpdateControls", Color.Red)
                              Press("OK")(theDialog)
                          End Sub)
            Item("ToolBarTreeChangeColor").PerformClick()

            Assert.Equal({icon, icon}, {node.ImageKey, node.SelectedImageKey})
            Assert.Equal(Color.Red.ToArgb(), node.BackColor.ToArgb())
            ' The icon and the colour are both saved in the component's row. -65536 is
            ' Color.Red.ToArgb(), that is 0xFFFF0000 read as a signed Int32.
            Assert.Equal({icon & "|-65536"}, SQLiteData.GetSQLiteColumnContentList(db, Nothing, "Components", "icon,color", "componentid", id).Values.Select(Function(r) String.Join("|", r)))
        Finally
            form.Dispose()
        End Try
    End Sub

End Class
