Imports System.Reflection

Namespace Global.LibraryGlobal

    ''' <summary>
    ''' Two result lists (name, info) one above the other. chooseFirstList tells which list holds
    ''' the pick: 1, 2, or 0 for none.
    ''' </summary>
    Public Class DialogListDouble
        Inherits Form

        Public LabelList1 As New Label With {.Dock = DockStyle.Top, .Height = 22, .TextAlign = ContentAlignment.MiddleLeft}
        Public LabelList2 As New Label With {.Dock = DockStyle.Top, .Height = 22, .TextAlign = ContentAlignment.MiddleLeft}
        Public theListView1 As ListView = NewList()
        Public theListView2 As ListView = NewList()
        Public SplitContainerDoubleList As New SplitContainer With {.Orientation = Orientation.Horizontal}
        ''' <summary>
        ''' Set by Picked to the list last picked in, so DialogDoubleList reads the choice from that
        ''' list; stays 0 when nothing was picked.
        ''' </summary>
        Public chooseFirstList As Integer = 0

        Public Sub New(Optional logActivity As Boolean = False, Optional forceLabels As Boolean = False)
            Text = DialogMgnt.DlgText("Results", "Résultats")
            ClientSize = New Size(560, 440)
            SplitContainerDoubleList.Panel1.Controls.Add(theListView1)
            ' Each label is added after its list, so it is docked first and takes the top strip
            ' before the list fills what remains of the panel.
            SplitContainerDoubleList.Panel1.Controls.Add(LabelList1)
            SplitContainerDoubleList.Panel2.Controls.Add(theListView2)
            SplitContainerDoubleList.Panel2.Controls.Add(LabelList2)
            ' AddOkCancel docks the split container to fill the form above the OK/Cancel bar.
            DialogMgnt.AddOkCancel(Me, SplitContainerDoubleList)
            ' Clearing the other list's selection in Picked raises that list's own
            ' SelectedIndexChanged, but with nothing selected it returns at once, so the two
            ' handlers do not loop.
            AddHandler theListView1.SelectedIndexChanged, Sub() Picked(theListView1, theListView2, 1)
            AddHandler theListView2.SelectedIndexChanged, Sub() Picked(theListView2, theListView1, 2)
            AddHandler theListView1.ItemActivate, Sub() DialogResult = DialogResult.OK
            AddHandler theListView2.ItemActivate, Sub() DialogResult = DialogResult.OK
            ' Set at Load, once the container has been laid out to fill the form, to halve it: the
            ' 440-high client less the 36-high button bar gives about 202 pixels per list.
            AddHandler Load, Sub() SplitContainerDoubleList.SplitterDistance = SplitContainerDoubleList.Height \ 2
        End Sub

        Private Shared Function NewList() As ListView
            ' HideSelection off keeps the pick visible while focus moves to the other list or to
            ' the buttons.
            Dim theList As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
            theList.Columns.Add(DialogMgnt.DlgText("Name", "Nom"), 180)
            theList.Columns.Add(DialogMgnt.DlgText("Information", "Information"), 340)
            Return theList
        End Function

        ''' <summary>A pick in one list clears the other; a double-click validates.</summary>
        Private Sub Picked(theList As ListView, theOther As ListView, theNumber As Integer)
            ' A deselection event changes nothing, which leaves chooseFirstList at the last real
            ' pick.
            If theList.SelectedItems.Count <= 0 Then Exit Sub
            chooseFirstList = theNumber
            theOther.SelectedItems.Clear()
        End Sub
    End Class

    ''' <summary>
    ''' Searches a grid: the matching rows are copied into DataGVresult (same column names);
    ''' selectIndex is the row picked there, or -1. Each result row's Tag holds its source row index.
    ''' </summary>
    Public Class GridViewSearchDialog
        Inherits Form

        Public theIdCol As String = Nothing
        ''' <summary>
        ''' Stays -1 until the form closes with OK and a result row selected.
        ''' </summary>
        Public selectIndex As Integer = -1
        ''' <summary>
        ''' AllowUserToAddRows off keeps the grid free of the empty new row, so the Rows.Count test
        ''' at the end of Search counts only results.
        ''' </summary>
        Public DataGVresult As New DataGridView With {.ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .RowHeadersVisible = False}
        Private sourceGrid As DataGridView = Nothing
        Private searchText As New TextBox With {.Width = 220}
        Private searchColumn As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 160}

        Public Sub New(Optional logActivity As Boolean = False, Optional forceLabels As Boolean = False)
            Text = DialogMgnt.DlgText("Search", "Rechercher")
            ClientSize = New Size(640, 420)
            Dim searchButton As New Button With {.Text = DialogMgnt.DlgText("Search", "Rechercher"), .AutoSize = True}
            Dim theBar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 34}
            theBar.Controls.AddRange(New Control() {searchText, searchColumn, searchButton})
            DialogMgnt.AddOkCancel(Me, DataGVresult)
            ' The search bar is added last, so it is docked first at the top, above the bottom
            ' button bar and the result grid that fills the rest.
            Controls.Add(theBar)
            ' Enter searches; OK or a double-click takes the result row.
            AcceptButton = searchButton
            ActiveControl = searchText
            AddHandler searchButton.Click, Sub() Search()
            ' RowIndex is -1 on the header row, so double-clicking a header does not close the
            ' dialog.
            AddHandler DataGVresult.CellDoubleClick, Sub(s, e) If e.RowIndex >= 0 Then DialogResult = DialogResult.OK
            ' Any close other than OK, or OK with no result selected, leaves -1.
            AddHandler FormClosing, Sub() selectIndex = If(DialogResult = DialogResult.OK AndAlso DataGVresult.SelectedRows.Count > 0, DataGVresult.SelectedRows(0).Index, -1)
        End Sub

        ''' <summary>The grid searched; its columns are copied into DataGVresult.</summary>
        Public Property theGrid(Optional b As Boolean = False) As DataGridView
            Get
                Return sourceGrid
            End Get
            Set(value As DataGridView)
                sourceGrid = value
                ' Every source column is copied, hidden ones included but kept hidden, so result
                ' columns match the source by index and Search can add a row's values by position;
                ' value must be a grid, as its Columns are read.
                DataGVresult.Columns.Clear()
                searchColumn.Items.Clear()
                ' Entry 0 stands for all columns; Search filters by column only when SelectedIndex
                ' is above 0.
                searchColumn.Items.Add(DialogMgnt.DlgText("(all columns)", "(toutes les colonnes)"))
                For Each theColumn As DataGridViewColumn In value.Columns
                    DataGVresult.Columns(DataGVresult.Columns.Add(theColumn.Name, theColumn.HeaderText)).Visible = theColumn.Visible
                    ' Only visible columns can be chosen; Search then matches by header text, so
                    ' two visible columns with the same header are both searched.
                    If theColumn.Visible Then searchColumn.Items.Add(theColumn.HeaderText)
                Next
                searchColumn.SelectedIndex = 0
            End Set
        End Property

        ''' <summary>Copies the rows whose visible cells (or the chosen column) contain the text, case ignored.</summary>
        Friend Sub Search()
            Try
                ' Cleared before the checks, so an empty text or no grid leaves an empty result
                ' list.
                DataGVresult.Rows.Clear()
                Dim theText As String = searchText.Text.Trim.ToUpper
                If sourceGrid Is Nothing OrElse theText.Length <= 0 Then Exit Sub
                For Each theRow As DataGridViewRow In sourceGrid.Rows
                    If theRow.IsNewRow Then Continue For
                    Dim isFound As Boolean = False
                    For Each theCell As DataGridViewCell In theRow.Cells
                        Dim theColumn As DataGridViewColumn = sourceGrid.Columns(theCell.ColumnIndex)
                        ' Hidden columns are never searched, although their values are still
                        ' copied into the result row.
                        If Not theColumn.Visible OrElse (searchColumn.SelectedIndex > 0 AndAlso theColumn.HeaderText <> searchColumn.Text) Then Continue For
                        If theCell.Value IsNot Nothing AndAlso theCell.Value.ToString.ToUpper.Contains(theText) Then isFound = True
                    Next
                    If isFound Then
                        ' Values in cell index order, matching the DataGVresult columns the
                        ' theGrid setter built.
                        Dim theValues As Object() = theRow.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value).ToArray
                        DataGVresult.Rows(DataGVresult.Rows.Add(theValues)).Tag = theRow.Index
                    End If
                Next
                ' The first result is preselected, so OK right after a search takes it.
                If DataGVresult.Rows.Count > 0 Then DataGVresult.Rows(0).Selected = True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- searching in grid operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
        End Sub
    End Class

    ''' <summary>Title, version and copyright of the program, and the licence labels.</summary>
    Public Class AboutSoftwareDialog
        Inherits Form

        Public Sub New(Optional logActivity As Boolean = False)
            ' GetEntryAssembly is Nothing when the process was not started from a managed
            ' executable; the library's own assembly is used then.
            Dim theAssembly As Assembly = If(Assembly.GetEntryAssembly(), Assembly.GetExecutingAssembly())
            Dim theTitle As AssemblyTitleAttribute = theAssembly.GetCustomAttribute(Of AssemblyTitleAttribute)()
            Dim theCopyright As AssemblyCopyrightAttribute = theAssembly.GetCustomAttribute(Of AssemblyCopyrightAttribute)()
            Dim theName As String = If(theTitle IsNot Nothing, theTitle.Title, theAssembly.GetName.Name)
            Text = DialogMgnt.DlgText("About ", "À propos de ") & theName
            ClientSize = New Size(380, 200)
            Dim theLabel As New Label With {.Padding = New Padding(12), .Font = New Font(Font.FontFamily, 10)}
            theLabel.Text = theName & vbCrLf & "Version " & theAssembly.GetName.Version.ToString & vbCrLf &
                If(theCopyright IsNot Nothing, theCopyright.Copyright, "") & vbCrLf & vbCrLf &
                PreferencesMgnt.GetPreferences("Label1", CType(Nothing, String), "Licence") & vbCrLf &
                PreferencesMgnt.GetPreferences("Label2", CType(Nothing, String), "Licence")
            DialogMgnt.AddOkCancel(Me, theLabel)
            ' Only OK is needed here.
            CancelButton.DialogResult = DialogResult.OK
            ' CancelButton is typed IButtonControl, hence the cast to hide it; Escape still goes
            ' through it and now returns OK too.
            CType(CancelButton, Button).Visible = False
        End Sub
    End Class

End Namespace
