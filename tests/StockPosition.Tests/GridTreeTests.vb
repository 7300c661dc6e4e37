Imports System.Xml.Linq
Imports LibraryGlobal

Public Class GridTreeTests

    ''' <summary>An unbound grid (new-row placeholder on) with a hidden Id column and a Name column.</summary>
    Private Shared Function NewGrid(ParamArray theRows As String()()) As DataGridView
        ' Column 0 gets the header Id and column 1 the header Name. Hiding column 0 lets the
        ' export checks show when hidden columns are written and when they are not.
        Dim theGrid As New DataGridView With {.Name = "TestGrid"}
        theGrid.Columns.Add("ColId", "Id")
        theGrid.Columns.Add("ColName", "Name")
        theGrid.Columns(0).Visible = False
        For Each theRow As String() In theRows
            ' Each string array fills the cells in column order. AllowUserToAddRows is on by
            ' default, so the grid also ends with the new-row placeholder.
            theGrid.Rows.Add(theRow)
        Next
        Return theGrid
    End Function

    <Fact>
    Public Sub SearchRowFromColumnMatchesTheWholeValue()
        Dim theGrid As DataGridView = NewGrid({"12", "a"}, {"1", "b"})
        ' A search for "1" in column 0 must pass over row 0, whose "12" only begins with 1, and
        ' return row 1.
        Assert.Equal(1, GridViewMgnt.SearchRowFromColumn("1", 0, theGrid))
        ' A value found in no row gives -1.
        Assert.Equal(-1, GridViewMgnt.SearchRowFromColumn("3", 0, theGrid, True, True, True, -1))
    End Sub

    <Fact>
    Public Sub SumSkipsEmptyAndBadCells()
        Dim theGrid As DataGridView = NewGrid({"1", "x"}, {"2", "2,5"}, {"3", "abc"}, {"4", Nothing})
        theGrid.Rows(0).Cells(1).Value = 1.5D
        ' The cells hold 1.5 (set as a Decimal), "2,5", "abc" and Nothing. The total of 4 means
        ' "2,5" is read as 2.5 with a decimal comma, while "abc" and the empty cell add nothing:
        ' 1.5 + 2.5 = 4.
        Assert.Equal(4D, GridViewMgnt.SumDecOfDGVcolumun(theGrid, 1))
    End Sub

    <Fact>
    Public Sub AddRowReturnsTheIndexAfterTheGridResorts()
        Dim theGrid As DataGridView = NewGrid({"1", "b"}, {"2", "c"})
        theGrid.Sort(theGrid.Columns(1), ComponentModel.ListSortDirection.Ascending)
        ' As the program's RowsAdded handlers do.
        AddHandler theGrid.RowsAdded, Sub() If theGrid.SortedColumn IsNot Nothing Then theGrid.Sort(theGrid.SortedColumn, ComponentModel.ListSortDirection.Ascending)
        Dim theTable As New DataTable
        theTable.Columns.Add("Id")
        theTable.Columns.Add("Name")
        ' "a" sorts before "b" and "c", so the returned index must be the row's place after the
        ' re-sort, 0, not the 2 it was added at.
        Dim theIndex As Integer = GridViewMgnt.AddRow(theGrid, theTable.Rows.Add("3", "a"))
        Assert.Equal("3", theGrid.Rows(theIndex).Cells(0).Value)
        theIndex = GridViewMgnt.AddRowDGV(theGrid, {"4", "bb"}, False)
        ' "bb" sorts between "b" and "c", and the returned index must still lead to id 4.
        Assert.Equal("4", theGrid.Rows(theIndex).Cells(0).Value)
    End Sub

    <Fact>
    Public Sub EachExportWritesTheRows()
        Dim theDir As String = FreshStart()
        Dim theGrid As DataGridView = NewGrid({"7", "Bolt"}, {"8", "Nut; big"})
        ' The red back colour of Bolt's row must reach the Excel export as an Interior colour of
        ' #FF0000.
        theGrid.Rows(0).DefaultCellStyle.BackColor = Color.Red
        Dim theFile As Func(Of String, String) = Function(n) Path.Combine(theDir, n)

        Answer(ChooseFile(theFile("a.csv")))
        Assert.True(GridViewMgnt.ExportGridToCSV(theGrid, "Test Export", False))
        ' Without the hidden column only Name is written. The value holding ";" is quoted, so the
        ' separator inside it survives.
        Assert.Equal({"Name", "Bolt", """Nut; big"""}, File.ReadAllLines(theFile("a.csv")))
        Answer(ChooseFile(theFile("b.csv")))
        GridViewMgnt.ExportGridToCSV(theGrid, "Test Export", True)
        Assert.Equal("7;Bolt", File.ReadAllLines(theFile("b.csv"))(1))

        Answer(ChooseFile(theFile("c.json")))
        Assert.True(GridViewMgnt.ExportGridToJSON(theGrid, "Items", "Test Export"))
        ' The JSON keys are the header texts, and they include the hidden Id.
        Assert.Contains("{""Id"": ""8"", ""Name"": ""Nut; big""}", File.ReadAllText(theFile("c.json")))

        Answer(ChooseFile(theFile("d.xml")))
        Assert.True(GridViewMgnt.ExportGridToXML(theGrid, "Items", "Test Export"))
        ' Each row becomes an element named after the second argument, Items, with one child for
        ' each column header.
        Assert.Equal({"Bolt", "Nut; big"}, XDocument.Load(theFile("d.xml")).Root.Elements("Items").Select(Function(e) e.Element("Name").Value))

        Answer(ChooseFile(theFile("e.xml")))
        Assert.True(GridViewMgnt.ExportGridToExcel(theGrid, "Test Export", True))
        Dim ss As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
        Dim theBook As XDocument = XDocument.Load(theFile("e.xml"))
        ' The spreadsheet holds only the visible column: the Name header, then the two values, and
        ' no Id cells.
        Assert.Equal({"Name", "Bolt", "Nut; big"}, theBook.Descendants(ss + "Data").Select(Function(e) e.Value))
        Assert.Contains(theBook.Descendants(ss + "Interior"), Function(e) e.Attribute(ss + "Color").Value = "#FF0000")
    End Sub

    <Fact>
    Public Sub TreeSearchesGoDownEveryLevel()
        Dim theRoot As New TreeNode("Root")
        ' AddTreeNode returns the node it adds, so the nested calls build Root > Main >
        ' Components, the last with the image key ComponentFolder.
        Dim theFolder As TreeNode = TreeMgnt.AddTreeNode("Components", TreeMgnt.AddTreeNode("Main", theRoot, "Main"), "ComponentFolder")
        Dim theComponent As TreeNode = TreeMgnt.AddTreeNode("Bolt", theFolder, "Tag2")
        theComponent.Tag = 42
        Assert.Same(theFolder, TreeMgnt.SearchNodeChildImage("ComponentFolder", theRoot))
        ' The tag is the Integer 42 and the search is given "42", so tags are matched by their
        ' text.
        Assert.Same(theComponent, TreeMgnt.SearchNodeChildTag("42", theRoot, True))
        Assert.Null(TreeMgnt.SearchNodeChildTag("43", theRoot, True, True, True))
        ' A missing image key gives Nothing, and a tag search under Nothing also gives Nothing
        ' rather than failing.
        Assert.Null(TreeMgnt.SearchNodeChildTag("42", TreeMgnt.SearchNodeChildImage("None", theRoot, False, True, True)))
    End Sub

    <Fact>
    Public Sub ImportMapsFileColumnsByHeaderInTargetOrder()
        Dim theCsv As String = Path.Combine(FreshStart(), "in.csv")
        ' The file's headers come in a different order from the target and "name" is in lower
        ' case. The quoted "Nut;big" keeps its ";".
        File.WriteAllText(theCsv, "Qty;name;Extra" & vbCrLf & "5;Bolt;x" & vbCrLf & "7;""Nut;big"";y" & vbCrLf)
        Dim theImport As New ImportMgnt.ImportCSVMgnt(False)
        Answer(ChooseFile(theCsv), Press("OK"))
        ' The dictionary gives the target columns by position. Date has no column in the file.
        Assert.True(theImport.Display(New Dictionary(Of Integer, String) From {{0, "Name"}, {1, "Qty"}, {2, "Date"}}, Nothing, Nothing, "Import"))
        Dim theResult As DataTable = theImport.theDataResult
        Assert.Equal({"Name", "Qty", "Date"}, theResult.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        ' Columns are matched by header regardless of case: name fills Name, Qty fills Qty, Extra
        ' is dropped and Date is left empty.
        Assert.Equal({"Bolt", "5", ""}, theResult.Rows(0).ItemArray.Cast(Of String))
        Assert.Equal({"Nut;big", "7", ""}, theResult.Rows(1).ItemArray.Cast(Of String))
    End Sub

End Class
