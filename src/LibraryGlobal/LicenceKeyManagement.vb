Imports System.IO

Namespace Global.LibraryGlobal

    Public Module LicenceKeyManagement

        ''' <summary>True while the program runs as an unlicensed copy (adverts shown).</summary>
        Public AdvertizingView As Boolean = True

        ''' <summary>
        ''' The licence keys. The check stays in force: no key is accepted (none exists and none is
        ''' made), so CheckLicence and GetDialog always give False.
        ''' </summary>
        Public Class ClassLicence
            Public CustomerLabel1 As String = Nothing
            Public CustomerLabel2 As String = Nothing
            Private theKeys As String = Nothing
            Private ReadOnly logActivity As Boolean

            Public Sub New(logActivity As Boolean, b As Boolean)
                Me.logActivity = logActivity
            End Sub

            ''' <summary>Reads the licence file; True when it could be read.</summary>
            Public Function OpenKeys(theFile As String, b As Boolean) As Boolean
                Try
                    theKeys = File.ReadAllText(theFile)
                    Return True
                Catch ex As Exception
                    ErrorListMgnt.AddError("LibraryGlobal- reading licence file operation failed: " & theFile & "|" & ex.Message, False, False, True, False, LogEventManagement.TypeOfLog.Error)
                    Return False
                End Try
            End Function

            ''' <summary>Whether the keys read license theProduct: never (no key is valid).</summary>
            Public Function CheckLicence(theProduct As String, b As Boolean) As Boolean
                Return False
            End Function

            ''' <summary>Asks for a key; no key is accepted, so the result is always False.</summary>
            Public Function GetDialog() As Boolean
                Try
                    Using theForm As Form = DialogMgnt.NewDialog(Application.ProductName & " - Licence key", New TextBox(), 400, 60)
                        If theForm.ShowDialog() = DialogResult.OK Then
                            MessageBox.Show("This licence key is not valid.", theForm.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End Using
                Catch ex As Exception
                    ErrorListMgnt.AddError("LibraryGlobal- licence key dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                End Try
                Return False
            End Function

            ''' <summary>Writes the keys read to theFile; False when there are none or on failure.</summary>
            Public Function SaveKeys(theFile As String) As Boolean
                Try
                    If Len(theKeys) <= 0 Then Return False
                    File.WriteAllText(theFile, theKeys)
                    Return True
                Catch ex As Exception
                    ErrorListMgnt.AddError("LibraryGlobal- writing licence file operation failed: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                    Return False
                End Try
            End Function
        End Class

    End Module

End Namespace
