' Handles the main window's menu, toolbar and tree-toolbar clicks. Most handlers catch their own
' exceptions and report them through ErrorListMgnt, so a failed action shows an error instead of
' stopping the form. Long actions are wrapped in BusyMgnt.Busy/NotBusy, and dialog-driven ones set
' StopTimer to True and clear it in Finally. Language changes go through LanguageMgnt and
' PreferencesMgnt, then relabel the window and refresh the web panels. Tree edits check the
' selected node's folder icon and look for duplicate siblings before they add a node or rename
' one.
Imports System.IO
Imports LibraryGlobal
Imports LibraryGlobal.LicenceKeyManagement
Imports LibraryGlobal.TreeMgnt

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Const"
#End Region

#Region "Menu"

#Region "Language"
    ''' <summary>
    ''' Overwrites the current language data file with Language-backup.xml from the startup folder,
    ''' after a Yes/No/Cancel confirmation, and reloads it. If the backup file is missing, an error
    ''' is logged and nothing is copied. The language list stays enabled only when LoadAppLanguage
    ''' reports success, and only then are local messages and the language list rebuilt. If the copy
    ''' fails, the current data file is not reloaded.
    ''' </summary>
    Private Sub DisplayMenuItemLanguageInit_Click(sender As Object, e As EventArgs) Handles DisplayMenuItemLanguageInit.Click
        'Init from another database :Initialisaze menui is synchronized with list datalanguage dictionary
        Try
            Dim DictionaryLabel As String = FileSystemLib.CheckPath(Application.StartupPath) & "Language-backup.xml"
            If Not File.Exists(DictionaryLabel) Then
                ErrorListMgnt.AddError("Default database labels does not exist. Initialization failed.|" & DictionaryLabel)
            Else
                If DialogMgnt.DialogYesNo(LanguageMgnt.GetMessage(77), , MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                    BusyMgnt.Busy("Messages && Labels...")
                    If Not FileSystemLib.CopyTheFile(DictionaryLabel, LanguageMgnt.currentLanguage.dataFile) Then
                        ErrorListMgnt.AddError("Initializing from default database labels operation failed.|" & DictionaryLabel)
                    Else
                        DisplayMenuItemListLanguage.Enabled = LanguageMgnt.LoadAppLanguage(LanguageMgnt.currentLanguage.dataFile, LogActivity, DatabaseBackupFolderText.Text)
                        If DisplayMenuItemListLanguage.Enabled Then
                            SetLocalMessage(False)
                            UpdateLanguageList(True)
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' The Finally block runs on every path, including the missing-file and declined-dialog
            ' exits. It sets the blog menu item's visibility from the active language and clears
            ' the busy state, because Busy was only called on the Yes path.
            ErrorListMgnt.AddError("StockPosition- initializing language database operation failed.|" & ex.Message)
        Finally
            HelpMenuItemInternetBlog.Visible = LanguageMgnt.isFrenchLanguage()
            BusyMgnt.NotBusy()
        End Try

    End Sub
    Private Sub DisplayMenuItemListLanguage_Click(sender As Object, e As EventArgs) Handles DisplayMenuItemListLanguage.Click
    End Sub
    ''' <summary>
    ''' Switches the interface language to the country chosen in the menu list. It exits early while
    ''' no current language object exists. An empty selection is logged and the current country is
    ''' kept.
    ''' </summary>
    Private Sub DisplayMenuItemListLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DisplayMenuItemListLanguage.SelectedIndexChanged
        Dim svTitle As String
        Try
            If LanguageMgnt.currentLanguage Is Nothing Then Exit Sub
            If Len(DisplayMenuItemListLanguage.Text) <= 0 Then
                LogIt("Set to empty Language. Use current: " & LanguageMgnt.currentLanguage.currentCountry, False)
                Exit Sub
            End If

            ' Moves the tree selection to the first root node before the labels are reloaded. This
            ' is skipped when the tree is empty.
            If TreeViewData.Nodes.Count > 0 Then TreeViewData.SelectedNode = TreeViewData.Nodes(0)
            BusyMgnt.Busy(LabelStatusInfo, "Changing current language: " & DisplayMenuItemListLanguage.Text)

            ' ReadLabelWindow relabels the whole form, so the caption is saved here and restored
            ' after the switch to keep the window title unchanged.
            svTitle = Text
            ' Only a country accepted by SetCountryUsing is saved under the "Language" key of the
            ' "Global" preferences. A rejected name is reported, and the stored preference is left
            ' unchanged.
            If LanguageMgnt.currentLanguage.SetCountryUsing(DisplayMenuItemListLanguage.Text) Then
                DisplayMenuItem.HideDropDown()
                PreferencesMgnt.SetPreferences("Language", LanguageMgnt.currentLanguage.currentCountry, "Global")
                If Not LanguageMgnt.ReadLabelWindow(Me, components) Then
                    ErrorListMgnt.AddError("StockPosition- Unable to read new labels' language.|" & LanguageMgnt.currentLanguage.currentCountry)
                End If
            Else
                ErrorListMgnt.AddError("StockPosition- Unable to set new labels' language with: [" & DisplayMenuItemListLanguage.Text & "]|" & LanguageMgnt.currentLanguage.currentCountry)
            End If
            Text = svTitle

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- selecting language operation failed.|" & ex.Message)
        Finally
            ' While the form is still loading, the web panels are not refreshed. The barcode
            ' search box still gets focus, and the busy state is always cleared.
            If Not PreferencesMgnt.FormIsLoading Then
                DisplayWebContent()
                DisplayWebInfo()
            End If
            ToolBarTreeSearchBarcode.Focus()
            BusyMgnt.NotBusy()
        End Try
    End Sub
#End Region

#Region "Help"
    ''' <summary>
    ''' Asks AppMgnt whether the release page lists a newer version and shows the new-release label
    ''' only when it does. StopTimer stays True for the whole dialog and is reset in Finally, even
    ''' if the check throws.
    ''' </summary>
    Private Sub DisplayCheckRelease()
        StopTimer = True
        Try
            If AppMgnt.CheckNewVersionDialog("https://" & LanguageMgnt.GetMessage(100) & cWebProgramSite & "release.html", LanguageMgnt.GetFormMessage(TheFormName, 40), LanguageMgnt.GetFormMessage(TheFormName, 41) & vbCrLf & String.Format("Version {0}.{1:00}.{2}.{3}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision), , LogActivity) Then
                DisplayProgramHistory()
                LabelNewRelease.Visible = True
            Else
                LabelNewRelease.Visible = False
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- checking software version from web site operation failed.|" & ex.Message)
        Finally
            StopTimer = False
            ToolBarTreeSearchBarcode.Focus()
        End Try
    End Sub
    ''' <summary>
    ''' Opens the help content and then points the embedded browser at the version history. French
    ''' uses the #version anchor of index.html, and every other language uses the #download anchor
    ''' of index-EN.html.
    ''' </summary>
    Private Sub DisplayProgramHistory()
        Try
            DisplayHelpContent()
            If LanguageMgnt.isFrenchLanguage() Then
                WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100) & cWebProgramSite & "index.html#version")
            Else
                WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100) & cWebProgramSite & "index-EN.html#download")
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- viewing program history from web operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub HelpMenuItemInternetVersion_Click(sender As Object, e As EventArgs) Handles HelpMenuItemInternetVersion.Click
        Try
            DisplayCheckRelease()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- checkink new release dialog operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the program site in the system's default handler through Process.Start. French gets
    ''' the site root, and other languages get index-EN.html.
    ''' </summary>
    Private Sub HelpMenuItemInternetWeb_Click(sender As Object, e As EventArgs) Handles HelpMenuItemInternetWeb.Click
        Try
            Dim siteWeb As String = Nothing
            If LanguageMgnt.isFrenchLanguage() Then
                siteWeb = "https://" & LanguageMgnt.GetMessage(100) & cWebProgramSite
            Else
                siteWeb = "https://" & LanguageMgnt.GetMessage(100) & cWebProgramSite & "index-EN.html"
            End If
            System.Diagnostics.Process.Start(siteWeb)

        Catch ex As Exception
            ' The extra True argument passed to AddError here, and in the other web-opening
            ' handlers, is not passed by the dialog and database handlers.
            ErrorListMgnt.AddError("StockPosition- opening main web page operation failed.|" & ex.Message, True)
        End Try
    End Sub
    Private Sub HelpMenuItemInternetBlog_Click(sender As Object, e As EventArgs) Handles HelpMenuItemInternetBlog.Click
        Try
            AppMgnt.DisplayBlog()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- opening blog page operation failed.|" & ex.Message, True)
        End Try
    End Sub
    Private Sub HelpMenuItemInternetYouTube_Click(sender As Object, e As EventArgs) Handles HelpMenuItemInternetYouTube.Click
        Try
            AppMgnt.DisplayYoutube()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- opening Youtube page operation failed.|" & ex.Message, True)
        End Try
    End Sub
    Private Sub HelpMenuItemInternetTwitter_Click(sender As Object, e As EventArgs) Handles HelpMenuItemInternetTwitter.Click
        Try
            AppMgnt.DisplayTwitter()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- opening Twitter page operation failed.|" & ex.Message, True)
        End Try
    End Sub
    ''' <summary>
    ''' The donation link depends on the language: French uses licence.html#donate, and other
    ''' languages use license.html#donate.
    ''' </summary>
    Private Sub HelpMenuItemInternetDonate_Click(sender As Object, e As EventArgs) Handles HelpMenuItemInternetDonate.Click
        Try
            If LanguageMgnt.isFrenchLanguage() Then
                System.Diagnostics.Process.Start("https://" & LanguageMgnt.GetMessage(100) & cWebProgramSite & "licence.html#donate")
            Else
                System.Diagnostics.Process.Start("https://" & LanguageMgnt.GetMessage(100) & cWebProgramSite & "license.html#donate")
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- opening donation web page operation failed.|" & ex.Message, True)
        End Try
    End Sub
    ''' <summary>
    ''' Pauses the timer while the opinion dialog is open and always resumes it afterwards.
    ''' </summary>
    Private Sub HelpMenuOpinion_Click(sender As Object, e As EventArgs) Handles HelpMenuOpinion.Click
        StopTimer = True
        Try
            EmailMgnt.DisplaySendOpinion(LogActivity)

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- display opinion dialog operation failed.|" & ex.Message)
        Finally
            StopTimer = False
            ToolBarTreeSearchBarcode.Focus()
        End Try
    End Sub
    ''' <summary>
    ''' Shows the licence key dialog and, if it is confirmed, saves the keys to Licence.lic in
    ''' DefaultMainDir. A successful save stores the two customer labels as Label1 and Label2 in the
    ''' "Licence" preferences section and turns advertising off. A failed save turns advertising on
    ''' and reports the target folder.
    ''' </summary>
    Private Sub HelpMenuItemInternetKey_Click(sender As Object, e As EventArgs) Handles HelpMenuItemInternetKey.Click
        Dim theLicence As ClassLicence
        Try
            theLicence = New LicenceKeyManagement.ClassLicence(LogActivity, False)
            If theLicence IsNot Nothing AndAlso theLicence.GetDialog() Then
                If theLicence.SaveKeys(DefaultMainDir & "Licence.lic") Then
                    PreferencesMgnt.SetPreferences("Label" & 1, theLicence.CustomerLabel1, "Licence")
                    PreferencesMgnt.SetPreferences("Label" & 2, theLicence.CustomerLabel2, "Licence")
                    LicenceKeyManagement.AdvertizingView = False
                Else
                    LicenceKeyManagement.AdvertizingView = True
                    ErrorListMgnt.AddError("Unable to record Licence file. Please check destination authorization: " & DefaultMainDir)
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- opening licence key file operation failed.|" & ex.Message, True)
        Finally
            ' The web content is refreshed after every outcome, so the panel matches the current
            ' AdvertizingView setting.
            DisplayWebContent()
            ToolBarTreeSearchBarcode.Focus()
        End Try
    End Sub
    ''' <summary>
    ''' Joins general system, main board and processor information into one long message, separated
    ''' by line breaks. The dialog caption is made from the application title and version labels.
    ''' </summary>
    Private Sub HelpMenuItemSystem_Click(sender As Object, e As EventArgs) Handles HelpMenuItemSystem.Click
        Try
            BusyMgnt.Busy(HelpMenuItemSystem.Text)
            DialogMgnt.DialogMessageLong(AppMgnt.GetSystemInformation() & vbCrLf & AppMgnt.GetSystemMainBoardCard() & vbCrLf & AppMgnt.GetSystemProcessor(), ApplicationTitle.Text & " " & ApplicationVersion.Text)

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- display system information operation failed.|" & ex.Message)
        Finally
            BusyMgnt.NotBusy()
        End Try
    End Sub
    Private Sub HelpMenuItemManual_Click(sender As Object, e As EventArgs) Handles HelpMenuItemManual.Click
        Try
            DisplayHelpContent()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- opening help web page operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub HelpMenuItemAbout_Click(sender As Object, e As EventArgs) Handles HelpMenuItemAbout.Click
        Try
            ' The menu passes Nothing to ShowAboutDialog, while the toolbar button passes its
            ' tooltip text.
            ShowAboutDialog(Nothing)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- launching about display operation failed.|" & ex.Message)
        End Try
    End Sub
#End Region

#End Region

#Region "Toolbar"
    Private Sub ToolMainExit_Click(sender As Object, e As EventArgs) Handles ToolMainExit.Click
        Try
            EndProgram()
        Catch ex As Exception : ErrorListMgnt.AddError("StockPosition- from icon exit program operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub ToolMainNew_Click(sender As Object, e As EventArgs) Handles ToolMainNew.Click
        Try
            ' BuildNewDatabase returns False when creation does not succeed, and CloseDataBase is
            ' then called.
            If Not BuildNewDatabase() Then CloseDataBase()
        Catch ex As Exception : ErrorListMgnt.AddError("StockPosition- newing SQLite database operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub ToolMainOpen_Click(sender As Object, e As EventArgs) Handles ToolMainOpen.Click
        Try
            ' Same pattern as the New button: when OpenDataBase returns False, CloseDataBase is
            ' called.
            If Not OpenDataBase() Then CloseDataBase()
        Catch ex As Exception : ErrorListMgnt.AddError("StockPosition- opening SQLite database operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub ToolMainClose_Click(sender As Object, e As EventArgs) Handles ToolMainClose.Click
        Try
            CloseDataBase()
        Catch ex As Exception : ErrorListMgnt.AddError("StockPosition- closing SQLite database operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub ToolMainDonate_Click(sender As Object, e As EventArgs) Handles ToolMainDonate.Click
        Try
            ' Unlike the help menu, this button always opens licence.html#donate, whatever the
            ' current language.
            System.Diagnostics.Process.Start("https://" & LanguageMgnt.GetMessage(100) & cWebProgramSite & "licence.html#donate")

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- opening paypal web page operation failed.|" & ex.Message, True)
        End Try
    End Sub
    Private Sub ToolMainAdvert_Click(sender As Object, e As EventArgs) Handles ToolMainAdvert.Click
        Try
            ' Reuses the licence key menu handler, so the advert button follows the same save and
            ' advertising rules.
            HelpMenuItemInternetKey_Click(sender, e)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- launching licence key window operation failed.|" & ex.Message, True)
        End Try
    End Sub
    Private Sub ToolMainRelease_Click(sender As Object, e As EventArgs) Handles ToolMainRelease.Click
        Try
            DisplayCheckRelease()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- displaying new release dialog operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub ToolMainInformation_Click(sender As Object, e As EventArgs) Handles ToolMainInformation.Click
        Try
            DisplayHelpContent()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- opening information tab operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub ToolMainAbout_Click(sender As Object, e As EventArgs) Handles ToolMainAbout.Click
        Try
            ShowAboutDialog(ToolMainAbout.ToolTipText)

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- opening about tab operation failed.|" & ex.Message)
        End Try
    End Sub
#End Region

#Region "Tree"
    ''' <summary>
    ''' Searches every value of every entry in the dictionary for theSearchValue and returns one
    ''' "first element]|[matched text" string per matching entry. A null dictionary, an empty
    ''' dictionary or an empty search value gives an empty list. The search value itself is never
    ''' changed, so the caller must supply it in the case that will be compared.
    ''' </summary>
    Private Function SearchInList(theList As Dictionary(Of Integer, List(Of Object)), theSearchValue As String, Optional setUppperCase As Boolean = False, Optional setStrictCompare As Boolean = False, Optional stopOnFirst As Boolean = False) As List(Of String)
        Dim resultList As New List(Of String)
        Try
            If theList Is Nothing Then Return resultList
            If theList.Count <= 0 Then Return resultList
            If Len(theSearchValue) <= 0 Then Return resultList
            If resultList Is Nothing Then Return resultList

            For Each itemValues As List(Of Object) In theList.Values
                For Each itemValue As Object In itemValues
                    ' When setUppperCase is False, each value is uppercased before the comparison.
                    ' When it is True, the value is compared as it is. The first element of an
                    ' entry is tested as well, and it is also the key part of the result string.
                    Dim valueText As String = CStr(itemValue)
                    Dim compareText As String = If(setUppperCase, valueText, valueText.ToUpper())
                    If setStrictCompare Then
                        ' Strict mode needs the whole text to be equal, while the default mode
                        ' only needs a substring found by InStr. For example, entry {12, "Bolt"}
                        ' searched with "BOL" in default mode gives "12]|[Bolt", but strict mode
                        ' needs "BOLT".
                        If compareText = theSearchValue Then
                            resultList.Add(itemValues(0).ToString() & "]|[" & valueText)
                            ' Exit For leaves only the inner loop, so each entry adds at most one
                            ' result.
                            Exit For
                        End If
                    ElseIf InStr(compareText, theSearchValue) > 0 Then
                        resultList.Add(itemValues(0).ToString() & "]|[" & valueText)
                        Exit For
                    End If
                Next
                ' With stopOnFirst set, the outer loop stops after the first entry that matched,
                ' so the list holds at most one item.
                If stopOnFirst And resultList.Count > 0 Then Exit For
            Next

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- searching value in list of value operation failed: " & theSearchValue & "|" & ex.Message)
        End Try
        Return resultList
    End Function
    ''' <summary>
    ''' Adds a child under the selected tree node, asking the user for its title. Only
    ''' product-folder and component-folder nodes take children, and any other icon exits with no
    ''' prompt. Product folders get product nodes and component folders get component nodes.
    ''' </summary>
    Private Sub ToolBarTreeAdd_Click(sender As Object, e As EventArgs) Handles ToolBarTreeAdd.Click
        Dim svNodeTitle As String
        Dim svNodeComponent As String = Nothing
        Dim myTreeNodeNew As TreeNode
        Try
            'Check TreeView current selected node
            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            svNodeTitle = TreeViewData.SelectedNode.Text
            ' StopTimer is set only after a node is known to be selected. The Finally block clears
            ' it on every exit, including the early Exit Sub paths.
            StopTimer = True
            LogIt("Ask to add item from button: " & svNodeTitle, False)

            Select Case TreeViewData.SelectedNode.ImageKey
                Case cIcoProductFolder
                    svNodeComponent = cIcoProduct
                    svNodeTitle = Trim(DialogMgnt.DialogText(, , , , "- " & svNodeTitle, True))
                Case cIcoComponentFolder
                    svNodeComponent = cIcoComponent
                    svNodeTitle = Trim(DialogMgnt.DialogText(, , , , "- " & svNodeTitle, True))
                Case Else : Exit Sub
            End Select
            ' An empty or whitespace-only answer, which is trimmed away, cancels the add.
            If Len(svNodeTitle) <= 0 Then Exit Sub

            'Check if child already exist
            If SearchNodeChild(svNodeTitle, TreeViewData.SelectedNode) IsNot Nothing Then
                DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(TheFormName, 10))
                Exit Sub
            End If

            'ADd new child
            myTreeNodeNew = AddTreeNode(svNodeTitle, TreeViewData.SelectedNode, svNodeComponent)

            ' A product node is kept without a Tag. A component node needs a Tag from
            ' SetComponentValues, built after InitAllComponentValues resets the component fields.
            If myTreeNodeNew IsNot Nothing Then
                Select Case svNodeComponent
                    Case cIcoProduct
                    Case cIcoComponent
                        InitAllComponentValues()

                        myTreeNodeNew.Tag = SetComponentValues(svNodeTitle, myTreeNodeNew.ImageKey, Nothing)
                        ' If no component values could be built, the node is taken out of the tree
                        ' again, so no untagged component node remains.
                        If myTreeNodeNew.Tag Is Nothing Then
                            myTreeNodeNew.Remove()
                            myTreeNodeNew = Nothing
                            ErrorListMgnt.AddError("Unable to add new item: " & svNodeTitle, True)
                            Exit Sub
                        End If
                End Select
            End If
            If myTreeNodeNew Is Nothing Then
                Exit Sub
            Else
                ' The new node is scrolled into view and selected, so the selection handlers run
                ' for it.
                myTreeNodeNew.EnsureVisible()
                TreeViewData.Refresh()
                TreeViewData.SelectedNode = myTreeNodeNew
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- adding data category operation failed.|" & ex.Message)
        Finally
            StopTimer = False
        End Try
    End Sub
    ''' <summary>
    ''' Renames the selected node after checking that no sibling under the same parent already has
    ''' the new name. The selected node must have a parent, because the prompt and the update both
    ''' read Parent. For a root node the resulting exception is reported through the Catch.
    ''' </summary>
    Private Sub ToolBarTreeChange_Click(sender As Object, e As EventArgs) Handles ToolBarTreeChange.Click
        Dim svTitle As String
        Dim svResponse As String
        Try
            If TreeViewData.SelectedNode Is Nothing Then Exit Sub
            'Check TreeView current selected node
            svTitle = TreeViewData.SelectedNode.Text
            StopTimer = True
            LogIt("Ask to change current label from button: " & svTitle, False)

            svResponse = Trim(DialogMgnt.DialogText(, , svTitle, , "- " & TreeViewData.SelectedNode.Parent.Text, True))
            If Len(svResponse) <= 0 Then Exit Sub

            'Check if child already exist
            If SearchNodeChild(svResponse, TreeViewData.SelectedNode.Parent) IsNot Nothing Then
                DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(TheFormName, 10))
                Exit Sub
            End If

            'Update
            Select Case TreeViewData.SelectedNode.Parent.ImageKey
                Case cIcoProductFolder
                    If Not UpateProductValue("namelabel", svResponse) Then Exit Sub
                Case cIcoComponentFolder
                    If Not UpateComponentValue("namelabel", svResponse) Then Exit Sub
            End Select
            TreeViewData.SelectedNode.Text = svResponse
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- changing label operation failed.|" & ex.Message)
        Finally
            StopTimer = False
        End Try
    End Sub
#End Region

End Class
