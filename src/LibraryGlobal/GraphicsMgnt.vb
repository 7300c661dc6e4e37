Imports System.IO

Namespace Global.LibraryGlobal

    Public Module GraphicsMgnt

        ''' <summary>Draws theText in black on white into a new image the size of thePicture, at (x, y).</summary>
        Public Function TextToPictureBox(thePicture As PictureBox, theText As String, fontSize As Single, fontName As String, x As Integer, y As Integer, z As Integer) As Boolean
            Try
                ' Each size is at least 1 because a Bitmap needs positive dimensions, so a
                ' PictureBox collapsed to 0×0 still gets a 1×1 white image and no exception.
                Dim theImage As New Bitmap(Math.Max(1, thePicture.Width), Math.Max(1, thePicture.Height))
                ' Only the Graphics and the Font are disposed here; the bitmap outlives this block
                ' because it becomes the PictureBox's image below.
                Using g As Graphics = Graphics.FromImage(theImage), theFont As New Font(fontName, fontSize)
                    g.Clear(Color.White)
                    ' A null text draws nothing instead of failing; (x, y) is the top-left corner
                    ' of the text in image pixels.
                    g.DrawString(If(theText, ""), theFont, Brushes.Black, x, y)
                End Using
                thePicture.Image = theImage
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- drawing text picture operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Lets the user pick an image file (starting from startPath's folder); True and
        ''' thePicture.ImageLocation set to it when one is chosen.
        ''' </summary>
        Public Function LoadThumbnailFromFile(thePicture As PictureBox, logActivity As Boolean, startPath As String) As Boolean
            Try
                Using theDialog As New OpenFileDialog()
                    theDialog.Filter = "Images|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.tif;*.tiff;*.ico|*.*|*.*"
                    ' The folder is preset only when startPath names an existing file, so a folder
                    ' path or a missing file leaves the dialog at its default location.
                    If Len(startPath) > 0 AndAlso File.Exists(startPath) Then theDialog.InitialDirectory = Path.GetDirectoryName(Path.GetFullPath(startPath))
                    If theDialog.ShowDialog() <> DialogResult.OK Then Return False
                    ' Setting ImageLocation makes the PictureBox load the image from that path
                    ' itself.
                    thePicture.ImageLocation = theDialog.FileName
                    Return True
                End Using
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- choosing picture file operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

    End Module

End Namespace
