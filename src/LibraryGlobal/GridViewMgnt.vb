Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Xml

Namespace Global.LibraryGlobal

    ''' <summary>Helpers for the program's unbound DataGridViews (new-row placeholder on).</summary>
    Public Module GridViewMgnt

        ''' <summary>Adds a row from theValues by position; returns its index read after the add (a sorted grid may move it), -1 on failure.</summary>
        Private Function AddValues(theGrid As DataGridView, theValues As Object()) As Integer
            Try
                Dim theRow As New DataGridViewRow
                theRow.CreateCells(theGrid)
                ' Values map to cells by position; extra values are dropped and cells beyond the
                ' values stay empty, e.g. 5 values on a 3-column grid fill cells 0 to 2.
                For i As Integer = 0 To Math.Min(theValues.Length, theRow.Cells.Count) - 1
                    ' DBNull from a DataRow becomes Nothing, so such cells read as empty and
                    ' CellText returns "" for them.
                    theRow.Cells(i).Value = If(IsDBNull(theValues(i)), Nothing, theValues(i))
                Next
                theGrid.Rows.Add(theRow)
                ' The index is read only after Rows.Add because the grid assigns it on insertion,
                ' and a sorted grid may place the row away from the end.
                Return theRow.Index
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- adding row to grid operation failed: " & theGrid.Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return -1
            End Try
        End Function

        ''' <summary>Adds a row from the DataRow's items by position; returns its index, -1 on failure.</summary>
        Public Function AddRow(theGrid As DataGridView, theRow As DataRow, Optional b3 As Boolean = True) As Integer
            Return AddValues(theGrid, theRow.ItemArray)
        End Function

        ''' <summary>Adds a row from the strings by position; returns its index, -1 on failure.</summary>
        Public Function AddRowDGV(theGrid As DataGridView, theValues As String(), Optional b3 As Boolean = True) As Integer
            Return AddValues(theGrid, theValues)
        End Function

        ''' <summary>Writes the values (types kept) into the row; returns its index, -1 on failure.</summary>
        Public Function ChangeRowDGV(theRow As DataGridViewRow, theValues As Object()) As Integer
            Try
                For i As Integer = 0 To Math.Min(theValues.Length, theRow.Cells.Count) - 1
                    ' Unlike AddValues, values are written as given, so a DBNull reaches the cell
                    ' unchanged.
                    theRow.Cells(i).Value = theValues(i)
                Next
                Return theRow.Index
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- changing grid row operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return -1
            End Try
        End Function

        ''' <summary>Ctrl+F opens the search dialog on the grid and selects the row picked.</summary>
        Public Sub DGVkeyUpSearch(theGrid As DataGridView, e As KeyEventArgs)
            Try
                ' Only Ctrl+F on a grid with at least one row opens the dialog; every other key
                ' returns without marking the event handled.
                If Not (e.Control AndAlso e.KeyCode = Keys.F) OrElse theGrid.RowCount <= 0 Then Exit Sub
                ' The key is marked handled before the dialog opens, so the grid does not also
                ' process it.
                e.Handled = True
                Using theDialog As New GridViewSearchDialog
                    theDialog.theGrid = theGrid
                    If theDialog.ShowDialog() <> DialogResult.OK OrElse theDialog.selectIndex < 0 Then Exit Sub
                    ' The dialog's result rows carry the index of the matching row of theGrid in
                    ' their Tag, so this converts that Tag back into a row index for the searched
                    ' grid.
                    Dim theIndex As Integer = CInt(theDialog.DataGVresult.Rows(theDialog.selectIndex).Tag)
                    UnselectedRowsToFalse(theGrid)
                    theGrid.Rows(theIndex).Selected = True
                    ' The grid scrolls only when the found row is off screen, which keeps the
                    ' current view when the row is already visible.
                    If Not theGrid.Rows(theIndex).Displayed Then theGrid.FirstDisplayedScrollingRowIndex = theIndex
                End Using
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- searching in grid operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
        End Sub

        ''' <summary>Keeps the grid's default error dialog away: marks the row and logs the error.</summary>
        Public Sub DataErrorDGV(theGrid As DataGridView, e As DataGridViewDataErrorEventArgs)
            Try
                ' ThrowException = False stops the grid from showing its own error dialog for the
                ' failed cell value.
                e.ThrowException = False
                Dim theMessage As String = If(e.Exception IsNot Nothing, e.Exception.Message, "")
                ' The row index is range-checked because the event can report an index outside the
                ' current rows; the row's ErrorText shows an error marker in its header.
                If e.RowIndex >= 0 AndAlso e.RowIndex < theGrid.Rows.Count Then theGrid.Rows(e.RowIndex).ErrorText = theMessage
                ErrorListMgnt.AddError("LibraryGlobal- grid data error: " & theGrid.Name & " [" & e.RowIndex & "," & e.ColumnIndex & "]|" & theMessage, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- handling grid data error operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
        End Sub

        ''' <summary>A cell's value as text, "" when empty.</summary>
        Friend Function CellText(theCell As DataGridViewCell) As String
            If theCell.Value Is Nothing OrElse IsDBNull(theCell.Value) Then Return ""
            Return theCell.Value.ToString
        End Function

        ''' <summary>A CSV field, quoted when it holds the separator, a quote or a line break.</summary>
        Friend Function CsvQuote(theText As String, theSeparator As String) As String
            If theText Is Nothing Then Return ""
            ' A field is quoted only when needed, with inner quotes doubled; e.g. a;b"c becomes
            ' "a;b""c" and plain text passes through unchanged.
            If theText.Contains(theSeparator) OrElse theText.Contains("""") OrElse theText.Contains(vbCr) OrElse theText.Contains(vbLf) Then Return """" & theText.Replace("""", """""") & """"
            Return theText
        End Function

        ''' <summary>Asks where to save an export, proposing a file name made of theFileTitle.</summary>
        Friend Function ExportPath(theFileTitle As String, theExtension As String, theFilterLabel As String) As String
            ' Spaces are removed and characters not allowed in file names become "_", so a title
            ' "Sales / Q1" proposes Sales_Q1.csv; callers treat an empty returned path as a
            ' cancelled dialog.
            Dim theName As String = theFileTitle.Replace(" ", "")
            For Each c As Char In Path.GetInvalidFileNameChars()
                theName = theName.Replace(c, "_"c)
            Next
            Return DialogMgnt.DialogFileSave(theFilterLabel & " (*" & theExtension & ")|*" & theExtension, theExtension, theName & theExtension, theFileTitle)
        End Function

        ''' <summary>Columns in display order; the hidden ones only when allColumns.</summary>
        Private Function ExportColumns(theGrid As DataGridView, allColumns As Boolean) As List(Of DataGridViewColumn)
            ' Columns are ordered by DisplayIndex so exports follow what the user sees after
            ' reordering columns, while cells are still read by each column's Index.
            Return theGrid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) allColumns OrElse c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList
        End Function

        ''' <summary>
        ''' A column with an empty header is labelled by its Name so every exported column has a
        ''' label.
        ''' </summary>
        Private Function ColumnLabel(theColumn As DataGridViewColumn) As String
            Return If(Len(theColumn.HeaderText) > 0, theColumn.HeaderText, theColumn.Name)
        End Function

        ''' <summary>
        ''' The new-row placeholder is skipped so no empty trailing record is exported.
        ''' </summary>
        Private Function DataRows(theGrid As DataGridView) As IEnumerable(Of DataGridViewRow)
            Return theGrid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow)
        End Function

        ''' <summary>CSV export (";", UTF-8): headers then rows. withHiddenColumns (the answer to global message 11) adds the hidden columns.</summary>
        Public Function ExportGridToCSV(theGrid As DataGridView, theFileTitle As String, Optional withHiddenColumns As Boolean = False, Optional b4 As Boolean = True) As Boolean
            Try
                Dim theFile As String = ExportPath(theFileTitle, ".csv", "CSV")
                If Len(theFile) <= 0 Then Return False
                Dim theColumns As List(Of DataGridViewColumn) = ExportColumns(theGrid, withHiddenColumns)
                Dim theText As New StringBuilder
                ' The header line and each row are built the same way, so field counts match;
                ' fields are joined with ";" and quoted by CsvQuote against that separator.
                theText.AppendLine(String.Join(";", theColumns.Select(Function(c) CsvQuote(ColumnLabel(c), ";"))))
                For Each theRow As DataGridViewRow In DataRows(theGrid)
                    theText.AppendLine(String.Join(";", theColumns.Select(Function(c) CsvQuote(CellText(theRow.Cells(c.Index)), ";"))))
                Next
                ' UTF8Encoding(True) writes a byte-order mark at the start of the file.
                File.WriteAllText(theFile, theText.ToString, New UTF8Encoding(True))
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- exporting grid to CSV operation failed: " & theFileTitle & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Spreadsheet export as an Excel 2003 XML workbook (SpreadsheetML, opened by Excel and
        ''' LibreOffice): visible columns, headers in bold, each cell's colours kept when withColor.
        ''' </summary>
        Public Function ExportGridToExcel(theGrid As DataGridView, theFileTitle As String, Optional withColor As Boolean = True, Optional b4 As Boolean = True) As Boolean
            Try
                Dim theFile As String = ExportPath(theFileTitle, ".xml", "Excel 2003 XML")
                If Len(theFile) <= 0 Then Return False
                Dim ss As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
                Dim theColumns As List(Of DataGridViewColumn) = ExportColumns(theGrid, False)
                ' Style "h" makes the header cells bold; per-cell colour styles are appended to
                ' this same element as they are first met.
                Dim theStyles As New XElement(ss + "Styles", New XElement(ss + "Style", New XAttribute(ss + "ID", "h"), New XElement(ss + "Font", New XAttribute(ss + "Bold", "1"))))
                Dim theStyleIds As New Dictionary(Of String, String)
                ' The table starts with the header row so data rows follow it in order.
                Dim theTable As New XElement(ss + "Table", New XElement(ss + "Row", theColumns.Select(Function(c) New XElement(ss + "Cell", New XAttribute(ss + "StyleID", "h"), New XElement(ss + "Data", New XAttribute(ss + "Type", "String"), ColumnLabel(c))))))
                For Each theRow As DataGridViewRow In DataRows(theGrid)
                    Dim theLine As New XElement(ss + "Row")
                    For Each theColumn As DataGridViewColumn In theColumns
                        Dim theCell As DataGridViewCell = theRow.Cells(theColumn.Index)
                        ' Only Decimal, Double, Integer and Long values are written as numbers;
                        ' any other type, including Single or a numeric string, is exported as
                        ' text.
                        Dim isNumber As Boolean = TypeOf theCell.Value Is Decimal OrElse TypeOf theCell.Value Is Double OrElse TypeOf theCell.Value Is Integer OrElse TypeOf theCell.Value Is Long
                        ' Numbers are formatted with the invariant culture, so 1.5 is always
                        ' written with a dot whatever the user's decimal separator.
                        Dim theXmlCell As New XElement(ss + "Cell", New XElement(ss + "Data", New XAttribute(ss + "Type", If(isNumber, "Number", "String")), If(isNumber, Convert.ToString(theCell.Value, CultureInfo.InvariantCulture), CellText(theCell))))
                        If withColor Then
                            ' InheritedStyle gives the colours actually shown, including those
                            ' inherited from the row, column or grid defaults.
                            Dim theBack As Color = theCell.InheritedStyle.BackColor
                            Dim theFore As Color = theCell.InheritedStyle.ForeColor
                            ' The key joins background and text colour, so every distinct pair
                            ' gets one shared style; e.g. white on black gives "#FFFFFF#000000".
                            Dim theKey As String = HtmlColor(theBack) & HtmlColor(theFore)
                            If Not theStyleIds.ContainsKey(theKey) Then
                                ' Ids are numbered by the dictionary count taken before the
                                ' insert, giving s0, s1, s2 in order of first appearance.
                                theStyleIds(theKey) = "s" & theStyleIds.Count
                                theStyles.Add(New XElement(ss + "Style", New XAttribute(ss + "ID", theStyleIds(theKey)),
                                    New XElement(ss + "Font", New XAttribute(ss + "Color", HtmlColor(theFore))),
                                    New XElement(ss + "Interior", New XAttribute(ss + "Color", HtmlColor(theBack)), New XAttribute(ss + "Pattern", "Solid"))))
                            End If
                            theXmlCell.Add(New XAttribute(ss + "StyleID", theStyleIds(theKey)))
                        End If
                        theLine.Add(theXmlCell)
                    Next
                    theTable.Add(theLine)
                Next
                ' Characters from :\/?*[] are removed from the title for the sheet name, which is
                ' then cut to 31 characters; a title made only of those characters falls back to
                ' "Sheet1", e.g. "Sales: A/B" becomes "Sales AB".
                Dim theSheetName As String = New String(theFileTitle.Where(Function(c) ":\/?*[]".IndexOf(c) < 0).ToArray)
                ' The processing instruction marks the file for spreadsheet programs, and ss is
                ' declared both as a prefix and as the default namespace.
                Dim theDoc As New XDocument(New XProcessingInstruction("mso-application", "progid=""Excel.Sheet"""),
                    New XElement(ss + "Workbook", New XAttribute(XNamespace.Xmlns + "ss", ss), New XAttribute("xmlns", ss), theStyles,
                        New XElement(ss + "Worksheet", New XAttribute(ss + "Name", If(theSheetName.Length > 0, Left(theSheetName, 31), "Sheet1")), theTable)))
                theDoc.Save(theFile)
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- exporting grid to Excel operation failed: " & theFileTitle & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        Private Function HtmlColor(theColor As Color) As String
            ' Masking with &HFFFFFF drops the alpha byte, so an opaque red (ARGB FFFF0000) yields
            ' "#FF0000".
            Return "#" & (theColor.ToArgb And &HFFFFFF).ToString("X6")
        End Function

        Private Function JsonText(theText As String) As String
            Dim theResult As New StringBuilder("""")
            For Each c As Char In theText
                Select Case c
                    ' Quotes and backslashes get a backslash before them, so a"b is written as
                    ' "a\"b".
                    Case """"c, "\"c : theResult.Append("\"c).Append(c)
                    Case vbCr(0) : theResult.Append("\r")
                    Case vbLf(0) : theResult.Append("\n")
                    Case vbTab(0) : theResult.Append("\t")
                    Case Else
                        If AscW(c) < 32 Then theResult.Append("\u" & AscW(c).ToString("x4")) Else theResult.Append(c)
                End Select
            Next
            Return theResult.Append("""").ToString
        End Function

        ''' <summary>JSON export: {"theTableName": [ {header: value, ...}, ... ]}, all columns as text.</summary>
        Public Function ExportGridToJSON(theGrid As DataGridView, theTableName As String, theFileTitle As String, Optional o4 As Object = Nothing) As Boolean
            Try
                Dim theFile As String = ExportPath(theFileTitle, ".json", "JSON")
                If Len(theFile) <= 0 Then Return False
                Dim theColumns As List(Of DataGridViewColumn) = ExportColumns(theGrid, True)
                ' Each row becomes one indented object line, with keys from the column labels and
                ' every value written as a JSON string.
                Dim theRows As IEnumerable(Of String) = DataRows(theGrid).Select(Function(r) "    {" & String.Join(", ", theColumns.Select(Function(c) JsonText(ColumnLabel(c)) & ": " & JsonText(CellText(r.Cells(c.Index))))) & "}")
                ' The file is written as UTF-8 without a byte-order mark; with no data rows the
                ' array is written as [ followed by two line breaks and ].
                File.WriteAllText(theFile, "{" & JsonText(theTableName) & ": [" & vbLf & String.Join("," & vbLf, theRows) & vbLf & "]}" & vbLf, New UTF8Encoding(False))
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- exporting grid to JSON operation failed: " & theFileTitle & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>XML export: one theTableName element per row, one element per column (header name encoded), all columns.</summary>
        Public Function ExportGridToXML(theGrid As DataGridView, theTableName As String, theFileTitle As String) As Boolean
            Try
                Dim theFile As String = ExportPath(theFileTitle, ".xml", "XML")
                If Len(theFile) <= 0 Then Return False
                Dim theColumns As List(Of DataGridViewColumn) = ExportColumns(theGrid, True)
                ' EncodeLocalName turns table and header names into valid XML element names, e.g.
                ' "Unit price" becomes Unit_x0020_price; DocumentElement is the root around the
                ' row elements.
                Dim theDoc As New XDocument(New XElement("DocumentElement", DataRows(theGrid).Select(Function(r) New XElement(XmlConvert.EncodeLocalName(theTableName),
                    theColumns.Select(Function(c) New XElement(XmlConvert.EncodeLocalName(ColumnLabel(c)), CellText(r.Cells(c.Index))))))))
                theDoc.Save(theFile)
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- exporting grid to XML operation failed: " & theFileTitle & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>The row's cell values as text.</summary>
        Public Function GetRowToTable(theRow As DataGridViewRow) As List(Of String)
            Try
                ' Every cell is read in the row's own cell order, hidden columns included, with
                ' empty or DBNull values returned as "".
                Return theRow.Cells.Cast(Of DataGridViewCell).Select(Function(c) CellText(c)).ToList
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- reading grid row operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return New List(Of String)
            End Try
        End Function

        ''' <summary>Stores the sort column and direction in the preferences section named after the grid.</summary>
        Public Sub SaveSortConfDGV(theGrid As DataGridView, theColumnIndex As Integer)
            Try
                ' The grid's Name is the preferences section, so two grids with the same name
                ' share one sort setting.
                PreferencesMgnt.SetPreferences("SortColumn", theColumnIndex, theGrid.Name)
                ' The order is stored as its enum name, such as Ascending, Descending or None.
                PreferencesMgnt.SetPreferences("SortOrder", theGrid.SortOrder.ToString, theGrid.Name)
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- saving grid sort operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
        End Sub

        ''' <summary>Index of the first row after theStart whose cell in the column equals theValue exactly, -1 if none.</summary>
        Public Function SearchRowFromColumn(theValue As String, theColumnIndex As Integer, theGrid As DataGridView, Optional b4 As Boolean = True, Optional b5 As Boolean = True, Optional b6 As Boolean = True, Optional theStart As Integer = -1) As Integer
            Try
                ' The search begins after theStart, so the default -1 starts at row 0, and passing
                ' the previous match continues to the next one.
                For i As Integer = Math.Max(theStart + 1, 0) To theGrid.Rows.Count - 1
                    ' The new-row placeholder is skipped, and an empty cell matches only when
                    ' theValue is "".
                    If Not theGrid.Rows(i).IsNewRow AndAlso CellText(theGrid.Rows(i).Cells(theColumnIndex)) = theValue Then Return i
                Next
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- searching row in grid operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
            ' No match and a failure both give -1.
            Return -1
        End Function

        ''' <summary>Column index → header text.</summary>
        Public Function SetListFromColumns(theGrid As DataGridView) As Dictionary(Of Integer, String)
            ' Column indexes are unique within a grid, so building the dictionary never meets a
            ' duplicate key.
            Return theGrid.Columns.Cast(Of DataGridViewColumn).ToDictionary(Function(c) c.Index, Function(c) c.HeaderText)
        End Function

        ''' <summary>Sum of the column, skipping the new row and empty or non-numeric cells.</summary>
        Public Function SumDecOfDGVcolumun(theGrid As DataGridView, theColumnIndex As Integer) As Decimal
            Dim theSum As Decimal = 0D
            Try
                For Each theRow As DataGridViewRow In DataRows(theGrid)
                    Dim theValue As Object = theRow.Cells(theColumnIndex).Value
                    ' Decimal values are added directly and any other value is converted from its
                    ' text by StringMgnt.StringToDecimal.
                    theSum += If(TypeOf theValue Is Decimal, CDec(theValue), StringMgnt.StringToDecimal(CellText(theRow.Cells(theColumnIndex))))
                Next
            Catch ex As Exception
                ' When an exception stops the loop, the sum accumulated up to that row is still
                ' returned.
                ErrorListMgnt.AddError("LibraryGlobal- summing grid column operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
            Return theSum
        End Function

        ''' <summary>Clears the selection of every row.</summary>
        Public Sub UnselectedRowsToFalse(theGrid As DataGridView, Optional b2 As Boolean = True)
            Try
                ' ClearSelection clears selected cells, rows and columns alike.
                theGrid.ClearSelection()
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- clearing grid selection operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
        End Sub

    End Module

End Namespace
