Imports System.IO
Imports System.Xml

Namespace Global.LibraryGlobal

    Public Module LogEventManagement

        ''' <summary>Kind of a log entry (written as its name in the log).</summary>
        Public Enum TypeOfLog
            Application
            Err
            [Error]
            Errors
            Exclamation
            UpdateRecord
        End Enum

        ''' <summary>Lets files importing this module pass UpdateRecord bare as a TypeOfLog.</summary>
        Public Const UpdateRecord As TypeOfLog = TypeOfLog.UpdateRecord

        ''' <summary>The XML log file (Log.xml in the log folder); Nothing until ChangeLogDirectory.</summary>
        Public theAppLogs As XmlDataMgnt.XmlMgnt = Nothing

        Private logDoc As XDocument = Nothing
        Private logStopped As Boolean = False
        Private ReadOnly logLock As New Object()
        ''' <summary>The log keeps its last entries only, since it is rewritten whole at each entry.</summary>
        Private Const MaxEntries As Integer = 2000

        ''' <summary>Moves the log into theDirectory (created if missing). True on success.</summary>
        Public Function ChangeLogDirectory(theDirectory As String, b1 As Boolean, o1 As Object, o2 As Object) As Boolean
            Try
                Directory.CreateDirectory(theDirectory)
                Dim theLogs As New XmlDataMgnt.XmlMgnt(Path.Combine(theDirectory, "Log.xml"), False)
                If theAppLogs IsNot Nothing Then theLogs.backupFolderTarget = theAppLogs.backupFolderTarget
                Dim theDoc As XDocument = theLogs.LoadXml()
                If theDoc Is Nothing OrElse theDoc.Root Is Nothing Then theDoc = New XDocument(New XElement("Log"))
                SyncLock logLock
                    theAppLogs = theLogs
                    logDoc = theDoc
                End SyncLock
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- changing log directory operation failed: " & theDirectory & "|" & ex.Message, False, False, False, True, TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>Stops (True) or restarts (False) writing to the log.</summary>
        Public Sub StartOrStopLog(stopIt As Boolean)
            If stopIt Then WriteLogEntry("Log stopped.", "Application")
            logStopped = stopIt
            If Not stopIt Then WriteLogEntry("Log started.", "Application")
        End Sub

        ''' <summary>Writes an information line from theSource into the log.</summary>
        Public Function WriteTheLog(theInformation As String, theSource As String, b1 As Boolean, b2 As Boolean,
                                    entryType As EventLogEntryType, b3 As Boolean) As Boolean
            Return WriteLogEntry(theInformation, entryType.ToString(), theSource)
        End Function

        ''' <summary>Appends an entry and saves the log. False when there is no log or it is stopped.</summary>
        Friend Function WriteLogEntry(theText As String, theType As String, Optional theSource As String = Nothing) As Boolean
            Try
                SyncLock logLock
                    If logStopped OrElse theAppLogs Is Nothing Then Return False
                    Dim safeText As New String(If(theText, "").Where(Function(c) XmlConvert.IsXmlChar(c)).ToArray())
                    logDoc.Root.Add(New XElement("Entry", New XAttribute("Date", Format(Now, "yyyy-MM-dd HH:mm:ss")),
                                                 New XAttribute("Type", theType), New XAttribute("Source", If(theSource, "")), safeText))
                    While logDoc.Root.Elements().Count() > MaxEntries
                        logDoc.Root.Elements().First().Remove()
                    End While
                    Return theAppLogs.SaveXml(logDoc)
                End SyncLock
            Catch
                ' Logging is called from error handlers: it never throws.
                Return False
            End Try
        End Function

        ''' <summary>Shows the log entries, newest first, in a modal window.</summary>
        Public Sub DisplayLog(b As Boolean, backupFolder As String)
            Try
                Using theForm As New Form()
                    theForm.Text = Application.ProductName & " - Log"
                    theForm.Size = New Size(800, 420)
                    theForm.StartPosition = FormStartPosition.CenterParent
                    Dim theView As New ListView() With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
                    For Each col As String In {"Date", "Type", "Source", "Message"}
                        theView.Columns.Add(col, If(col = "Message", 420, 130))
                    Next
                    SyncLock logLock
                        If logDoc IsNot Nothing Then
                            For Each anEntry As XElement In logDoc.Root.Elements("Entry").Reverse()
                                theView.Items.Add(New ListViewItem({CStr(anEntry.Attribute("Date")), CStr(anEntry.Attribute("Type")), CStr(anEntry.Attribute("Source")), anEntry.Value}))
                            Next
                        End If
                    End SyncLock
                    Dim buttonClose As New Button() With {.Text = "Close", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
                    theForm.Controls.Add(theView)
                    theForm.Controls.Add(buttonClose)
                    theForm.AcceptButton = buttonClose
                    theForm.ShowDialog()
                End Using
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- displaying log operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
            End Try
        End Sub

    End Module

End Namespace
