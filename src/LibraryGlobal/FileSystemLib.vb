Imports System.IO

Namespace Global.LibraryGlobal

    Public Module FileSystemLib

        ''' <summary>thePath ending with one directory separator (unchanged if it has one). Creates nothing.</summary>
        Public Function CheckPath(thePath As String, Optional b As Boolean = False, Optional o As Object = Nothing) As String
            If Len(thePath) <= 0 Then Return ""
            If thePath.EndsWith(Path.DirectorySeparatorChar) OrElse thePath.EndsWith(Path.AltDirectorySeparatorChar) OrElse thePath.EndsWith("\") Then Return thePath
            Return thePath & Path.DirectorySeparatorChar
        End Function

        ''' <summary>
        ''' Copies source to target, creating the target folder. With backupTarget, an existing target
        ''' is first copied to &lt;name&gt;.&lt;backupExt&gt; beside it. True on success.
        ''' </summary>
        Public Function CopyTheFile(theSource As String, theTarget As String, Optional backupTarget As Boolean = False,
                                    Optional overwrite As Boolean = True, Optional backupExt As String = "sav") As Boolean
            Try
                Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(theTarget)))
                If backupTarget AndAlso File.Exists(theTarget) Then File.Copy(theTarget, Path.ChangeExtension(theTarget, backupExt), True)
                File.Copy(theSource, theTarget, overwrite)
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- copying file operation failed: " & theSource & " -> " & theTarget & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Copies theFile to &lt;name&gt;&lt;suffix&gt;.&lt;ext&gt; in theFolder (the file's own folder when
        ''' empty), replacing an older copy. True on success.
        ''' </summary>
        Public Function BackupFile(theFile As String, theExt As String, b1 As Boolean, b2 As Boolean, theFolder As String, theSuffix As String) As Boolean
            Try
                If Len(theFolder) <= 0 Then theFolder = Path.GetDirectoryName(Path.GetFullPath(theFile))
                Directory.CreateDirectory(theFolder)
                File.Copy(theFile, Path.Combine(theFolder, Path.GetFileNameWithoutExtension(theFile) & theSuffix & "." & theExt), True)
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- backup file operation failed: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Keeps theCount rotating copies of theFile in theFolder (the file's own folder when empty):
        ''' &lt;file&gt;.1 is the newest, older copies move up to &lt;file&gt;.&lt;theCount&gt;. True on success.
        ''' </summary>
        Public Function RotaBackupFile(theFile As String, theCount As Integer, theFolder As String) As Boolean
            Try
                If theCount <= 0 Then Return True
                If Len(theFolder) <= 0 Then theFolder = Path.GetDirectoryName(Path.GetFullPath(theFile))
                Directory.CreateDirectory(theFolder)
                Dim theBase As String = Path.Combine(theFolder, Path.GetFileName(theFile)) & "."
                If File.Exists(theBase & theCount) Then File.Delete(theBase & theCount)
                For i As Integer = theCount - 1 To 1 Step -1
                    If File.Exists(theBase & i) Then File.Move(theBase & i, theBase & (i + 1))
                Next
                File.Copy(theFile, theBase & "1", True)
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- rotating backup operation failed: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

    End Module

End Namespace
