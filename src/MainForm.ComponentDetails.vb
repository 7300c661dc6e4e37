' Links a component or product record in the tree view to its row in the SQLite database and keeps
' the component detail panel in step with the form fields. Save gathers every detail field into a
' column-to-value dictionary and writes it through UpateComponentValues, keyed by the selected
' node's Tag. UpdateComponentGUI then works out from the current field text which link buttons are
' enabled, whether the barcode picture shows and whether the detail panel stays open. Text-change
' handlers re-enable Save, and the link buttons open their target with the default program or with
' the browser path kept in ButtonStatusBrowser.Tag. While a picker dialog is open, StopTimer is
' held True and is reset in each Finally.
Imports System.IO
Imports LibraryGlobal.ConstantsFiles
Imports System.Text
Imports LibraryGlobal

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Global properties"



#End Region

#Region "Global methods"

#Region "Data relationship"

    ''' <summary>
    ''' Writes several product columns at once to the row whose ProductID equals the selected node's
    ''' Tag. The selected node must sit under a product folder. Any failed guard returns the initial
    ''' False, and an exception is logged and also leaves False.
    ''' </summary>
    Private Function UpateProductValues(ByVal theColumns As Dictionary(Of String, String)) As Boolean
        UpateProductValues = False

        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Function
            If TreeViewData.SelectedNode.Tag Is Nothing Then Exit Function
            If TreeViewData.SelectedNode.Parent.ImageKey <> cIcoProductFolder Then Exit Function

            If theColumns Is Nothing Then Exit Function
            ' Nothing is written when the dictionary is empty or the database file is missing, so
            ' the caller gets False and not an empty update.
            If theColumns.Count <= 0 Or Not File.Exists(Me.DefaultDatabase) Then Exit Function

            Return LibrarySQLite.SQLiteData.SQLiteUpdateRecord(Me.DefaultDatabase, Me.DefaultPassword, TableProducts, theColumns, ProductID, TreeViewData.SelectedNode.Tag.ToString())

        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- updating Product values operation failed: " & TreeViewData.SelectedNode.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Err)
        End Try

    End Function

    ''' <summary>
    ''' Single-column form of the component update, keyed by the selected node's Tag. It only runs
    ''' when that node sits under a component folder.
    ''' </summary>
    Private Function UpateComponentValue(ByVal theColumn As String, ByVal theValue As String) As Boolean
        UpateComponentValue = False

        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Function
            If TreeViewData.SelectedNode.Tag Is Nothing Then Exit Function
            If TreeViewData.SelectedNode.Parent.ImageKey <> cIcoComponentFolder Then Exit Function

            ' Len of Nothing is 0 in VB, so a null column name takes the same early exit as an
            ' empty one.
            If Len(theColumn) <= 0 Or Not File.Exists(Me.DefaultDatabase) Then Exit Function

            Return LibrarySQLite.SQLiteData.SQLiteUpdateRecord(Me.DefaultDatabase, Me.DefaultPassword, TableComponents, theColumn, theValue, ComponentID, TreeViewData.SelectedNode.Tag.ToString())

        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- updating Component value operation failed: " & theColumn & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Err)
        End Try

    End Function

    ''' <summary>
    ''' Unlike the two methods above, this one takes the component ID from the caller and does not
    ''' check the tree. The save handler therefore reads the Tag itself and passes it in.
    ''' </summary>
    Private Function UpateComponentValues(ByVal theColumns As Dictionary(Of String, String), ByVal domainIDcomponents As String) As Boolean
        UpateComponentValues = False

        Try

            If theColumns Is Nothing Then Exit Function
            If theColumns.Count <= 0 Or Not File.Exists(Me.DefaultDatabase) Then Exit Function
            If Len(domainIDcomponents) <= 0 Then Exit Function

            Return LibrarySQLite.SQLiteData.SQLiteUpdateRecord(Me.DefaultDatabase, Me.DefaultPassword, TableComponents, theColumns, ComponentID, domainIDcomponents)

        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- updating Component values operation failed: " & domainIDcomponents & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Err)
        End Try

    End Function

#End Region

#Region "Update GUI"

    ''' <summary>
    ''' Opens the component's image. An existing local path goes to the default program. A missing
    ''' path that begins with "http" goes to the chosen browser or the default program. Any other
    ''' missing path is only logged.
    ''' </summary>
    Private Sub ToolBarDescriptionLinkImage_Click(sender As Object, e As EventArgs) Handles ToolBarDescriptionLinkImage.Click

        Try

            ' Busy is set before the branches, and the Finally calls NotBusy on every path,
            ' including the early Exit Sub.
            LibraryGlobal.BusyMgnt.Busy(Me.LabelStatusInfo, Me.TextLinkImageComponent.Text, False, Nothing)

            If Not File.Exists(Me.TextLinkImageComponent.Text) Then
                Dim ImageLink As String = Me.TextLinkImageComponent.Text
                If ImageLink.StartsWith("http") Then
                    ' The browser path in ButtonStatusBrowser.Tag is used only when a path is
                    ' stored there and the button is unchecked. Otherwise the link goes to the
                    ' shell's default handler.
                    If Me.ButtonStatusBrowser.Tag IsNot Nothing And Not Me.ButtonStatusBrowser.Checked Then
                        Me.LogIt("Ask to open image with this programm: " & Me.ButtonStatusBrowser.Tag.ToString(), False)
                        ' The command line is the program path, a space, then the link. A program
                        ' path that itself contains spaces is not quoted here.
                        Shell(Me.ButtonStatusBrowser.Tag.ToString() & " " & ImageLink, AppWinStyle.NormalFocus)
                    Else
                        Me.LogIt("Ask to open image with default programm: " & ImageLink, False)
                        Process.Start(ImageLink)
                    End If
                Else
                    Me.LogIt("Unable to open the image. File does not exist.", False)
                End If

                Exit Sub
            End If

            Me.LogIt("Ask to open image with default programm: " & Me.TextLinkImageComponent.Text, False)
            Process.Start(Me.TextLinkImageComponent.Text)

        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- opening image operation failed: " & Me.TextLinkImageComponent.Text & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Err)
        Finally
            LibraryGlobal.BusyMgnt.NotBusy(Me.LabelStatusInfo, False)
        End Try

    End Sub

    Private Sub ToolBarDescriptionLinkFile_Click(sender As Object, e As EventArgs) Handles ToolBarDescriptionLinkFile.Click

        Try

            ' The file check runs before Busy is set, so a missing file logs and returns without
            ' ever touching the status label.
            If Not File.Exists(Me.TextLinkFileComponent.Text) Then
                Me.LogIt("Unable to open the file. It does not exist.", False)
                Exit Sub
            End If

            LibraryGlobal.BusyMgnt.Busy(Me.LabelStatusInfo, Me.TextLinkFileComponent.Text, False, Nothing)

            Me.LogIt("Ask to open file with default programm: " & Me.TextLinkFileComponent.Text, False)
            Process.Start(Me.TextLinkFileComponent.Text)

        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- opening file operation failed: " & Me.TextLinkFileComponent.Text & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Err)
        Finally
            LibraryGlobal.BusyMgnt.NotBusy(Me.LabelStatusInfo, False)
        End Try

    End Sub

    Private Sub ToolBarDescriptionLinkWeb_Click(sender As Object, e As EventArgs) Handles ToolBarDescriptionLinkWeb.Click
        Dim NewWebLink As String

        Try
            NewWebLink = Me.TextLinkWebComponent.Text
            LibraryGlobal.BusyMgnt.Busy(Me.LabelStatusInfo, NewWebLink, False, Nothing)

            ' An empty link exits here after Busy was already set, and the Finally still clears
            ' it.
            If Len(NewWebLink) <= 0 Then Exit Sub

            If Me.ButtonStatusBrowser.Tag IsNot Nothing And Not Me.ButtonStatusBrowser.Checked Then
                Me.LogIt("Ask to open link with this programm: " & Me.ButtonStatusBrowser.Tag.ToString(), False)
                Shell(Me.ButtonStatusBrowser.Tag.ToString() & " " & NewWebLink, AppWinStyle.NormalFocus)
            Else
                Me.LogIt("Ask to open link with default programm: " & NewWebLink, False)
                ' Only the default-program branch passes the link through CheckURL. The Shell
                ' branch above passes the raw text.
                Process.Start(LibraryGlobal.HttpGetPostMgnt.CheckURL(NewWebLink))
            End If
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- opening link operation failed: " & Me.TextLinkWebComponent.Text & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Err)
        Finally
            LibraryGlobal.BusyMgnt.NotBusy(Me.LabelStatusInfo, False)
        End Try

    End Sub

    ''' <summary>
    ''' The right-hand panel is expanded first and collapsed again only if nothing there has
    ''' content. For example, with all three link buttons disabled and both pictures hidden, it ends
    ''' collapsed. Enabling any one link keeps it open.
    ''' </summary>
    Private Sub UpdateDisplayOverview()

        Try

            Me.SplitDataTree.Panel2Collapsed = False

            If Me.ToolBarDescriptionLinkImage.Enabled Or Me.ToolBarDescriptionLinkFile.Enabled Or Me.ToolBarDescriptionLinkWeb.Enabled Then
                Exit Sub
            End If

            If Me.PictureBarcode.Visible Or Me.PictureOfStock.Visible Then
                Exit Sub
            End If

            Me.SplitDataTree.Panel2Collapsed = True
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- setting data overview interface operation faile." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Err)
        End Try

    End Sub

    ''' <summary>
    ''' The order of steps matters. The barcode visibility and link states must be set before
    ''' UpdateDisplayOverview reads them to decide whether to collapse the panel.
    ''' </summary>
    Private Sub UpdateComponentGUI()

        Try

            Me.PictureBarcode.Visible = Len(Me.TextBarCodeComponent.Text) > 0

            SetComponentLinksInterface()
            SetComponentDateAlerteInterface(Me.CheckDateAlertComponent.Checked)

            UpdateDisplayOverview()

        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- setting component overview interface operation faile." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Err)
        End Try

    End Sub

    Private Sub SetComponentLinksInterface()

        Try

            ' Uses the same test as the image click handler, so the button is enabled only when a
            ' click can do something. StartsWith is case-sensitive, so "HTTP..." does not count as
            ' a web link.
            Me.ToolBarDescriptionLinkImage.Enabled = File.Exists(Me.TextLinkImageComponent.Text) Or Me.TextLinkImageComponent.Text.StartsWith("http")

            Me.ToolBarDescriptionLinkFile.Enabled = File.Exists(Me.TextLinkFileComponent.Text)

            Me.ToolBarDescriptionLinkWeb.Enabled = Len(Me.TextLinkWebComponent.Text) > 0

            DisplayComponentPicture()

        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- setting component links interface operation faile." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Err)
        End Try

    End Sub

    Private Sub SetComponentDateAlerteInterface(ByVal theState As Boolean)

        Try

            Me.ToolBarComponentsSeparator3.Visible = theState
            Me.ToolBarComponentLabelAlertDate.Visible = theState
            Me.ToolBarComponentAlertDate.Visible = theState
            ' The date text is refreshed even when the alert controls are hidden, so it is already
            ' current when they are shown.
            Me.ToolBarComponentAlertDate.Text = DateTimeAlertComponent.Value.ToShortDateString

        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- setting component date alert interface operation faile: " & theState & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Err)
        End Try

    End Sub

#End Region

#End Region

#Region "Handles"

    Private Sub ToolBarDetailsInit_Click(sender As Object, e As EventArgs) Handles ToolBarComponentDetailsInit.Click
        Try

            InitComponentValues()

        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- initializing field values operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Err)
        End Try

    End Sub

    ''' <summary>
    ''' Saves every editable component field in one update. In all cases, including the early exits,
    ''' the Finally reruns UpdateComponentGUI so the panel matches the fields.
    ''' </summary>
    Private Sub ToolBarDetailsSave_Click(sender As Object, e As EventArgs) Handles ToolBarComponentDetailsSave.Click
        Dim ColumnsValues As Dictionary(Of String, String)

        Try

            If Me.TreeViewData.SelectedNode Is Nothing Then Exit Sub
            If Me.TreeViewData.SelectedNode.Tag Is Nothing Then Exit Sub

            If Me.TreeViewData.SelectedNode.Parent.ImageKey <> cIcoComponentFolder Then Exit Sub

            LogIt("Ask to save details of the current item from button: " & Me.TreeViewData.SelectedNode.Text, False)

            ColumnsValues = New Dictionary(Of String, String)

            ColumnsValues.Add("photolink", Me.TextLinkImageComponent.Text)
            ColumnsValues.Add("filelink", Me.TextLinkFileComponent.Text)
            ColumnsValues.Add("urllink", Me.TextLinkWebComponent.Text)
            ' The barcode is stored as text and type joined by "]|[". For example, "4006381333931"
            ' with Tag "EAN-13" gives "4006381333931]|[EAN-13". The Tag must therefore be set
            ' before saving.
            ColumnsValues.Add("barcode", Me.TextBarCodeComponent.Text & "]|[" & Me.TextBarCodeComponent.Tag.ToString())
            ColumnsValues.Add("refinternal", Me.TextRefInternalComponent.Text)
            ColumnsValues.Add("refexternal", Me.TextRefExternalComponent.Text)
            ColumnsValues.Add("warehouse", Me.TextWarehouseComponent.Text)
            ' An unchecked alert stores an empty string, not a date.
            ColumnsValues.Add("alertdate", If(Me.CheckDateAlertComponent.Checked, Me.DateTimeAlertComponent.Value.ToShortDateString, ""))
            ColumnsValues.Add("categorymain", Me.ListCategory1Component.Text)
            ' New category names join the in-memory list for later choices, with empty and
            ' duplicate names skipped. This happens before the database write, so a name stays in
            ' the list even if the save fails.
            If Not DefaultListCategory1.Contains(ListCategory1Component.Text) And Len(ListCategory1Component.Text) > 0 Then DefaultListCategory1.Add(ListCategory1Component.Text)
            ColumnsValues.Add("categorysub", Me.ListCategory2Component.Text)
            If Not DefaultListCategory2.Contains(ListCategory2Component.Text) And Len(ListCategory2Component.Text) > 0 Then DefaultListCategory2.Add(ListCategory2Component.Text)
            ColumnsValues.Add("margin", Me.TextMarginComponent.Text)

            If Me.GlobalNotesComponent.Text.Length > 0 Then

                ' Notes are stored as Base64 of their UTF-16 bytes, so any characters survive the
                ' text column. For example, "A" gives bytes 41 00, which become "QQA=".
                ColumnsValues.Add(ColNotes, System.Convert.ToBase64String(Encoding.Unicode.GetBytes(Me.GlobalNotesComponent.Text)))
            Else
                ColumnsValues.Add(ColNotes, "")

            End If

            ' The changed column holds only the short date, so several saves on one day store the
            ' same value.
            ColumnsValues.Add(ColChanged, Now.ToShortDateString)

            If Not UpateComponentValues(ColumnsValues, Me.TreeViewData.SelectedNode.Tag.ToString) Then

                LibraryGlobal.ErrorListMgnt.AddError("Error on saving Component values in database.", True, False, True, True, LogEventManagement.TypeOfLog.Err)
                ' Return inside Try still runs the Finally, so the GUI refresh happens on failure
                ' too. Save stays enabled so the user can retry.
                Return
            End If

            ' The Tag keeps the full date-time in the current culture's long pattern. The next
            ' line parses it back with CDate to show only the short date.
            Me.ToolBarComponentDetailsChanged.Tag = Format(Now, Application.CurrentCulture.DateTimeFormat.FullDateTimePattern)
            Me.ToolBarComponentDetailsChanged.Text = CDate(Me.ToolBarComponentDetailsChanged.Tag).ToShortDateString
            Me.ToolBarComponentDetailsSave.Enabled = False

        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- saving details of item operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Err)
        Finally
            UpdateComponentGUI()

        End Try

    End Sub

    ''' <summary>
    ''' The three TextChanged handlers share one pattern. With no node selected they do nothing.
    ''' Otherwise they refresh their link button and mark the details as unsaved by enabling Save.
    ''' </summary>
    Private Sub TextLinkImageComponent_TextChanged(sender As Object, e As EventArgs) Handles TextLinkImageComponent.TextChanged

        Try

            If Me.TreeViewData.SelectedNode Is Nothing Then Exit Sub

            Me.ToolBarDescriptionLinkImage.Enabled = File.Exists(Me.TextLinkImageComponent.Text) Or Me.TextLinkImageComponent.Text.StartsWith("http")

            Me.ToolBarComponentDetailsSave.Enabled = True

        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- changing Image Link value operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Err)
        End Try

    End Sub

    ''' <summary>
    ''' The image picker only changes the text box and does not touch the database. The resulting
    ''' TextChanged enables Save, and the new link is stored by the next Save.
    ''' </summary>
    Private Sub ButtonComponentSelectImage_Click(sender As Object, e As EventArgs) Handles ButtonComponentSelectImage.Click
        Dim CurPicture As PictureBox
        Dim PicData As String

        Try

            If Me.TreeViewData.SelectedNode Is Nothing Then Exit Sub
            If Me.TreeViewData.SelectedNode.Parent.ImageKey <> cIcoComponentFolder Then Exit Sub

            PicData = Me.TextLinkImageComponent.Text
            CurPicture = New PictureBox
            ' StopTimer is held True while the picker dialog is open and is reset in the Finally,
            ' even if loading throws.
            Me.StopTimer = True

            Me.LogIt("Ask to change current photo-link: " & Me.TreeViewData.SelectedNode.Text, False)
            ' On success the chosen path is read back from the temporary PictureBox's
            ' ImageLocation. If the picker reports failure, the old link is kept.
            If GraphicsMgnt.LoadThumbnailFromFile(CurPicture, Me.LogActivity, PicData) Then

                PicData = CurPicture.ImageLocation
                Me.TextLinkImageComponent.Text = PicData

            End If

        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- adding image operation failed: " & Me.TextLinkImageComponent.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Err)
        Finally
            Me.StopTimer = False
        End Try

    End Sub

    Private Sub TextLinkFileComponent_TextChanged(sender As Object, e As EventArgs) Handles TextLinkFileComponent.TextChanged

        Try

            If Me.TreeViewData.SelectedNode Is Nothing Then Exit Sub

            Me.ToolBarDescriptionLinkFile.Enabled = File.Exists(Me.TextLinkFileComponent.Text)

            Me.ToolBarComponentDetailsSave.Enabled = True

        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- changing File Link value operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Err)
        End Try

    End Sub

    ''' <summary>
    ''' Unlike the image picker, this writes the chosen file link to the database at once. The text
    ''' box is updated only if that write succeeds, and its TextChanged then enables Save.
    ''' </summary>
    Private Sub ButtonComponentSelectFile_Click(sender As Object, e As EventArgs) Handles ButtonComponentSelectFile.Click
        Dim FilePathInit As String

        Try

            If Me.TreeViewData.SelectedNode Is Nothing Then Exit Sub
            If Me.TreeViewData.SelectedNode.Parent.ImageKey <> cIcoComponentFolder Then Exit Sub

            FilePathInit = Me.TextLinkFileComponent.Text
            Me.StopTimer = True

            Me.LogIt("Ask to change current file-link: " & Me.TreeViewData.SelectedNode.Text, False)

            FilePathInit = LibraryGlobal.DialogMgnt.DialogFileOpen(LibraryGlobal.LanguageMgnt.GetMessage(22), ".*", FilePathInit, Me.ToolBarDescriptionLinkFile.ToolTipText, Me.DefaultMainDir)

            ' An empty result, as from a cancelled dialog, leaves both the database and the field
            ' unchanged.
            If Len(FilePathInit) > 0 Then
                If Not UpateComponentValue("filelink", FilePathInit) Then Return
                Me.TextLinkFileComponent.Text = FilePathInit
            End If

        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- adding file operation failed: " & Me.TextLinkFileComponent.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Err)
        Finally
            Me.StopTimer = False
        End Try

    End Sub

    Private Sub TextLinkWebComponent_TextChanged(sender As Object, e As EventArgs) Handles TextLinkWebComponent.TextChanged

        Try

            If Me.TreeViewData.SelectedNode Is Nothing Then Exit Sub

            Me.ToolBarDescriptionLinkWeb.Enabled = Len(Me.TextLinkWebComponent.Text) > 0

            Me.ToolBarComponentDetailsSave.Enabled = True

        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- changing Web Link value operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Err)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the barcode type picked in a list dialog, preselecting the type already in the text
    ''' box's Tag. On an exception it returns Nothing.
    ''' </summary>
    Private Function ChooseBarCodeType() As String
        ChooseBarCodeType = Nothing

        Try
            Dim BarCodeTypes() As String = {
                "UPC-A",
                "UPC-E",
                "UPC 2 Digit Ext.",
                "UPC 5 Digit Ext.",
                "EAN-13",
                "JAN-13",
                "EAN-8",
                "ITF-14",
                "Codabar",
                "PostNet",
                "Bookland/ISBN",
                "Code 11",
                "Code 39",
                "Code 39 Extended",
                "Code 39 Mod 43",
                "Code 93",
                "LOGMARS",
                "MSI",
                "Interleaved 2 of 5",
                "Standard 2 of 5",
                "Code 128",
                "Code 128-A",
                "Code 128-B",
                "Code 128-C",
                "Telepen",
                "FIM",
                "Pharmacode"}

            ' With no type stored yet, index 4 ("EAN-13") becomes the default and is written into
            ' the Tag. Later saves rely on this value.
            If Me.TextBarCodeComponent.Tag Is Nothing Then Me.TextBarCodeComponent.Tag = BarCodeTypes(4)

            ChooseBarCodeType = LibraryGlobal.DialogMgnt.DialogList(Me.ToolBarBarCodeType.ToolTipText, LibraryGlobal.ListMgnt.ListToCollection(BarCodeTypes, True), Nothing, Nothing, Me.TextBarCodeComponent.Tag.ToString())

        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("StockPosition- selecting barcode type operation failed: " & ChooseBarCodeType & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Err)
        End Try

    End Function

#End Region

End Class
