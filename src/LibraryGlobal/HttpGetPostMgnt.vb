Imports System.IO
Imports System.Net

Namespace Global.LibraryGlobal

    Public Module HttpGetPostMgnt

        ''' <summary>theURL with "http://" added when it has no scheme.</summary>
        Public Function CheckURL(theURL As String) As String
            If Len(theURL) <= 0 Then Return theURL
            theURL = theURL.Trim()
            If theURL.Contains("://") OrElse theURL.StartsWith("mailto:", StringComparison.OrdinalIgnoreCase) Then Return theURL
            Return "http://" & theURL
        End Function

        ''' <summary>
        ''' Downloads theURL into theTarget (a new temporary file when Nothing) with a short timeout.
        ''' Returns the file's path, or Nothing on failure (logged only). Callable from any thread.
        ''' </summary>
        Public Function SimplyFileDownload(theURL As String, Optional theTarget As String = Nothing) As String
            Dim created As Boolean = False
            Try
                Dim theRequest As HttpWebRequest = CType(WebRequest.Create(CheckURL(theURL)), HttpWebRequest)
                theRequest.Timeout = 5000
                theRequest.ReadWriteTimeout = 5000
                If Len(theTarget) <= 0 Then theTarget = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & Path.GetExtension(theRequest.RequestUri.LocalPath))
                Using theResponse As WebResponse = theRequest.GetResponse(), theStream As Stream = theResponse.GetResponseStream(), theFile As FileStream = File.Create(theTarget)
                    created = True
                    theStream.CopyTo(theFile)
                End Using
                Return theTarget
            Catch ex As Exception
                If created Then File.Delete(theTarget)
                ErrorListMgnt.AddError("LibraryGlobal- downloading file operation failed: " & theURL & "|" & ex.Message, False, False, True, False, LogEventManagement.TypeOfLog.Exclamation)
                Return Nothing
            End Try
        End Function

    End Module

End Namespace
