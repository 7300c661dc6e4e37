' Stand-in for the part of Windows Forms' DataGridView that Mono leaves out: Mono's grid never
' raises RowValidating and RowValidated, on which StockPosition saves its input and output rows.
' This grid raises both when the current cell moves to another row, as .NET does.
Namespace Global.MonoStandIn

    Public Class DataGridView
        Inherits System.Windows.Forms.DataGridView

        Private moving As Integer = 0

        Protected Overrides Function SetCurrentCellAddressCore(columnIndex As Integer, rowIndex As Integer, setAnchorCellAddress As Boolean, validateCurrentCell As Boolean, throughMouseClick As Boolean) As Boolean
            Dim leftRow As Integer = CurrentCellAddress.Y
            Dim moved As Boolean
            ' Mono moves the current cell again from inside a move; only the outer move counts.
            moving += 1
            Try
                moved = MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
            Finally
                moving -= 1
            End Try
            If moving = 0 AndAlso moved AndAlso rowIndex >= 0 AndAlso leftRow >= 0 AndAlso leftRow < Rows.Count AndAlso CurrentCellAddress.Y <> leftRow Then
                Dim validating As New DataGridViewCellCancelEventArgs(columnIndex, leftRow)
                OnRowValidating(validating)
                If Not validating.Cancel Then OnRowValidated(New DataGridViewCellEventArgs(columnIndex, leftRow))
            End If
            Return moved
        End Function

    End Class

End Namespace
