Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Namespace Global.LibraryGlobal

    Public Module ImportMgnt

        ''' <summary>
        ''' CSV import: the user picks a file and maps its columns (first line = headers) to the
        ''' target columns; theDataResult then holds the data rows, one column per target, in target
        ''' order.
        ''' </summary>
        Public Class ImportCSVMgnt

            ''' <summary>
            ''' Filled only by a successful Display, with one string column per target and one row
            ''' per data record. It is reset to Nothing at the start of each call, so it stays
            ''' Nothing after a cancel or an error.
            ''' </summary>
            Public theDataResult As DataTable = Nothing
            ''' <summary>
            ''' Holds the path chosen in the last Display call. It is kept even when the import is
            ''' cancelled, and it goes into the failure log.
            ''' </summary>
            Public theFile As String = Nothing
            Private ReadOnly logActivity As Boolean = False
            ''' <summary>
            ''' Indexed by the separator combo's SelectedIndex, so this order must match the items
            ''' added to that combo, where vbTab is shown as "Tab".
            ''' </summary>
            Private Shared ReadOnly theSeparators As String() = {";", ",", vbTab, "|"}

            Public Sub New(Optional logActivity As Boolean = False)
                Me.logActivity = logActivity
            End Sub

            ''' <summary>
            ''' Parses theText as delimited records, honouring quoted fields and keeping surrounding
            ''' spaces. Each record becomes one array, and records can have different lengths, so
            ''' callers must not assume that a field exists.
            ''' </summary>
            Private Shared Function ReadCsv(theText As String, theSeparator As String) As List(Of String())
                Dim theRows As New List(Of String())
                Using theParser As New TextFieldParser(New StringReader(theText))
                    theParser.SetDelimiters(theSeparator)
                    theParser.HasFieldsEnclosedInQuotes = True
                    theParser.TrimWhiteSpace = False
                    While Not theParser.EndOfData
                        theRows.Add(theParser.ReadFields())
                    End While
                End Using
                Return theRows
            End Function

            ''' <summary>
            ''' Asks for the file and the column mapping (each target preselected by header name;
            ''' theKeyLabels must be mapped). True on OK.
            ''' </summary>
            Public Function Display(theColumns As Dictionary(Of Integer, String), Optional theKeyLabels As String() = Nothing, Optional o3 As Object = Nothing, Optional theTitle As String = Nothing, Optional b5 As Boolean = False, Optional b6 As Boolean = True, Optional b7 As Boolean = True) As Boolean
                Try
                    theDataResult = Nothing
                    theFile = DialogMgnt.DialogFileOpen("CSV (*.csv)|*.csv|" & DialogMgnt.DlgText("All files", "Tous les fichiers") & " (*.*)|*.*", ".csv", Nothing, theTitle)
                    If Len(theFile) <= 0 OrElse Not File.Exists(theFile) Then Return False
                    Dim theText As String = File.ReadAllText(theFile)
                    ' Splitting on CR and LF separately, with empty entries removed, handles both
                    ' CRLF and LF files and skips leading blank lines. An empty file gives Nothing
                    ' and returns False.
                    Dim theFirstLine As String = theText.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).FirstOrDefault
                    If theFirstLine Is Nothing Then Return False
                    ' Output columns follow ascending dictionary keys, not insertion order. For
                    ' example, {2:"Name", 1:"Id"} gives Id, then Name.
                    Dim theTargets As List(Of String) = theColumns.OrderBy(Function(c) c.Key).Select(Function(c) c.Value).ToList
                    ' An exact, case-sensitive match against theKeyLabels. When theKeyLabels is
                    ' Nothing, no target is required.
                    Dim isKey As Func(Of String, Boolean) = Function(t) theKeyLabels IsNot Nothing AndAlso theKeyLabels.Contains(t)

                    Dim theSeparatorBox As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
                    theSeparatorBox.Items.AddRange({";", ",", "Tab", "|"})
                    Dim thePanel As New TableLayoutPanel With {.ColumnCount = 2, .AutoScroll = True}
                    Dim theBoxes As New List(Of ComboBox)
                    For Each theTarget As String In theTargets
                        thePanel.Controls.Add(New Label With {.Text = theTarget & If(isKey(theTarget), " *", ""), .AutoSize = True, .Anchor = AnchorStyles.Left})
                        theBoxes.Add(New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 220})
                        thePanel.Controls.Add(theBoxes.Last)
                        thePanel.RowStyles.Add(New RowStyle(SizeType.AutoSize))
                    Next
                    ' A last empty row takes the free space, so the rows stay packed at the top.
                    thePanel.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
                    thePanel.RowCount = theTargets.Count + 1
                    ' Must be attached before the separator is proposed below, because that
                    ' assignment raises this event and is what first fills the mapping boxes.
                    AddHandler theSeparatorBox.SelectedIndexChanged,
                        Sub()
                            Dim theHeaders As String() = ReadCsv(theFirstLine, theSeparators(theSeparatorBox.SelectedIndex))(0)
                            For i As Integer = 0 To theBoxes.Count - 1
                                Dim theTarget As String = theTargets(i).Trim
                                ' Headers and targets are compared trimmed and without regard to
                                ' case. FindIndex gives -1 when no header matches.
                                Dim theMatch As Integer = Array.FindIndex(theHeaders, Function(h) String.Equals(h.Trim, theTarget, StringComparison.OrdinalIgnoreCase))
                                theBoxes(i).Items.Clear()
                                theBoxes(i).Items.Add("")
                                theBoxes(i).Items.AddRange(theHeaders)
                                ' Item 0 is the blank "not mapped" entry, so header k sits at
                                ' index k+1, and no match (-1) selects the blank. For example,
                                ' headers "Id;Name" and target "name" select index 2.
                                theBoxes(i).SelectedIndex = theMatch + 1
                            Next
                        End Sub
                    ' The separator proposed is the one found most often in the header line.
                    theSeparatorBox.SelectedIndex = Enumerable.Range(0, theSeparators.Length).OrderByDescending(Function(i) Split(theFirstLine, theSeparators(i)).Length).First

                    Using theForm As New Form With {.Text = If(Len(theTitle) > 0, theTitle, Application.ProductName), .ClientSize = New Size(480, 460)}
                        DialogMgnt.AddOkCancel(theForm, thePanel, DialogMgnt.DlgText("Choose the file column of each field:", "Choisissez la colonne du fichier pour chaque champ :") & vbCrLf & theFile)
                        Dim theTop As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 30}
                        theTop.Controls.Add(New Label With {.Text = DialogMgnt.DlgText("Separator:", "Séparateur :"), .AutoSize = True, .Margin = New Padding(6, 8, 3, 0)})
                        theTop.Controls.Add(theSeparatorBox)
                        theForm.Controls.Add(theTop)
                        AddHandler theForm.FormClosing,
                            Sub(s, e)
                                ' The check runs only when closing with OK. Setting e.Cancel keeps
                                ' the dialog open until every key target has a column.
                                If theForm.DialogResult <> DialogResult.OK Then Exit Sub
                                Dim theMissing As String() = Enumerable.Range(0, theTargets.Count).Where(Function(i) isKey(theTargets(i)) AndAlso theBoxes(i).SelectedIndex <= 0).Select(Function(i) theTargets(i)).ToArray
                                If theMissing.Length <= 0 Then Exit Sub
                                DialogMgnt.DialogMessage(DialogMgnt.DlgText("Choose a column for: ", "Choisissez une colonne pour : ") & String.Join(", ", theMissing))
                                e.Cancel = True
                            End Sub
                        If theForm.ShowDialog() <> DialogResult.OK Then Return False
                    End Using

                    Dim theTable As New DataTable
                    For Each theTarget As String In theTargets
                        ' A repeated target name is added as "", for which DataTable generates a
                        ' name, so Add does not throw on duplicates.
                        theTable.Columns.Add(If(theTable.Columns.Contains(theTarget), "", theTarget))
                    Next
                    ' The whole text is parsed again with the separator selected when the dialog
                    ' closed, which may differ from the one proposed.
                    Dim theRows As List(Of String()) = ReadCsv(theText, theSeparators(theSeparatorBox.SelectedIndex))
                    ' Starts at 1 to skip the header record.
                    For r As Integer = 1 To theRows.Count - 1
                        Dim theFields As String() = theRows(r)
                        ' SelectedIndex k maps to field k-1. Blank mappings and records shorter
                        ' than the chosen column give "". For example, a box at index 3 with a
                        ' 2-field record yields "".
                        theTable.Rows.Add(theBoxes.Select(Function(b) If(b.SelectedIndex > 0 AndAlso b.SelectedIndex <= theFields.Length, theFields(b.SelectedIndex - 1), "")).ToArray)
                    Next
                    theDataResult = theTable
                    Return True
                Catch ex As Exception
                    ErrorListMgnt.AddError("LibraryGlobal- importing CSV file operation failed: " & theFile & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Error)
                    Return False
                End Try
            End Function

        End Class

    End Module

End Namespace
