Imports System.ComponentModel

Namespace Global.LibraryGlobal

    ''' <summary>
    ''' Labels and messages in several languages ("countries"), kept in one XML file:
    ''' Language / Country name / Msg id (global messages) and Form name / Msg id (form messages),
    ''' Label id (control labels: "Control" for its Text, "Control.Property" otherwise; the form's
    ''' own name for its title).
    ''' </summary>
    Public Module LanguageMgnt

        ''' <summary>The loaded store; Nothing until LoadAppLanguage succeeds.</summary>
        Public currentLanguage As LanguageStore = Nothing

        ''' <summary>Key that opens the label editor on a form (no menu shortcut uses it).</summary>
        Private Const EditorKey As Keys = Keys.Control Or Keys.Shift Or Keys.L

        ''' <summary>
        ''' Wraps one XDocument shaped as a Language root with Country elements (name attribute).
        ''' Each Country holds global Msg/Label entries and Form elements (name attribute), which
        ''' hold their own Label/Msg entries keyed by an id attribute.
        ''' </summary>
        Public Class LanguageStore
            Inherits XmlDataMgnt.XmlMgnt

            ''' <summary>Current language key.</summary>
            Public currentCountry As String = "France"
            ''' <summary>
            ''' Starts as an empty Language root, so lookups return Nothing or "" before any file is
            ''' loaded. LoadAppLanguage replaces it, and Display puts a saved copy back on cancel.
            ''' </summary>
            Friend theDoc As New XDocument(New XElement("Language"))

            Public Sub New(theFile As String, logActivity As Boolean)
                MyBase.New(theFile, logActivity)
            End Sub

            ''' <summary>The Country element of theLanguage (empty = current), created when asked.</summary>
            Friend Function Country(theLanguage As String, Optional create As Boolean = False) As XElement
                ' Nothing and "" both mean the current language, because Len of Nothing is 0.
                If Len(theLanguage) <= 0 Then theLanguage = currentCountry
                ' Matches the name attribute exactly and takes the first match. An element without
                ' the attribute yields Nothing and is never matched by a non-empty name.
                Dim result = theDoc.Root.Elements("Country").FirstOrDefault(Function(c) c.@name = theLanguage)
                If result Is Nothing AndAlso create Then
                    result = New XElement("Country", New XAttribute("name", theLanguage))
                    theDoc.Root.Add(result)
                End If
                Return result
            End Function

            ''' <summary>The Form element of theFormName in theLanguage, or the Country itself when theFormName is Nothing.</summary>
            Friend Function FormNode(theFormName As String, theLanguage As String, Optional create As Boolean = False) As XElement
                ' Passing create on builds the whole path, so SetText with addIfMissing can create
                ' both the Country and the Form in one call.
                Dim result = Country(theLanguage, create)
                ' A Nothing form name means country-level (global) entries, so the Country element
                ' itself is the parent.
                If result Is Nothing OrElse theFormName Is Nothing Then Return result
                Dim theForm = result.Elements("Form").FirstOrDefault(Function(f) f.@name = theFormName)
                If theForm Is Nothing AndAlso create Then
                    theForm = New XElement("Form", New XAttribute("name", theFormName))
                    result.Add(theForm)
                End If
                ' Nothing when the form is absent and create is False, which GetText turns into
                ' "".
                Return theForm
            End Function

            ''' <summary>Text of the entry (theTag, theId) of a form (Nothing = global); "" when missing.</summary>
            Friend Function GetText(theFormName As String, theTag As String, theId As String, Optional theLanguage As String = Nothing) As String
                ' Missing country, form or entry all give "" rather than Nothing, so callers can
                ' chain string calls such as Replace.
                Dim parent = FormNode(theFormName, theLanguage)
                If parent Is Nothing Then Return ""
                Dim entry = parent.Elements(theTag).FirstOrDefault(Function(e) e.@id = theId)
                Return If(entry Is Nothing, "", entry.Value)
            End Function

            ''' <summary>Adds a missing entry when addIfMissing, replaces an existing one when updateExisting.</summary>
            Friend Sub SetText(theFormName As String, theTag As String, theId As String, theText As String, theLanguage As String, addIfMissing As Boolean, updateExisting As Boolean)
                ' Nodes are created only when addIfMissing is set. With updateExisting alone, an
                ' entry under a missing country or form is silently dropped.
                Dim parent = FormNode(theFormName, theLanguage, addIfMissing)
                If parent Is Nothing Then Return
                Dim entry = parent.Elements(theTag).FirstOrDefault(Function(e) e.@id = theId)
                If entry Is Nothing Then
                    ' With addIfMissing True and updateExisting False, only new ids are inserted
                    ' and stored texts are kept. LoadAllLibraryLabels relies on this by default.
                    If addIfMissing Then parent.Add(New XElement(theTag, New XAttribute("id", theId), theText))
                ElseIf updateExisting Then
                    entry.Value = theText
                End If
            End Sub

            ''' <summary>Language keys in file order.</summary>
            Public Function GetCountries() As List(Of String)
                ' Returns names as stored. A Country without a name attribute contributes Nothing.
                Return theDoc.Root.Elements("Country").Select(Function(c) c.@name).ToList()
            End Function

            ''' <summary>Makes theLanguage current; False (logged) when the store does not hold it.</summary>
            Public Function SetCountryUsing(theLanguage As String) As Boolean
                ' Checks that the Country exists before switching. Unlike SetDefaultLanguage, it
                ' logs an unknown language.
                If Len(theLanguage) > 0 AndAlso Country(theLanguage) IsNot Nothing Then
                    currentCountry = theLanguage
                    Return True
                End If
                ErrorListMgnt.AddError("LibraryGlobal- unknown language.|" & theLanguage, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Function

            Public Sub SetFormTitle(theFormName As String, theTitle As String, theLanguage As String, Optional addIfMissing As Boolean = True, Optional updateExisting As Boolean = False)
                ' The title is a Label whose id is the form name, the same id FormLabels gives the
                ' form itself. Titles stored here are therefore applied by ReadLabelWindow.
                SetText(theFormName, "Label", theFormName, theTitle, theLanguage, addIfMissing, updateExisting)
            End Sub

            Public Sub SetFormMessage(theFormName As String, theNumber As Integer, theText As String, theLanguage As String, Optional addIfMissing As Boolean = True, Optional updateExisting As Boolean = False)
                ' The number is stored as its decimal text, so message 5 has id "5".
                SetText(theFormName, "Msg", CStr(theNumber), theText, theLanguage, addIfMissing, updateExisting)
            End Sub

            Public Function GetFormTitle(theFormName As String, Optional theLanguage As String = Nothing) As String
                Return GetText(theFormName, "Label", theFormName, theLanguage)
            End Function

            ''' <summary>Global message theNumber, [BR] as a line break; "" when missing.</summary>
            Public Function GetMessage(theNumber As Integer, Optional theLanguage As String = Nothing, Optional b3 As Boolean = False) As String
                ' Reads country-level messages only. For example, a stored "Line1[BR]Line2" is
                ' returned on two lines.
                Return GetText(Nothing, "Msg", CStr(theNumber), theLanguage).Replace("[BR]", vbCrLf)
            End Function

            Public Sub SetBusy(theLabel As ToolStripStatusLabel, theMessage As String)
                BusyMgnt.Busy(theLabel, theMessage)
            End Sub

            ''' <summary>
            ''' Modal editor of a form's entries and of the global messages, in the language picked.
            ''' OK saves the file and returns OK; otherwise the edits are undone and Cancel returned.
            ''' </summary>
            Public Function Display(o1 As Object, b2 As Boolean, b3 As Boolean, theFormName As String, b5 As Boolean) As DialogResult
                ' A full copy of the document. Grid edits write straight into theDoc's elements,
                ' so assigning this copy back at the end discards them.
                Dim saved As New XDocument(theDoc)
                Try
                    ' All dialog controls are disposed when the Using block ends, on every exit
                    ' path.
                    Using dlg As New Form, languages As New ComboBox, grid As New DataGridView, buttons As New FlowLayoutPanel, okButton As New Button, cancelButton As New Button
                        dlg.Text = "Labels / Messages - " & theFormName
                        dlg.Size = New Size(760, 520)
                        dlg.StartPosition = FormStartPosition.CenterParent
                        languages.Dock = DockStyle.Top
                        languages.DropDownStyle = ComboBoxStyle.DropDownList
                        languages.Items.AddRange(GetCountries().ToArray())
                        grid.Dock = DockStyle.Fill
                        grid.AllowUserToAddRows = False
                        grid.AllowUserToDeleteRows = False
                        grid.RowHeadersVisible = False
                        grid.Columns.Add("Id", "Id")
                        grid.Columns.Add("Text", "Text")
                        grid.Columns(0).ReadOnly = True
                        grid.Columns(0).Width = 220
                        grid.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                        buttons.Dock = DockStyle.Bottom
                        buttons.Height = 36
                        buttons.FlowDirection = FlowDirection.RightToLeft
                        okButton.Text = "OK"
                        okButton.DialogResult = DialogResult.OK
                        cancelButton.Text = "Cancel"
                        cancelButton.DialogResult = DialogResult.Cancel
                        buttons.Controls.AddRange({cancelButton, okButton})
                        ' Docking is laid out from the end of the collection backwards. The fill
                        ' grid goes first so the top combo and the bottom buttons take their space
                        ' before it.
                        dlg.Controls.AddRange({grid, buttons, languages})
                        dlg.CancelButton = cancelButton
                        ' Each row's Tag is its XML entry: an edit goes straight into the store.
                        AddHandler grid.CellEndEdit, Sub(s, e) grid.Rows(e.RowIndex).Tag.Value = grid.Rows(e.RowIndex).Cells(1).Value & ""
                        ' Commits a cell still being edited, so that CellEndEdit writes it before
                        ' the dialog closes.
                        AddHandler okButton.Click, Sub() grid.EndEdit()
                        AddHandler languages.SelectedIndexChanged,
                            Sub()
                                grid.Rows.Clear()
                                ' Lists the form's entries first, then the global ones of the
                                ' selected language. A parent that does not exist is skipped.
                                For Each parent In {FormNode(theFormName, languages.Text), Country(languages.Text)}
                                    If parent Is Nothing Then Continue For
                                    ' Nested Form elements are left out, so the global list does
                                    ' not show other forms' containers.
                                    For Each entry In parent.Elements().Where(Function(x) x.Name <> "Form")
                                        ' The Id column reads like "Label btnOk" for form entries
                                        ' or "Global Msg 10" for global ones. Rows.Add returns the
                                        ' new row's index.
                                        grid.Rows(grid.Rows.Add(If(parent.Name = "Form", "", "Global ") & entry.Name.LocalName & " " & entry.@id, entry.Value)).Tag = entry
                                    Next
                                Next
                            End Sub
                        ' Selecting the item fills the grid through the handler. If currentCountry
                        ' is not in the list, nothing is selected and the grid stays empty.
                        languages.SelectedItem = currentCountry
                        If dlg.ShowDialog() = DialogResult.OK Then
                            SaveXml(theDoc)
                            Return DialogResult.OK
                        End If
                    End Using
                Catch ex As Exception
                    ErrorListMgnt.AddError("LibraryGlobal- language editor operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                End Try
                ' Reached on Cancel and on any exception, so the store returns to its state before
                ' the dialog.
                theDoc = saved
                Return DialogResult.Cancel
            End Function
        End Class

        ''' <summary>Global message theNumber in the current language; "" when missing, never throws.</summary>
        Public Function GetMessage(theNumber As Integer, Optional theLanguage As String = Nothing, Optional b3 As Boolean = False) As String
            ' When no store is loaded, the result is "".
            Try
                If currentLanguage IsNot Nothing Then Return currentLanguage.GetMessage(theNumber, theLanguage)
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- reading message operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
            Return ""
        End Function

        ''' <summary>Message theNumber of a form, [BR] as a line break; "" when missing, never throws.</summary>
        Public Function GetFormMessage(theFormName As String, theNumber As Integer, Optional theLanguage As String = Nothing, Optional b4 As Boolean = False) As String
            Try
                ' Same as GetMessage, but reads the entries of the named form.
                If currentLanguage IsNot Nothing Then Return currentLanguage.GetText(theFormName, "Msg", CStr(theNumber), theLanguage).Replace("[BR]", vbCrLf)
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- reading form message operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
            Return ""
        End Function

        ''' <summary>
        ''' Replaces currentLanguage with the store of theFile. A missing file gives an empty store
        ''' bound to that path; an unreadable one returns False and keeps the previous store. The
        ''' current language is the file's first.
        ''' </summary>
        Public Function LoadAppLanguage(theFile As String, Optional logActivity As Boolean = False, Optional theBackupFolder As String = Nothing, Optional b4 As Boolean = False, Optional b5 As Boolean = False, Optional b6 As Boolean = False, Optional o7 As Object = Nothing) As Boolean
            Try
                Dim store As New LanguageStore(theFile, logActivity)
                store.backupFolderTarget = theBackupFolder
                ' Three cases: a document is loaded and used; Nothing with an existing file means
                ' it could not be read, so False is returned and the previous store stays; Nothing
                ' with no file keeps the empty document bound to that path.
                Dim theDoc = store.LoadXml()
                If theDoc IsNot Nothing Then
                    store.theDoc = theDoc
                ElseIf IO.File.Exists(theFile) Then
                    Return False
                End If
                ' The file's first country overrides the "France" default. An empty store keeps
                ' "France".
                If store.GetCountries().Count > 0 Then store.currentCountry = store.GetCountries()(0)
                currentLanguage = store
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- loading language file operation failed.|" & theFile & " " & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>Registers the library's global messages in French and English (updateExisting overwrites).</summary>
        Public Function LoadAllLibraryLabels(Optional logActivity As Boolean = False, Optional updateExisting As Boolean = False) As Boolean
            ' Parallel arrays: numbers(i), french(i) and english(i) belong together, so all three
            ' must keep the same length and order.
            Dim numbers = {10, 11, 12, 18, 22, 25, 77, 94, 100}
            Dim french = {"Sélectionnez le navigateur Internet (.exe)", "Exporter aussi les colonnes masquées dans le fichier CSV ?",
                "Confirmez-vous la suppression de tous les enregistrements ?", "Confirmez-vous la suppression de cet enregistrement ?",
                "Tous les fichiers (*.*)|*.*", "Application Internet (*.exe)|*.exe",
                "Réinitialiser les Labels et Messages depuis la base par défaut (Language-backup.xml) ?", "Sans ", "localhost"}
            Dim english = {"Select the web browser (.exe)", "Also export the hidden columns to the CSV file?",
                "Do you confirm the deletion of all records?", "Do you confirm the deletion of this record?",
                "All files (*.*)|*.*", "Internet Application (*.exe)|*.exe",
                "Reset Labels and Messages from the default database (Language-backup.xml)?", "No ", "localhost"}
            Try
                If currentLanguage Is Nothing Then Return False
                For i = 0 To numbers.Length - 1
                    ' Writes under the fixed keys "France" and "English", creating those countries
                    ' when missing.
                    currentLanguage.SetText(Nothing, "Msg", CStr(numbers(i)), french(i), "France", True, updateExisting)
                    currentLanguage.SetText(Nothing, "Msg", CStr(numbers(i)), english(i), "English", True, updateExisting)
                Next
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- loading library labels operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>True when the store holds labels of theFormName in theLanguage.</summary>
        Public Function CheckCountryAndForm(theLanguage As String, theFormName As String, Optional b3 As Boolean = False, Optional b4 As Boolean = False) As Boolean
            Try
                If currentLanguage Is Nothing Then Return False
                ' With theFormName Nothing, FormNode returns the Country, so this then tests
                ' country-level labels.
                Dim theForm = currentLanguage.FormNode(theFormName, theLanguage)
                Return theForm IsNot Nothing AndAlso theForm.Elements("Label").Any()
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- checking language operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>A label-bearing property of a form's object, by its id in the store.</summary>
        Private Class LabelRef
            ''' <summary>
            ''' The id under which the property's text is stored, such as "btnOk" or
            ''' "btnOk.ToolTip".
            ''' </summary>
            Public id As String
            ''' <summary>
            ''' Closures over the live object, so reading and writing affect the form directly.
            ''' </summary>
            Public getText As Func(Of String)
            Public setText As Action(Of String)
        End Class

        Private Sub AddRef(theList As List(Of LabelRef), theName As String, theProperty As String, getter As Func(Of String), setter As Action(Of String))
            ' Objects without a Name are skipped, so no id is ever empty or starts with a dot.
            If Len(theName) > 0 Then theList.Add(New LabelRef With {.id = theName & If(theProperty Is Nothing, "", "." & theProperty), .getText = getter, .setText = setter})
        End Sub

        ''' <summary>
        ''' The form's title and labels: Text of labels, buttons, check/radio boxes, group boxes and
        ''' tab pages, ToolTip texts, ToolStrip items (not hosted text/combo boxes) with their
        ''' ToolTipText, grid column headers. Data controls (TextBox, ComboBox) are left out.
        ''' </summary>
        Private Function FormLabels(theForm As Form, theComponents As IContainer) As List(Of LabelRef)
            Dim result As New List(Of LabelRef)
            ' ToolTips are looked for only among theComponents. Nothing means no ToolTip entries.
            Dim tips = If(theComponents Is Nothing, New List(Of ToolTip), theComponents.Components.OfType(Of ToolTip)().ToList())
            AddRef(result, theForm.Name, Nothing, Function() theForm.Text, Sub(v) theForm.Text = v)
            AddControls(theForm, tips, result)
            Return result
        End Function

        Private Sub AddControls(theParent As Control, tips As List(Of ToolTip), theList As List(Of LabelRef))
            ' Recurses into every child, including containers that are not labelled themselves,
            ' such as panels.
            For Each c As Control In theParent.Controls
                ' A local copy gives each closure its own control.
                Dim ctl = c
                If TypeOf ctl Is Label OrElse TypeOf ctl Is ButtonBase OrElse TypeOf ctl Is GroupBox OrElse TypeOf ctl Is TabPage Then
                    AddRef(theList, ctl.Name, Nothing, Function() ctl.Text, Sub(v) ctl.Text = v)
                End If
                For Each t In tips
                    Dim tip = t
                    ' Adds a ref for each named control and each ToolTip, even when no tip is set.
                    ' GetObjectForm skips the empty ones.
                    AddRef(theList, ctl.Name, "ToolTip", Function() tip.GetToolTip(ctl), Sub(v) tip.SetToolTip(ctl, v))
                Next
                ' ToolStrip items are not child controls, so they need their own walk.
                If TypeOf ctl Is ToolStrip Then AddItems(DirectCast(ctl, ToolStrip).Items, theList)
                If TypeOf ctl Is DataGridView Then
                    For Each col As DataGridViewColumn In DirectCast(ctl, DataGridView).Columns
                        Dim column = col
                        ' The id uses the column's Name only, not the grid's.
                        AddRef(theList, column.Name, "HeaderText", Function() column.HeaderText, Sub(v) column.HeaderText = v)
                    Next
                End If
                AddControls(ctl, tips, theList)
            Next
        End Sub

        Private Sub AddItems(theItems As ToolStripItemCollection, theList As List(Of LabelRef))
            For Each i As ToolStripItem In theItems
                Dim item = i
                ' Hosted controls keep their Text out of the store, but their ToolTipText is still
                ' listed.
                If Not TypeOf item Is ToolStripControlHost Then AddRef(theList, item.Name, Nothing, Function() item.Text, Sub(v) item.Text = v)
                AddRef(theList, item.Name, "ToolTipText", Function() item.ToolTipText, Sub(v) item.ToolTipText = v)
                ' Recurses into drop-down items, so nested menu entries are included.
                If TypeOf item Is ToolStripDropDownItem Then AddItems(DirectCast(item, ToolStripDropDownItem).DropDownItems, theList)
            Next
        End Sub

        ''' <summary>Stores the form's current labels under theLanguage (Nothing = current); updateExisting overwrites.</summary>
        Public Function GetObjectForm(theForm As Form, theComponents As IContainer, Optional theLanguage As String = Nothing, Optional updateExisting As Boolean = False, Optional b5 As Boolean = False) As Boolean
            Try
                If currentLanguage Is Nothing OrElse theForm Is Nothing Then Return False
                For Each ref In FormLabels(theForm, theComponents)
                    Dim theText = ref.getText()
                    ' Empty texts are never stored, so a blank caption does not create an entry.
                    If Len(theText) > 0 Then currentLanguage.SetText(theForm.Name, "Label", ref.id, theText, theLanguage, True, updateExisting)
                Next
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- reading form labels operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>Applies the stored labels of theLanguage (Nothing = current); False when the form has none.</summary>
        Public Function ReadLabelWindow(theForm As Form, theComponents As IContainer, Optional theLanguage As String = Nothing, Optional b4 As Boolean = False, Optional b5 As Boolean = False) As Boolean
            Try
                If currentLanguage Is Nothing OrElse theForm Is Nothing Then Return False
                Dim node = currentLanguage.FormNode(theForm.Name, theLanguage)
                If node Is Nothing Then Return False
                Dim texts As New Dictionary(Of String, String)
                For Each entry In node.Elements("Label")
                    ' Indexing, rather than Add, tolerates repeated ids, and the last entry wins.
                    texts(entry.@id) = entry.Value
                Next
                For Each ref In FormLabels(theForm, theComponents)
                    ' Properties without a stored, non-empty text keep their current value.
                    If texts.ContainsKey(ref.id) AndAlso Len(texts(ref.id)) > 0 Then ref.setText(texts(ref.id))
                Next
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- setting form labels operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>Writes the whole store to theFile, by default currentLanguage.dataFile.</summary>
        Public Function WriteLanguageToFile(Optional theFile As String = Nothing, Optional b2 As Boolean = False) As Boolean
            If currentLanguage Is Nothing Then Return False
            ' The store's own file is switched only for this call. Finally restores it even when
            ' SaveXml throws.
            Dim svFile = currentLanguage.dataFile
            If Len(theFile) > 0 Then currentLanguage.dataFile = theFile
            Try
                Return currentLanguage.SaveXml(currentLanguage.theDoc)
            Finally
                currentLanguage.dataFile = svFile
            End Try
        End Function

        ''' <summary>
        ''' On Ctrl+Shift+L opens the label editor on theForm and re-applies its labels. True only
        ''' when labels were changed.
        ''' </summary>
        Public Function CheckDisplayLanguageKeyPress(theForm As Form, theComponents As IContainer, e As KeyEventArgs, Optional b4 As Boolean = False, Optional b5 As Boolean = False) As Boolean
            ' KeyData must equal Ctrl+Shift+L exactly, so any extra modifier does not open the
            ' editor.
            If currentLanguage Is Nothing OrElse e Is Nothing OrElse e.KeyData <> EditorKey Then Return False
            If currentLanguage.Display(Nothing, True, True, theForm.Name, True) <> DialogResult.OK Then Return False
            ' Re-applies the stored labels so the edits show at once on the form.
            Return ReadLabelWindow(theForm, theComponents)
        End Function

        ''' <summary>Makes theLanguage current when the store holds it; otherwise keeps the current one.</summary>
        Public Function SetDefaultLanguage(theLanguage As String, Optional b2 As Boolean = False) As Boolean
            ' Unlike SetCountryUsing, an unknown or empty language returns False without logging.
            If currentLanguage Is Nothing OrElse Len(theLanguage) <= 0 OrElse currentLanguage.Country(theLanguage) Is Nothing Then Return False
            currentLanguage.currentCountry = theLanguage
            Return True
        End Function

        ''' <summary>True when the current language is French (the culture's, before any store is loaded).</summary>
        Public Function isFrenchLanguage(Optional b1 As Boolean = False) As Boolean
            ' Before a store exists, the UI culture decides. For example, "French (Canada)"
            ' contains "French".
            If currentLanguage Is Nothing Then Return Application.CurrentCulture.EnglishName.Contains("French")
            ' Only the key "France" counts as French, compared exactly.
            Return currentLanguage.currentCountry = "France"
        End Function

    End Module

End Namespace
