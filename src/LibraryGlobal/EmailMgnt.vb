Namespace Global.LibraryGlobal

    Public Module EmailMgnt

        ''' <summary>
        ''' A small dialog to type an opinion; OK hands it to the system's mail program as a
        ''' mailto: message without recipient.
        ''' </summary>
        Public Sub DisplaySendOpinion(logActivity As Boolean)
            Try
                Dim theText As New TextBox() With {.Multiline = True, .ScrollBars = ScrollBars.Vertical}
                Using theForm As Form = DialogMgnt.NewDialog(Application.ProductName & " - Opinion", theText, 480, 280)
                    If theForm.ShowDialog() = DialogResult.OK AndAlso Len(theText.Text.Trim()) > 0 Then
                        Process.Start("mailto:?subject=" & Uri.EscapeDataString(Application.ProductName & " - Opinion") & "&body=" & Uri.EscapeDataString(theText.Text))
                    End If
                End Using
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- sending opinion operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
        End Sub

    End Module

End Namespace
