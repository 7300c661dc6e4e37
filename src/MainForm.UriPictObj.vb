' Bundles a URI with its PictureBox and declares a delegate whose signature takes a file string
' and a PictureBox.
Imports LibraryGlobal

Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Public Class UriPictObj
        Public theURI As String = Nothing
        Public thePict As PictureBox = Nothing
        Public Sub New(uri As String, pict As PictureBox)
            Try
                Me.theURI = uri
                Me.thePict = pict
            Catch ex As Exception
                ' Failure is logged with the URI and exception message, not rethrown, so
                ' construction still completes.
                Call ErrorListMgnt.AddError("StockPosition- Unable to allocate new local Picture Object." & uri & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
        End Sub
    End Class
    Public Delegate Sub PushResult(ByVal theFile As String, ByVal thePict As PictureBox)
End Class
