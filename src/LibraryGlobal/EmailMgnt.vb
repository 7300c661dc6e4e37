Namespace Global.LibraryGlobal

    Public Module EmailMgnt

        ''' <summary>
        ''' A small dialog to type an opinion; Send hands it to the system's mail program as a
        ''' mailto: message without recipient.
        ''' </summary>
        Public Sub DisplaySendOpinion(logActivity As Boolean)
            Try
                Using theForm As New Form()
                    theForm.Text = Application.ProductName & " - Opinion"
                    theForm.Size = New Size(480, 320)
                    theForm.StartPosition = FormStartPosition.CenterParent
                    Dim theText As New TextBox() With {.Multiline = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical}
                    Dim thePanel As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
                    Dim buttonCancel As New Button() With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
                    Dim buttonSend As New Button() With {.Text = "Send", .DialogResult = DialogResult.OK}
                    thePanel.Controls.AddRange({buttonCancel, buttonSend})
                    theForm.Controls.Add(theText)
                    theForm.Controls.Add(thePanel)
                    theForm.CancelButton = buttonCancel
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
