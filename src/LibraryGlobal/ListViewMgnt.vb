Imports System.IO
Imports System.Text

Namespace Global.LibraryGlobal

    ''' <summary>Helpers for the program's ListViews.</summary>
    Public Module ListViewMgnt

        ''' <summary>
        ''' CSV export of a list: the column headers, then one line per item (its group name first
        ''' when the list has groups, then its text and subitems).
        ''' </summary>
        Public Function LVexportToCSV(theList As ListView, theFileTitle As String, Optional theSeparator As String = ";", Optional b4 As Boolean = True, Optional b5 As Boolean = True, Optional b6 As Boolean = True) As Boolean
            Try
                ' An empty path from ExportPath ends the export with False before any text is
                ' built or written.
                Dim theFile As String = GridViewMgnt.ExportPath(theFileTitle, ".csv", "CSV")
                If Len(theFile) <= 0 Then Return False
                ' When the list has groups, every line gets an extra first column, so the header
                ' line and each item line stay the same width.
                Dim withGroups As Boolean = theList.Groups.Count > 0
                Dim theText As New StringBuilder
                Dim theHeaders As IEnumerable(Of String) = theList.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text)
                If withGroups Then theHeaders = {DialogMgnt.DlgText("Group", "Groupe")}.Concat(theHeaders)
                theText.AppendLine(String.Join(theSeparator, theHeaders.Select(Function(t) GridViewMgnt.CsvQuote(t, theSeparator))))
                For Each theItem As ListViewItem In theList.Items
                    ' SubItems starts with the item's own text, so each line holds the text and
                    ' then the subitems, one per column.
                    Dim theFields As IEnumerable(Of String) = theItem.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)
                    ' An item outside any group gets an empty first field rather than losing a
                    ' column.
                    If withGroups Then theFields = {If(theItem.Group IsNot Nothing, theItem.Group.Header, "")}.Concat(theFields)
                    theText.AppendLine(String.Join(theSeparator, theFields.Select(Function(t) GridViewMgnt.CsvQuote(t, theSeparator))))
                Next
                ' UTF8Encoding(True) writes a byte-order mark at the start, and the whole text
                ' replaces any file already at that path.
                File.WriteAllText(theFile, theText.ToString, New UTF8Encoding(True))
                Return True
            Catch ex As Exception
                ' Any failure while building or writing is logged here and ends the export with
                ' False.
                ErrorListMgnt.AddError("LibraryGlobal- exporting list to CSV operation failed: " & theFileTitle & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

    End Module

End Namespace
