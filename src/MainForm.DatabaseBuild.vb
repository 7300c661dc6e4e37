' Builds the main form's component tree from an SQLite file, resets and saves the component detail
' fields, opens recent files, and creates new databases. Creating a database makes every table in
' a fixed order and then opens the file. Loading the tree fills the shared category lists, which
' InitComponentValues later copies into the two category boxes. SetFileName stores the current
' file in DefaultDatabase, and BuildDefaultDataTree stores DefaultPassword; SetComponentValues
' writes through both. SetComponentValues also reads the date tags that InitAllComponentValues
' sets, so a reset must come before a save.
Imports System.IO
Imports LibraryGlobal
Imports LibrarySQLite

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Variables"

    'Required by the Windows Form Designer

    ' Database file & password

    ' Form Id & Main label name

    ' Category lists

#End Region

#Region "Local Constants"

    ' Form list constants

    ' Constants for tables

    ' Constants for columns
    ' Main fields

    ' Additional propertiees fields

    ' Icons list constants

#End Region

#Region "File Management"

    ''' <summary>
    ''' Builds the tree from scratch: a root node, fixed sub-nodes and a folder of components read
    ''' from theDBfile. It then records the file and password as current. Returns the result of
    ''' ReadPropertyValues, or False if any step throws.
    ''' </summary>
    Private Function BuildDefaultDataTree(ByVal theDBfile As String, Optional ByVal theDBpassword As String = Nothing) As Boolean
        Dim vReturn As Boolean = False
        Dim vRootNode As TreeNode = Nothing
        Try
            ' Set Root Node
            TreeViewData.BeginUpdate()

            ' Build new Root
            vRootNode = TreeViewData.Nodes.Add(ApplicationTitle.Text)
            ' Both image keys are set so the root keeps the same icon when it is selected.
            vRootNode.ImageKey = "Root"
            vRootNode.SelectedImageKey = "Root"

            ' Set Root subnodes
            TreeMgnt.AddTreeNode(LanguageMgnt.GetFormMessage(TheFormName, 1), vRootNode, cIcoInfo)
            TreeMgnt.AddTreeNode(LanguageMgnt.GetFormMessage(TheFormName, 3), vRootNode, cIcoOption)
            ' Only this third sub-node is kept, because the components folder is placed under it.
            Dim vSubMainNode As TreeNode = TreeMgnt.AddTreeNode(LanguageMgnt.GetFormMessage(TheFormName, 4), vRootNode, cIcoMain)

            ' Load Components Domains
            Dim vSubNode = TreeMgnt.AddTreeNode(LanguageMgnt.GetFormMessage(TheFormName, 21), vSubMainNode, cIcoComponentFolder)
            ' A failed component load is only logged, so the tree is still finished and the file
            ' still becomes current.
            If Not TVloadComponentsDB(vSubNode, theDBfile, theDBpassword) Then ErrorListMgnt.AddError(InfoLabel & "- adding Domains of Components operation failed." & "|" & theDBfile)

            ' EndUpdate comes before ExpandAll and selection so the tree repaints once the nodes
            ' are in place.
            TreeViewData.EndUpdate()

            ' Expand Root Items
            vRootNode.ExpandAll()
            TreeViewData.SelectedNode = vRootNode

            ' Save default basics
            SetFileName(theDBfile)
            ' The password is kept in the shared field that SetComponentValues passes to each
            ' write.
            DefaultPassword = theDBpassword

            ' Init Last Activity Changes and Read File Property & Option tables values
            vReturn = ReadPropertyValues(True)

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- building default data tree operation failed." & "|" & ex.Message)
            ' The catch also calls EndUpdate so an error after BeginUpdate does not leave the tree
            ' unable to redraw.
            TreeViewData.EndUpdate()
        End Try
        Return vReturn
    End Function

    ''' <summary>
    ''' Replaces the children of subNode with one node per row of the components table. It also adds
    ''' each new non-empty main or sub category to the shared default lists. Returns False when
    ''' subNode is Nothing, when the query gives Nothing, or when an error is thrown.
    ''' </summary>
    Private Function TVloadComponentsDB(ByRef subNode As TreeNode, theDBfile As String, thePassword As String) As Boolean
        Dim vReturn As Boolean = False
        Try
            If subNode Is Nothing Then Exit Function
            ' Old children are removed so a reload does not duplicate component nodes.
            If subNode.Nodes.Count > 0 Then subNode.Nodes.Clear()
            ' Each dictionary value is one row whose items follow the requested column order.
            ' Index 0 is the id, 1 the label, 2 the main category, 3 the sub category, 4 the icon
            ' key and 5 the color.
            Dim vDico As Dictionary(Of Integer, List(Of Object)) = SQLiteData.GetSQLiteColumnContentList(theDBfile, thePassword, TableComponents, ComponentID & "," & "namelabel" & "," & "categorymain" & "," & "categorysub" & "," & "icon" & "," & "color")
            If vDico Is Nothing Then Exit Function
            For Each vList In vDico.Values
                ' Only new non-empty values are added, and the lists are not cleared here, so they
                ' grow across reloads. For example, main categories "A", "A" and "" add only "A".
                If Not DefaultListCategory1.Contains(vList.Item(2).ToString) And Len(vList.Item(2).ToString) > 0 Then DefaultListCategory1.Add(vList.Item(2).ToString)
                If Not DefaultListCategory2.Contains(vList.Item(3).ToString) And Len(vList.Item(3).ToString) > 0 Then DefaultListCategory2.Add(vList.Item(3).ToString)
                ' Add Components nodes
                Dim vNode As TreeNode = TreeMgnt.AddTreeNode(vList.Item(1).ToString, subNode, vList.Item(4).ToString)
                If vNode IsNot Nothing Then
                    ' The node's Tag keeps the component id as text so a selected node can be
                    ' matched back to its row.
                    vNode.Tag = vList.Item(0).ToString
                    If IsNumeric(vList.Item(5).ToString) Then
                        ' The color is stored as one signed ARGB integer. For example, "-65536" is
                        ' 0xFFFF0000, which is opaque red; non-numeric text leaves the default
                        ' background.
                        vNode.BackColor = Color.FromArgb(CInt(vList.Item(5).ToString))
                    End If
                End If
            Next
            ' Only this folder is expanded; its parents are expanded by the caller.
            subNode.Expand()
            vReturn = True

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- adding Domains of Components DB operation failed." & "|" & ex.Message)
        End Try
        Return vReturn
    End Function

#End Region

#Region "Component Management"

    ''' <summary>
    ''' Clears the component detail fields and sets the alert quantity to "0". It also reloads both
    ''' category drop-downs from the shared default lists and enables the save button. Returns False
    ''' only if an error is thrown.
    ''' </summary>
    Private Function InitComponentValues() As Boolean
        Dim vReturn As Boolean = False
        Try
            TextLinkImageComponent.Text = Nothing
            TextLinkFileComponent.Text = Nothing
            TextLinkWebComponent.Text = Nothing
            TextBarCodeComponent.Text = Nothing
            PictureBarcode.Image = Nothing
            TextRefInternalComponent.Text = Nothing
            TextRefExternalComponent.Text = Nothing
            TextWarehouseComponent.Text = Nothing
            ToolBarComponentAlertQuantity.Text = "0"
            TextMarginComponent.Text = Nothing
            CheckDateAlertComponent.Checked = False
            ' Items are cleared before refilling so repeated resets do not duplicate the
            ' categories.
            ListCategory1Component.Items.Clear()
            For Each vValue In DefaultListCategory1
                ListCategory1Component.Items.Add(vValue)
            Next
            ' Clearing Text after filling leaves no category chosen, while the choices stay
            ' available.
            ListCategory1Component.Text = Nothing
            ListCategory2Component.Items.Clear()
            For Each vValue In DefaultListCategory2
                ListCategory2Component.Items.Add(vValue)
            Next
            ListCategory2Component.Text = Nothing
            GlobalNotesComponent.Text = Nothing
            ToolBarComponentDetailsSave.Enabled = True
            vReturn = True
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- initializing description field values of Component operation failed." & "|" & ex.Message)
        End Try
        Return vReturn
    End Function

    ''' <summary>
    ''' Prepares the form for a new component. It gives the created, changed and opened fields one
    ''' shared timestamp, empties both movement grids and then resets the detail fields.
    ''' </summary>
    Private Function InitAllComponentValues() As Boolean
        Dim vReturn As Boolean = False
        Try
            ' The Tag keeps the full date and time in the current culture's pattern for storage.
            ' The Text shows only the short date, read back from that Tag with CDate.
            ToolBarComponentDetailsCreated.Tag = Format(Now, Application.CurrentCulture.DateTimeFormat.FullDateTimePattern)
            ToolBarComponentDetailsCreated.Text = CDate(ToolBarComponentDetailsCreated.Tag).ToShortDateString
            ' Changed and opened copy the created Tag, so all three timestamps match on a new
            ' component.
            ToolBarComponentDetailsChanged.Tag = ToolBarComponentDetailsCreated.Tag
            ToolBarComponentDetailsChanged.Text = CDate(ToolBarComponentDetailsChanged.Tag).ToShortDateString
            ToolBarComponentDetailsOpened.Tag = ToolBarComponentDetailsCreated.Tag
            ToolBarComponentDetailsOpened.Text = CDate(ToolBarComponentDetailsOpened.Tag).ToShortDateString

            ' Initialize DataGrid
            If DataGridComponentOut.RowCount > 0 Then
                DataGridComponentOut.Rows.Clear()
            End If
            If DataGridComponentIn.RowCount > 0 Then
                DataGridComponentIn.Rows.Clear()
            End If
            ' The overall result is that of the field reset, because the earlier steps only return
            ' through the catch.
            vReturn = InitComponentValues()
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- initializing Component values operation failed." & "|" & ex.Message)
        End Try
        Return vReturn
    End Function

    ''' <summary>
    ''' Inserts a new component row and returns its new id. Nothing is returned when the label is
    ''' empty or the write fails or throws.
    ''' </summary>
    Private Function SetComponentValues(theLabel As String, Optional theIcon As String = Nothing, Optional theColor As String = Nothing) As String
        ' Holds the generated id; it is reset to Nothing on a write failure, so callers get
        ' Nothing rather than an id with no row.
        Dim vReturn As String = Nothing
        Try
            If Len(theLabel) <= 0 Then Exit Function

            Dim vDico As New Dictionary(Of String, String)
            ' The dictionary maps column names to text values and is passed as one row to
            ' SetSQListValues.
            If vDico Is Nothing Then Exit Function

            ' Create new ID
            vReturn = SQLiteData.BuildSQLiteUniqId(DefaultDatabase, DefaultPassword, TableComponents, ComponentID)
            vDico.Add(ComponentID, vReturn)

            vDico.Add("namelabel", theLabel)
            vDico.Add("barcode", TextBarCodeComponent.Text)
            vDico.Add("refinternal", TextRefInternalComponent.Text)
            vDico.Add("refexternal", TextRefExternalComponent.Text)
            vDico.Add("warehouse", TextWarehouseComponent.Text)
            ' An unchecked alert box stores an empty string rather than the date picker's value.
            vDico.Add("alertdate", If(CheckDateAlertComponent.Checked, DateTimeAlertComponent.Value.ToShortDateString, ""))
            vDico.Add("alertquantity", ToolBarComponentAlertQuantity.Text)
            vDico.Add("categorymain", ListCategory1Component.Text)
            vDico.Add("categorysub", ListCategory2Component.Text)
            vDico.Add("margin", TextMarginComponent.Text)

            ' A missing Tag is replaced by "" so ToString does not throw; this also leaves the Tag
            ' set to "" afterwards.
            If ToolBarDescriptionLinkImage.Tag Is Nothing Then ToolBarDescriptionLinkImage.Tag = ""
            vDico.Add("photolink", ToolBarDescriptionLinkImage.Tag.ToString)
            If ToolBarDescriptionLinkFile.Tag Is Nothing Then ToolBarDescriptionLinkFile.Tag = ""
            vDico.Add("filelink", ToolBarDescriptionLinkFile.Tag.ToString)
            If ToolBarDescriptionLinkWeb.Tag Is Nothing Then ToolBarDescriptionLinkWeb.Tag = ""
            vDico.Add("urllink", ToolBarDescriptionLinkWeb.Tag.ToString)

            ' Additional properties fields
            vDico.Add(ColNotes, GlobalNotesComponent.Text)
            ' These Tags are only filled by InitAllComponentValues. If they are Nothing, ToString
            ' throws and the catch returns Nothing.
            vDico.Add(ColCreated, ToolBarComponentDetailsCreated.Tag.ToString)
            vDico.Add(ColChanged, ToolBarComponentDetailsChanged.Tag.ToString)
            vDico.Add(ColOpened, ToolBarComponentDetailsOpened.Tag.ToString)

            ' Icon or Color fields
            vDico.Add(ColIcon, theIcon)
            vDico.Add(ColColor, theColor)
            ' Option flags are joined with "]|[": five flags for input and four for output, with
            ' only the second flag True in each. Readers depend on this position order.
            vDico.Add(ColInputOptions, "False]|[True]|[False]|[False]|[False")
            vDico.Add(ColOutputOptions, "False]|[True]|[False]|[False")

            ' On a failed write the generated id is dropped and the error is passed with True,
            ' unlike the other error calls here.
            If Not SQLiteData.SetSQListValues(DefaultDatabase, DefaultPassword, TableComponents, vDico) Then
                vReturn = Nothing
                ErrorListMgnt.AddError("Recording component values operation failed: " & theLabel & "|" & DefaultDatabase, True)
            End If

        Catch ex As Exception
            vReturn = Nothing
            ErrorListMgnt.AddError(InfoLabel & "- setting Component values operation failed: " & theLabel & "|" & ex.Message)
        End Try
        Return vReturn
    End Function


#End Region

#Region "Local File Management"

    ''' <summary>
    ''' Makes theFile the current database for later writes, shows its path and adds it to the
    ''' recent-files menu. It also saves it under the "LastDatabase" preference.
    ''' </summary>
    Public Sub SetFileName(theFile As String)
        Try
            ' Store current database
            DefaultDatabase = theFile

            ' update file displayed on the label
            LabelDatabaseFile.Text = DefaultDatabase

            ' add file opened in the most recent file opened menu
            PreferencesMgnt.AddRecentFile(DefaultDatabase, Me)

            ' Store the last opened file
            PreferencesMgnt.SetPreferences("LastDatabase", DefaultDatabase)

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- setting openened database operation failed." & "|" & ex.Message)
        End Try
    End Sub

    ' Check if from a recent file the file still exists
    Private Function CheckExistRecentDatabase(theRecentFile As String) As Boolean
        ' The result is True only when the file for the recent entry exists. If it is missing, the
        ' user is told, the entry is removed and the recent menu is rebuilt.
        Dim vReturn As Boolean = False
        Try
            If Not File.Exists(PreferencesMgnt.GetRecentFile(theRecentFile)) Then
                LogIt("Unable to open non existing file: " & theRecentFile, False)
                DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(TheFormName, 36) & vbCrLf & vbCrLf & PreferencesMgnt.GetRecentFile(theRecentFile, False))
                PreferencesMgnt.RemoveRecentFile(theRecentFile)
                ' The menu is rebuilt straight away so the removed entry disappears from the list.
                PreferencesMgnt.LoadRecentFiles(Me, "FileMenuRecentFile", "FileMenuSepRecentFile")
            Else
                vReturn = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- checking exist recent database operation failed." & "|" & ex.Message)
        End Try
        Return vReturn
    End Function

    ''' <summary>
    ''' Opens a database chosen from the recent-files menu with no password. It returns True only if
    ''' the file exists and OpenDataBase succeeds; if opening fails, the database is closed.
    ''' </summary>
    Private Function OpenDataBaseRecent(theRecentFile As String) As Boolean
        Dim vReturn As Boolean = False
        Try
            ' The first three characters of the argument are dropped to get the key the
            ' preferences use. An argument shorter than three characters throws, and the catch
            ' returns False.
            If CheckExistRecentDatabase(theRecentFile.Substring(3)) Then
                Dim vFile As String = PreferencesMgnt.GetRecentFile(theRecentFile.Substring(3))
                ' If not set anything yet, open the database file selected first
                If Not OpenDataBase(vFile, Nothing) Then
                    LogIt("Unable to get the recent database path and file information: " & theRecentFile.Substring(3), False)
                    CloseDataBase()
                Else
                    LogIt("Successful opening recent database: " & theRecentFile.Substring(3), False)
                    vReturn = True
                End If
            Else
                LogIt("Unable to open the recent database! " & theRecentFile, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- opening recent database operation failed: " & theRecentFile & "|" & ex.Message)
        End Try
        Return vReturn
    End Function

    ' Set and open a new database
    Private Function BuildNewDatabase() As Boolean
        ' Kept outside the Try so the catch can put the chosen path in its error message.
        Dim vFileSQLite As String = Nothing
        Dim vReturn As Boolean = False
        Try
            ' Close current database if existing
            If Not CloseDataBase() Then
                LogIt("Unable to close correctly the current database, before to open new", False)
            End If

            ' Set and open new database
            vFileSQLite = SQLiteData.GetSQLiteDbfile(InfoLabel)
            ' An empty path ends here with False before any table is made.
            If Len(vFileSQLite) <= 0 Then Exit Function

            ' Check if needed to set a password
            Dim vPassphrase As String = String.Empty
            Dim vTips As String = String.Empty
            If DialogMgnt.DialogTextTextResult(vPassphrase, vTips, Nothing, Nothing, Nothing, Nothing, Nothing, LanguageMgnt.GetFormMessage(TheFormName, 33), LanguageMgnt.GetFormMessage(TheFormName, 31)) Then
                ' A password is set only when the dialog is accepted and the text is not empty. If
                ' setting it fails, the passphrase is blanked so the tables are made without one.
                If Len(vPassphrase) > 0 Then
                    If Not SQLiteData.SetSQLiteDbPassword(vFileSQLite, vPassphrase) Then
                        ErrorListMgnt.AddError(InfoLabel & "- setting database password operation failed." & "|" & vFileSQLite)
                        vPassphrase = String.Empty
                    End If
                End If
            End If
            DefaultPassword = vPassphrase

            Dim vDico As New Dictionary(Of String, String)
            ' Create Database properties tables
            vDico.Clear()
            ' Each entry is "name,type" split on the first comma. For example, "title,TEXT"
            ' becomes the key "title" with the value "TEXT", so a type must not contain a comma.
            For Each vColumn As String In {"title,TEXT", "author,TEXT", "password,TEXT", "created,TEXT", "changed,TEXT", "opened,TEXT", "notes,TEXT", "version,TEXT"}
                vDico.Add(vColumn.Split(",")(0), vColumn.Split(",")(1))
            Next
            If Not SQLiteData.BuildSQLiteTable(vFileSQLite, TableProperties, vDico, DefaultPassword) Then
                ' The appended True or False only shows whether a password was in use. Any failed
                ' table ends the method with False, leaving a partly built file.
                ErrorListMgnt.AddError(InfoLabel & "- creating SQLite DB properties Table operation failed. " & If(Len(DefaultPassword) > 0, True, False) & "|" & vFileSQLite)
                Exit Function
            End If

            ' Create Database principal options table
            vDico.Clear()
            For Each vColumn As String In {"columnlabel,TEXT", "columnvalue,TEXT"}
                vDico.Add(vColumn.Split(",")(0), vColumn.Split(",")(1))
            Next
            If Not SQLiteData.BuildSQLiteTable(vFileSQLite, TableOptions, vDico, DefaultPassword) Then
                ErrorListMgnt.AddError(InfoLabel & "- creating SQLite options Table operation failed. " & If(Len(DefaultPassword) > 0, True, False) & "|" & vFileSQLite)
                Exit Function
            End If

            ' Create Products options table
            vDico.Clear()
            For Each vColumn As String In {"columnlabel,TEXT", "columnvalue,TEXT"}
                vDico.Add(vColumn.Split(",")(0), vColumn.Split(",")(1))
            Next
            ' The product and component option tables use literal names and the same two columns
            ' as the main options table.
            If Not SQLiteData.BuildSQLiteTable(vFileSQLite, "OptionsProducts", vDico, DefaultPassword) Then
                ErrorListMgnt.AddError(InfoLabel & "- creating SQLite options Products operation failed. " & If(Len(DefaultPassword) > 0, True, False) & "|" & vFileSQLite)
                Exit Function
            End If

            ' Create Components options table
            vDico.Clear()
            For Each vColumn As String In {"columnlabel,TEXT", "columnvalue,TEXT"}
                vDico.Add(vColumn.Split(",")(0), vColumn.Split(",")(1))
            Next
            If Not SQLiteData.BuildSQLiteTable(vFileSQLite, "OptionsComponents", vDico, DefaultPassword) Then
                ErrorListMgnt.AddError(InfoLabel & "- creating SQLite options Components operation failed. " & If(Len(DefaultPassword) > 0, True, False) & "|" & vFileSQLite)
                Exit Function
            End If

            ' Create Components main table
            vDico.Clear()
            ' The id column's whole constraint text "TEXT NOT NULL PRIMARY KEY UNIQUE" holds no
            ' comma, so it stays in one piece after the split.
            For Each vColumn As String In {ComponentID & ",TEXT NOT NULL PRIMARY KEY UNIQUE", "namelabel,TEXT", "barcode,TEXT", "refinternal,TEXT", "refexternal,TEXT", "warehouse,TEXT", "alertdate,TEXT", "alertquantity,TEXT",
                                           "categorymain,TEXT", "categorysub,TEXT", "photolink,TEXT", "filelink,TEXT", "urllink,TEXT", "notes,TEXT",
                                           "created,TEXT", "changed,TEXT", "opened,TEXT", "icon,TEXT", "color,TEXT", ColInputOptions & ",TEXT", ColOutputOptions & ",TEXT", "margin,TEXT"}
                vDico.Add(vColumn.Split(",")(0), vColumn.Split(",")(1))
            Next
            ' The components table is made before the In and Out tables because their id columns
            ' reference it.
            If Not SQLiteData.BuildSQLiteTable(vFileSQLite, TableComponents, vDico, DefaultPassword) Then
                ErrorListMgnt.AddError(InfoLabel & "- creating SQLite components Table operation failed. " & If(Len(DefaultPassword) > 0, True, False) & "|" & vFileSQLite)
                Exit Function
            End If

            ' Create Components In table
            vDico.Clear()
            ' The id column is declared with cascades, so deleting or changing a component's id is
            ' meant to delete or update its incoming movement rows.
            For Each vColumn As String In {"uniqid,TEXT", "quantity,TEXT", "indate,TEXT", "reason,TEXT", "supplier,TEXT",
                                           "cost,TEXT", "average,TEXT", "reminder,TEXT", ColNotes & ",TEXT",
                                           ColCreated & ",TEXT", ColChanged & ",TEXT", ComponentID & ",TEXT REFERENCES Components(" & ComponentID & ") ON DELETE CASCADE ON UPDATE CASCADE"}
                vDico.Add(vColumn.Split(",")(0), vColumn.Split(",")(1))
            Next
            If Not SQLiteData.BuildSQLiteTable(vFileSQLite, TableComponentsIn, vDico, DefaultPassword) Then
                ErrorListMgnt.AddError(InfoLabel & "- creating SQLite components In Table operation failed. " & If(Len(DefaultPassword) > 0, True, False) & "|" & vFileSQLite)
                Exit Function
            End If

            ' Create Components Out table
            vDico.Clear()
            ' Outgoing movements add an autoout column and use consumer where incoming ones use
            ' supplier and reminder; the cascades are the same.
            For Each vColumn As String In {"uniqid,TEXT", "quantity,TEXT", "outdate,TEXT", "autoout,TEXT", "reason,TEXT",
                                           "consumer,TEXT", "cost,TEXT", "average,TEXT", ColNotes & ",TEXT",
                                           ColCreated & ",TEXT", ColChanged & ",TEXT", ComponentID & ",TEXT REFERENCES Components(" & ComponentID & ") ON DELETE CASCADE ON UPDATE CASCADE"}
                vDico.Add(vColumn.Split(",")(0), vColumn.Split(",")(1))
            Next
            If Not SQLiteData.BuildSQLiteTable(vFileSQLite, TableComponentsOut, vDico, DefaultPassword) Then
                ErrorListMgnt.AddError(InfoLabel & "- creating SQLite components Out Table operation failed. " & If(Len(DefaultPassword) > 0, True, False) & "|" & vFileSQLite)
                Exit Function
            End If

            ' Set default options values
            SetDefaultOptionValues()

            ' Open the new database file selected
            vReturn = OpenDataBase(vFileSQLite, DefaultPassword)

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- building the SQLite database operation failed: " & vFileSQLite & "|" & ex.Message)
        End Try
        Return vReturn
    End Function

#End Region

End Class
