Imports System.IO
Imports System.Text.RegularExpressions

Namespace Global.LibraryGlobal

    Public Module AppMgnt

        ''' <summary>
        ''' Downloads the release page theURL and compares the first version number found in it
        ''' (like 1.2.3 or 1.2.3.4) with this program's version. Yes only when the page's is newer;
        ''' No when it is not, or the page cannot be read or holds no version.
        ''' </summary>
        Public Function CheckNewVersionProgram(theURL As String, Optional o As Object = Nothing, Optional logActivity As Boolean = False) As MsgBoxResult
            Try
                Dim theFile As String = HttpGetPostMgnt.SimplyFileDownload(theURL, Nothing)
                If Not File.Exists(theFile) Then Return MsgBoxResult.No
                Dim thePage As String = File.ReadAllText(theFile)
                File.Delete(theFile)
                Dim found As Match = Regex.Match(thePage, "\b\d+\.\d+\.\d+(\.\d+)?\b")
                If found.Success AndAlso New Version(found.Value) > GetType(AppMgnt).Assembly.GetName().Version Then Return MsgBoxResult.Yes
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- checking new version operation failed: " & theURL & "|" & ex.Message, False, False, True, False, LogEventManagement.TypeOfLog.Exclamation)
            End Try
            Return MsgBoxResult.No
        End Function

        ''' <summary>
        ''' Checks theURL for a newer version and tells the user: theNewerMessage when there is one,
        ''' theMessage otherwise. True when there is one.
        ''' </summary>
        Public Function CheckNewVersionDialog(theURL As String, theNewerMessage As String, theMessage As String, Optional o As Object = Nothing, Optional logActivity As Boolean = False) As Boolean
            Dim isNewer As Boolean = CheckNewVersionProgram(theURL, o, logActivity) = MsgBoxResult.Yes
            DialogMgnt.DialogMessage(If(isNewer, theNewerMessage, theMessage))
            Return isNewer
        End Function

        ''' <summary>Ends the application.</summary>
        Public Sub CloseProgram()
            Application.Exit()
        End Sub

        ''' <summary>Opens a page of the program's web host (global message 100) in the browser.</summary>
        Private Sub OpenHostPage(thePage As String)
            Try
                Process.Start("https://" & LanguageMgnt.GetMessage(100) & "/" & thePage)
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- opening web page operation failed: " & thePage & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
        End Sub

        Public Sub DisplayBlog()
            OpenHostPage("blog")
        End Sub

        Public Sub DisplayYoutube()
            OpenHostPage("youtube")
        End Sub

        Public Sub DisplayTwitter()
            OpenHostPage("twitter")
        End Sub

        ''' <summary>The first line of a readable file starting with theKey (e.g. a /proc/cpuinfo field), "" otherwise.</summary>
        Private Function ReadSystemFile(theFile As String, Optional theKey As String = "") As String
            Try
                If Not File.Exists(theFile) Then Return ""
                Dim theLine As String = File.ReadLines(theFile).FirstOrDefault(Function(l) l.StartsWith(theKey))
                If theLine Is Nothing Then Return ""
                Return If(theKey = "", theLine, theLine.Substring(theLine.IndexOf(":"c) + 1)).Trim()
            Catch
                Return ""
            End Try
        End Function

        ''' <summary>Operating system, runtime, machine and memory.</summary>
        Public Function GetSystemInformation() As String
            Return "OS: " & Environment.OSVersion.ToString() & vbCrLf &
                   "Runtime: " & Environment.Version.ToString() & If(Environment.Is64BitProcess, " (64 bits)", " (32 bits)") & vbCrLf &
                   "Machine: " & Environment.MachineName & vbCrLf &
                   "Memory: " & ReadSystemFile("/proc/meminfo", "MemTotal")
        End Function

        ''' <summary>Main board vendor and name (from /sys where readable).</summary>
        Public Function GetSystemMainBoardCard() As String
            Return "Main board: " & ReadSystemFile("/sys/class/dmi/id/board_vendor") & " " & ReadSystemFile("/sys/class/dmi/id/board_name")
        End Function

        ''' <summary>Processor model and count.</summary>
        Public Function GetSystemProcessor() As String
            Return "Processor: " & ReadSystemFile("/proc/cpuinfo", "model name") & " x " & Environment.ProcessorCount
        End Function

        ''' <summary>Detects another running copy of this program.</summary>
        Public Class DetectUsing

            ''' <summary>
            ''' True only when another process runs this same program file: its command line starts
            ''' with the full path of this assembly, or with a runtime (mono, cli) whose first
            ''' non-option argument is that path (a relative one is resolved against the process's
            ''' PWD). Never True for the current process.
            ''' </summary>
            Public Function CheckUsing() As Boolean
                Try
                    Dim thePath As String = GetType(DetectUsing).Assembly.Location
                    Dim myId As String = Process.GetCurrentProcess().Id.ToString()
                    If Len(thePath) <= 0 OrElse Not Directory.Exists("/proc") Then Return False
                    For Each procDir As String In Directory.GetDirectories("/proc")
                        If Path.GetFileName(procDir) = myId OrElse Not Path.GetFileName(procDir).All(AddressOf Char.IsDigit) Then Continue For
                        Try
                            Dim args As String() = File.ReadAllText(Path.Combine(procDir, "cmdline")).Split(ChrW(0))
                            Dim theProgram As String = args(0)
                            If Path.GetFileName(theProgram).StartsWith("mono") OrElse Path.GetFileName(theProgram) = "cli" Then
                                theProgram = args.Skip(1).FirstOrDefault(Function(a) Len(a) > 0 AndAlso Not a.StartsWith("-"))
                            End If
                            If Len(theProgram) <= 0 Then Continue For
                            If Not Path.IsPathRooted(theProgram) Then
                                ' A relative program path is taken from the folder the process was started in.
                                Dim thePwd As String = File.ReadAllText(Path.Combine(procDir, "environ")).Split(ChrW(0)).FirstOrDefault(Function(v) v.StartsWith("PWD="))
                                If thePwd Is Nothing Then Continue For
                                theProgram = Path.GetFullPath(Path.Combine(thePwd.Substring(4), theProgram))
                            End If
                            If theProgram = thePath Then Return True
                        Catch
                            ' A process that ended or cannot be read is not this program.
                        End Try
                    Next
                Catch ex As Exception
                    ErrorListMgnt.AddError("LibraryGlobal- detecting program use operation failed.|" & ex.Message, False, False, True, False, LogEventManagement.TypeOfLog.Error)
                End Try
                Return False
            End Function

        End Class

    End Module

End Namespace
