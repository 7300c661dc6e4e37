' Stand-in for the part of Windows Forms' DataGridView that Mono leaves out: Mono's grid never
' raises RowValidating and RowValidated, on which StockPosition saves its input and output rows,
' nor UserDeletingRow and UserDeletedRow, on which it deletes them. This grid raises RowValidating
' before the current cell moves to another row, and stays on the row when it is cancelled, then
' RowValidated after the move; a mouse click on another row is checked first and dropped when it is
' cancelled, so that neither the current cell nor the selection changes; and on Del with whole rows
' selected, UserDeletingRow for each row, removing it and raising UserDeletedRow unless cancelled,
' as .NET does.
Namespace Global.MonoStandIn

    Public Class DataGridView
        Inherits System.Windows.Forms.DataGridView

        Private moving As Integer = 0
        Private rowChecked As Boolean = False

        ''' <summary>Raises RowValidating for the current row, after committing the cell being edited so that the row is checked with its value; False when the row may not be left.</summary>
        Private Function RowMayBeLeft() As Boolean
            If IsCurrentCellInEditMode AndAlso Not EndEdit() Then Return False
            Dim validating As New DataGridViewCellCancelEventArgs(CurrentCellAddress.X, CurrentCellAddress.Y)
            OnRowValidating(validating)
            Return Not validating.Cancel
        End Function

        Protected Overrides Function SetCurrentCellAddressCore(columnIndex As Integer, rowIndex As Integer, setAnchorCellAddress As Boolean, validateCurrentCell As Boolean, throughMouseClick As Boolean) As Boolean
            Dim leftRow As Integer = CurrentCellAddress.Y
            Dim moved As Boolean
            ' Mono moves the current cell again from inside a move; only the outer move counts.
            Dim leaving As Boolean = moving = 0 AndAlso rowIndex >= 0 AndAlso leftRow >= 0 AndAlso leftRow < Rows.Count AndAlso rowIndex <> leftRow
            If leaving AndAlso Not rowChecked AndAlso Not RowMayBeLeft() Then Return False
            moving += 1
            Try
                moved = MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
            Finally
                moving -= 1
            End Try
            If leaving AndAlso moved AndAlso CurrentCellAddress.Y <> leftRow Then OnRowValidated(New DataGridViewCellEventArgs(columnIndex, leftRow))
            Return moved
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            ' Mono's click changes the selection even when the current cell may not move; the row
            ' left is therefore checked first, and a refused click is dropped.
            Dim leftRow As Integer = CurrentCellAddress.Y, clicked As Integer = HitTest(e.X, e.Y).RowIndex
            If clicked >= 0 AndAlso leftRow >= 0 AndAlso leftRow < Rows.Count AndAlso clicked <> leftRow Then
                If Not RowMayBeLeft() Then Return
                rowChecked = True
            End If
            Try
                MyBase.OnMouseDown(e)
            Finally
                rowChecked = False
            End Try
        End Sub

        Protected Overrides Function ProcessDataGridViewKey(e As KeyEventArgs) As Boolean
            If e.KeyCode <> Keys.Delete OrElse Not AllowUserToDeleteRows OrElse IsCurrentCellInEditMode OrElse SelectedRows.Count = 0 Then Return MyBase.ProcessDataGridViewKey(e)
            For Each theRow As DataGridViewRow In SelectedRows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).ToList()
                Dim deleting As New DataGridViewRowCancelEventArgs(theRow)
                OnUserDeletingRow(deleting)
                If deleting.Cancel Then Continue For
                ' The current cell leaves the removed row without checking it.
                moving += 1
                Try
                    Rows.Remove(theRow)
                Finally
                    moving -= 1
                End Try
                OnUserDeletedRow(New DataGridViewRowEventArgs(theRow))
            Next
            Return True
        End Function

    End Class

End Namespace
