Imports System.IO
Imports System.Xml.Linq

Namespace Global.LibraryGlobal

    Public Module XmlDataMgnt

        ''' <summary>
        ''' An XML data file (preferences, log, language) read and written whole. Before a save the
        ''' existing file can be copied into the backup folder: backupRotation rotating copies and,
        ''' with backupMonth, one copy a month.
        ''' </summary>
        Public Class XmlMgnt
            Public dataFile As String = Nothing
            Public backupBeforeSaving As Boolean = False
            Public backupFolderTarget As String = Nothing
            Public backupRotation As Integer = 1
            Public backupMonth As Boolean = False
            Public logActivity As Boolean = False

            Public Sub New(Optional theFile As String = Nothing, Optional logActivity As Boolean = False)
                Me.dataFile = theFile
                Me.logActivity = logActivity
            End Sub

            ''' <summary>The file's document, or Nothing when it is missing or unreadable.</summary>
            Public Function LoadXml() As XDocument
                Try
                    If Len(dataFile) <= 0 OrElse Not File.Exists(dataFile) Then Return Nothing
                    Return XDocument.Load(dataFile)
                Catch ex As Exception
                    ErrorListMgnt.AddError("LibraryGlobal- reading XML file operation failed: " & dataFile & "|" & ex.Message, False, False, False, True, LogEventManagement.TypeOfLog.Error)
                    Return Nothing
                End Try
            End Function

            ''' <summary>Writes the document to dataFile, creating its folder, after the backups asked for.</summary>
            Public Function SaveXml(theDoc As XDocument) As Boolean
                Try
                    If Len(dataFile) <= 0 OrElse theDoc Is Nothing Then Return False
                    Dim theDir As String = Path.GetDirectoryName(Path.GetFullPath(dataFile))
                    If Not Directory.Exists(theDir) Then Directory.CreateDirectory(theDir)
                    If backupBeforeSaving AndAlso File.Exists(dataFile) AndAlso Len(backupFolderTarget) > 0 Then
                        FileSystemLib.RotaBackupFile(dataFile, backupRotation, backupFolderTarget)
                        If backupMonth Then FileSystemLib.BackupFile(dataFile, "bak", True, False, backupFolderTarget, "_" & Format(Now.Month, "0#"))
                    End If
                    theDoc.Save(dataFile)
                    Return True
                Catch ex As Exception
                    ErrorListMgnt.AddError("LibraryGlobal- writing XML file operation failed: " & dataFile & "|" & ex.Message, False, False, False, True, LogEventManagement.TypeOfLog.Error)
                    Return False
                End Try
            End Function
        End Class

    End Module

End Namespace
