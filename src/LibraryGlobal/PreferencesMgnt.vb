Imports System.Globalization
Imports System.IO

Namespace Global.LibraryGlobal

    Public Module PreferencesMgnt

        ''' <summary>The preferences file (Preferences.xml); Nothing until ChangePrefsDirectory succeeds.</summary>
        Public theAppPrefs As XmlDataMgnt.XmlMgnt = Nothing
        ''' <summary>True until the main form has finished loading (set False by the program).</summary>
        Public FormIsLoading As Boolean = True

        Private prefsDoc As XDocument = Nothing
        Private ReadOnly prefsLock As New Object()
        Private Const RecentSection As String = "RecentFiles"
        Private Const RecentMax As Integer = 5
        Private recentForm As Form = Nothing
        Private recentItemPrefix As String = "FileMenuRecentFile"
        Private recentSeparator As String = "FileMenuSepRecentFile"

        ''' <summary>
        ''' Opens (or creates) Preferences.xml in theDirectory. True when the store is open; False
        ''' (and no store) when the file cannot be read or created.
        ''' </summary>
        Public Function ChangePrefsDirectory(theDirectory As String, Optional logActivity As Boolean = False) As Boolean
            Try
                Directory.CreateDirectory(theDirectory)
                Dim thePrefs As New XmlDataMgnt.XmlMgnt(Path.Combine(theDirectory, "Preferences.xml"), logActivity)
                Dim theDoc As XDocument = Nothing
                If File.Exists(thePrefs.dataFile) Then
                    theDoc = thePrefs.LoadXml()
                    If theDoc Is Nothing OrElse theDoc.Root Is Nothing Then Return False
                Else
                    theDoc = New XDocument(New XElement("Preferences"))
                    If Not thePrefs.SaveXml(theDoc) Then Return False
                End If
                SyncLock prefsLock
                    theAppPrefs = thePrefs
                    prefsDoc = theDoc
                End SyncLock
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- opening preferences operation failed: " & theDirectory & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>The stored text of key in section, or Nothing when missing or no store is open.</summary>
        Private Function ReadPreference(theKey As String, theSection As String) As String
            SyncLock prefsLock
                If prefsDoc Is Nothing Then Return Nothing
                Dim thePref As XElement = prefsDoc.Root.Elements("Section").Where(Function(s) CStr(s.Attribute("Name")) = theSection).
                    Elements("Key").FirstOrDefault(Function(k) CStr(k.Attribute("Name")) = theKey)
                Return If(thePref Is Nothing, Nothing, CStr(thePref.Attribute("Value")))
            End SyncLock
        End Function

        Public Function GetPreferences(theKey As String, defaultValue As String, Optional theSection As String = "Global") As String
            Dim theValue As String = ReadPreference(theKey, theSection)
            Return If(theValue Is Nothing, defaultValue, theValue)
        End Function

        Public Function GetPreferences(theKey As String, defaultValue As Boolean, Optional theSection As String = "Global") As Boolean
            Dim theValue As Boolean
            Return If(Boolean.TryParse(ReadPreference(theKey, theSection), theValue), theValue, defaultValue)
        End Function

        Public Function GetPreferences(theKey As String, defaultValue As Integer, Optional theSection As String = "Global") As Integer
            Dim theValue As Integer
            Return If(Integer.TryParse(ReadPreference(theKey, theSection), NumberStyles.Integer, CultureInfo.InvariantCulture, theValue), theValue, defaultValue)
        End Function

        ''' <summary>
        ''' Stores theValue (String, Boolean or Integer; Nothing removes the key) under key in section
        ''' and saves the file. Does nothing when no store is open.
        ''' </summary>
        Public Sub SetPreferences(theKey As String, theValue As Object, Optional theSection As String = "Global")
            Try
                SyncLock prefsLock
                    If prefsDoc Is Nothing OrElse theAppPrefs Is Nothing Then Return
                    Dim theSect As XElement = prefsDoc.Root.Elements("Section").FirstOrDefault(Function(s) CStr(s.Attribute("Name")) = theSection)
                    If theSect Is Nothing Then
                        theSect = New XElement("Section", New XAttribute("Name", theSection))
                        prefsDoc.Root.Add(theSect)
                    End If
                    theSect.Elements("Key").Where(Function(k) CStr(k.Attribute("Name")) = theKey).Remove()
                    If theValue IsNot Nothing Then
                        theSect.Add(New XElement("Key", New XAttribute("Name", theKey), New XAttribute("Value", Convert.ToString(theValue, CultureInfo.InvariantCulture))))
                    End If
                    theAppPrefs.SaveXml(prefsDoc)
                End SyncLock
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- setting preference operation failed: " & theSection & "/" & theKey & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
        End Sub

#Region "Recent files"
        ''' <summary>The stored recent files, most recent first.</summary>
        Private Function RecentList() As List(Of String)
            Dim theList As New List(Of String)
            For i As Integer = 1 To RecentMax
                Dim theFile As String = GetPreferences("File" & i, CType(Nothing, String), RecentSection)
                If Len(theFile) > 0 Then theList.Add(theFile)
            Next
            Return theList
        End Function

        Private Sub SaveRecentList(theList As List(Of String))
            For i As Integer = 1 To RecentMax
                SetPreferences("File" & i, If(i <= theList.Count, theList(i - 1), Nothing), RecentSection)
            Next
        End Sub

        ''' <summary>The item named theName among theItems and their drop-down items, at any depth.</summary>
        Private Function FindItem(theItems As ToolStripItemCollection, theName As String) As ToolStripItem
            For Each anItem As ToolStripItem In theItems
                If anItem.Name = theName Then Return anItem
                If TypeOf anItem Is ToolStripDropDownItem Then
                    Dim inChild As ToolStripItem = FindItem(CType(anItem, ToolStripDropDownItem).DropDownItems, theName)
                    If inChild IsNot Nothing Then Return inChild
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>The menu item named theName in the tool strips of theControls, at any depth.</summary>
        Private Function FindItem(theControls As Control.ControlCollection, theName As String) As ToolStripItem
            For Each aControl As Control In theControls
                Dim found As ToolStripItem = If(TypeOf aControl Is ToolStrip, FindItem(CType(aControl, ToolStrip).Items, theName), FindItem(aControl.Controls, theName))
                If found IsNot Nothing Then Return found
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Shows the recent files in the menu items itemPrefix1..5 as "&amp;1 path" and hides the
        ''' unused items; the separator is shown only when there is an entry.
        ''' </summary>
        Public Sub LoadRecentFiles(theForm As Form, itemPrefix As String, separatorName As String)
            Try
                recentForm = theForm
                recentItemPrefix = itemPrefix
                recentSeparator = separatorName
                Dim theList As List(Of String) = RecentList()
                For i As Integer = 1 To RecentMax
                    Dim theItem As ToolStripItem = FindItem(theForm.Controls, itemPrefix & i)
                    If theItem Is Nothing Then Continue For
                    If i <= theList.Count Then theItem.Text = "&" & i & " " & theList(i - 1)
                    theItem.Visible = i <= theList.Count
                Next
                Dim theSep As ToolStripItem = FindItem(theForm.Controls, separatorName)
                If theSep IsNot Nothing Then theSep.Visible = theList.Count > 0
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- loading recent files operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
        End Sub

        ''' <summary>Puts theFile first in the recent files (no duplicate, 5 at most) and refreshes the menu.</summary>
        Public Sub AddRecentFile(theFile As String, theForm As Form)
            If Len(theFile) <= 0 Then Return
            Dim theList As List(Of String) = RecentList()
            theList.Remove(theFile)
            theList.Insert(0, theFile)
            If theList.Count > RecentMax Then theList.RemoveRange(RecentMax, theList.Count - RecentMax)
            SaveRecentList(theList)
            If theForm IsNot Nothing Then LoadRecentFiles(theForm, recentItemPrefix, recentSeparator)
        End Sub

        ''' <summary>
        ''' The stored path for a menu key (the item text without its 3-character prefix), or the
        ''' entry at index when index >= 0; only the file name when fullPath is False; "" when unknown.
        ''' </summary>
        Public Function GetRecentFile(theKey As String, Optional fullPath As Boolean = True, Optional index As Integer = -1) As String
            Dim theList As List(Of String) = RecentList()
            Dim theFile As String = ""
            If index >= 0 Then
                If index < theList.Count Then theFile = theList(index)
            ElseIf theList.Contains(theKey) Then
                theFile = theKey
            End If
            Return If(fullPath Or theFile = "", theFile, Path.GetFileName(theFile))
        End Function

        Public Sub RemoveRecentFile(theKey As String)
            Dim theList As List(Of String) = RecentList()
            If theList.Remove(theKey) Then SaveRecentList(theList)
        End Sub
#End Region

#Region "Form size"
        ''' <summary>Restores the position, size and window state saved for theForm (section "Forms").</summary>
        Public Sub LoadFormSizePrefs(theForm As Form)
            Try
                Dim theName As String = theForm.Name
                Dim theWidth As Integer = GetPreferences(theName & "Width", 0, "Forms")
                Dim theHeight As Integer = GetPreferences(theName & "Height", 0, "Forms")
                If theWidth > 0 AndAlso theHeight > 0 Then
                    theForm.StartPosition = FormStartPosition.Manual
                    theForm.Bounds = New Rectangle(GetPreferences(theName & "Left", theForm.Left, "Forms"), GetPreferences(theName & "Top", theForm.Top, "Forms"), theWidth, theHeight)
                End If
                If GetPreferences(theName & "State", "", "Forms") = FormWindowState.Maximized.ToString() Then theForm.WindowState = FormWindowState.Maximized
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- loading window size operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
        End Sub

        ''' <summary>Saves the position, size (when in normal state) and window state of theForm.</summary>
        Public Sub SaveFormSizePrefs(theForm As Form)
            Try
                Dim theName As String = theForm.Name
                If theForm.WindowState = FormWindowState.Normal Then
                    SetPreferences(theName & "Left", theForm.Left, "Forms")
                    SetPreferences(theName & "Top", theForm.Top, "Forms")
                    SetPreferences(theName & "Width", theForm.Width, "Forms")
                    SetPreferences(theName & "Height", theForm.Height, "Forms")
                End If
                SetPreferences(theName & "State", theForm.WindowState.ToString(), "Forms")
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- saving window size operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
        End Sub
#End Region

    End Module

End Namespace
