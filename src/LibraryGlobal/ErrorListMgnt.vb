Namespace Global.LibraryGlobal

    Public Module ErrorListMgnt

        ''' <summary>The errors collected during this run.</summary>
        Public theErrorList As New ErrorList()
        ''' <summary>Status-bar item enabled whenever an error is added to the list.</summary>
        Public errorButtonDisplay As ToolStripItem = Nothing

        ''' <summary>
        ''' The error list: entries (date, type, summary, detail) kept in memory; Display shows them
        ''' in a small window where they can be cleared.
        ''' </summary>
        Public Class ErrorList
            Private ReadOnly entries As New List(Of String())

            ''' <summary>True while the list holds entries.</summary>
            Public Function stateErrorList() As Boolean
                SyncLock entries
                    Return entries.Count > 0
                End SyncLock
            End Function

            Friend Sub Add(theType As String, theSummary As String, theDetail As String)
                SyncLock entries
                    entries.Add({Format(Now, "yyyy-MM-dd HH:mm:ss"), theType, theSummary, theDetail})
                End SyncLock
            End Sub

            Friend Sub Clear()
                SyncLock entries
                    entries.Clear()
                End SyncLock
            End Sub

            ''' <summary>Shows the entries in a modal window with a Clear and a Close button.</summary>
            Public Sub Display()
                Try
                    Using theForm As New Form()
                        theForm.Text = Application.ProductName & " - Errors"
                        theForm.Size = New Size(760, 360)
                        theForm.StartPosition = FormStartPosition.CenterParent
                        Dim theView As New ListView() With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
                        For Each col As String In {"Date", "Type", "Error", "Detail"}
                            theView.Columns.Add(col, If(col = "Error" Or col = "Detail", 250, 130))
                        Next
                        SyncLock entries
                            For Each anEntry As String() In entries
                                theView.Items.Add(New ListViewItem(anEntry))
                            Next
                        End SyncLock
                        Dim thePanel As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
                        Dim buttonClose As New Button() With {.Text = "Close", .DialogResult = DialogResult.OK}
                        Dim buttonClear As New Button() With {.Text = "Clear"}
                        AddHandler buttonClear.Click, Sub()
                                                          Clear()
                                                          theView.Items.Clear()
                                                      End Sub
                        thePanel.Controls.AddRange({buttonClose, buttonClear})
                        theForm.Controls.Add(theView)
                        theForm.Controls.Add(thePanel)
                        theForm.AcceptButton = buttonClose
                        theForm.ShowDialog()
                    End Using
                Catch ex As Exception
                    AddError("LibraryGlobal- displaying error list operation failed.|" & ex.Message, False, False, True, False)
                End Try
            End Sub
        End Class

        ''' <summary>
        ''' Records an error "summary|detail": into the log (logIt), into the error list (addToList,
        ''' which also enables errorButtonDisplay) and in a message box (displayIt). Never throws;
        ''' callable from any thread.
        ''' </summary>
        Public Sub AddError(theMessage As String, Optional displayIt As Boolean = False, Optional flag2 As Boolean = False,
                            Optional logIt As Boolean = True, Optional addToList As Boolean = True,
                            Optional logType As LogEventManagement.TypeOfLog = LogEventManagement.TypeOfLog.Error)
            Try
                Dim theParts As String() = If(theMessage, "").Split({"|"c}, 2)
                Dim theDetail As String = If(theParts.Length > 1, theParts(1), "")
                If logIt Then LogEventManagement.WriteLogEntry(theMessage, logType.ToString())
                If addToList Then
                    theErrorList.Add(logType.ToString(), theParts(0), theDetail)
                    Dim theButton As ToolStripItem = errorButtonDisplay
                    If theButton IsNot Nothing Then RunOnUI(theButton.Owner, Sub() theButton.Enabled = True)
                End If
                If displayIt Then
                    Dim theOwner As Control = If(errorButtonDisplay IsNot Nothing, errorButtonDisplay.Owner, Nothing)
                    If theOwner Is Nothing AndAlso Application.OpenForms.Count > 0 Then theOwner = Application.OpenForms(0)
                    RunOnUI(theOwner, Sub() MessageBox.Show(theParts(0) & vbCrLf & vbCrLf & theDetail, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error))
                End If
            Catch
                ' An error report must never fail its caller.
            End Try
        End Sub

        ''' <summary>Runs the action on target's UI thread (posted when called from another thread).</summary>
        Private Sub RunOnUI(target As Control, theAction As Action)
            If target IsNot Nothing AndAlso target.IsHandleCreated AndAlso target.InvokeRequired Then
                target.BeginInvoke(theAction)
            Else
                theAction()
            End If
        End Sub

    End Module

End Namespace
