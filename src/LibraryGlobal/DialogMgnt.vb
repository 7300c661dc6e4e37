Imports System.IO

Namespace Global.LibraryGlobal

    ''' <summary>
    ''' Modal dialogs of the library. Standard Windows Forms dialogs where they exist, otherwise a
    ''' plain form built in code with OK/Cancel at the bottom.
    ''' </summary>
    Public Module DialogMgnt

        ''' <summary>Last text searched for: pre-fills the search dialog, written on its OK.</summary>
        Public SearchValueStored As String = ""

        ''' <summary>English or French text for the library's own dialogs.</summary>
        Friend Function DlgText(theEnglish As String, theFrench As String) As String
            ' Any failure while asking for the language falls back to English, so the dialog still
            ' gets its texts.
            Try
                Return If(LanguageMgnt.isFrenchLanguage(), theFrench, theEnglish)
            Catch ex As Exception
                Return theEnglish
            End Try
        End Function

        Private Function TitleOf(theTitle As String) As String
            ' Nothing or "" gives the application's product name, so every dialog has a caption.
            Return If(Len(theTitle) > 0, theTitle, Application.ProductName)
        End Function

        ''' <summary>Adds OK/Cancel at the bottom, theBody filling the rest, thePrompt above it. Returns OK.</summary>
        Friend Function AddOkCancel(theForm As Form, Optional theBody As Control = Nothing, Optional thePrompt As String = Nothing) As Button
            ' A button with a DialogResult closes a modal form on click and hands that value back
            ' from ShowDialog, so no Click handler is needed.
            Dim okButton As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim cancelButton As New Button With {.Text = DlgText("Cancel", "Annuler"), .DialogResult = DialogResult.Cancel}
            ' RightToLeft flow puts the first button added at the right edge: Cancel on the right,
            ' OK to its left.
            Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
            bar.Controls.Add(cancelButton)
            bar.Controls.Add(okButton)
            ' Enter presses OK and Escape presses Cancel.
            theForm.AcceptButton = okButton
            theForm.CancelButton = cancelButton
            theForm.StartPosition = FormStartPosition.CenterParent
            theForm.MinimizeBox = False
            theForm.MaximizeBox = False
            theForm.ShowInTaskbar = False
            ' Docking runs from the last control added to the first, so the body goes in first.
            If theBody IsNot Nothing Then
                theBody.Dock = DockStyle.Fill
                theForm.Controls.Add(theBody)
            End If
            theForm.Controls.Add(bar)
            ' The prompt label is added last, so it is docked first at the top; its 44 pixels are
            ' the difference between the 104 and 60 heights callers pass with and without a
            ' prompt.
            If Len(thePrompt) > 0 Then theForm.Controls.Add(New Label With {.Text = thePrompt, .Dock = DockStyle.Top, .Height = 44, .Padding = New Padding(6)})
            ' Returned so a caller can change OK, as DialogTextTextResult does to enable it only
            ' while both texts match.
            Return okButton
        End Function

        ''' <summary>
        ''' The caller shows and disposes the form; every caller here does so inside Using, which
        ''' also disposes theBody.
        ''' </summary>
        Friend Function NewDialog(theTitle As String, theBody As Control, theWidth As Integer, theHeight As Integer, Optional thePrompt As String = Nothing) As Form
            Dim theForm As New Form With {.Text = TitleOf(theTitle), .ClientSize = New Size(theWidth, theHeight)}
            AddOkCancel(theForm, theBody, thePrompt)
            Return theForm
        End Function

        ''' <summary>Yes/No question; True = Yes.</summary>
        Public Function DialogTrueFalse(theMessage As String, Optional theTitle As String = Nothing) As Boolean
            Try
                ' A failure to show the box is logged and read as No.
                Return MessageBox.Show(theMessage, TitleOf(theTitle), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- displaying question dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>Question with the buttons of theStyle; returns the button pressed.</summary>
        Public Function DialogYesNo(theMessage As String, Optional theTitle As String = Nothing, Optional theStyle As MsgBoxStyle = MsgBoxStyle.YesNo) As MsgBoxResult
            Try
                ' The button sets of MsgBoxStyle and MessageBoxButtons share their values, as do the results.
                Return CType(MessageBox.Show(theMessage, TitleOf(theTitle), CType(theStyle And 7, MessageBoxButtons), MessageBoxIcon.Question), MsgBoxResult)
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- displaying question dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                ' Cancel on failure, so a caller testing for Yes or No takes neither branch.
                Return MsgBoxResult.Cancel
            End Try
        End Function

        ''' <summary>Information box.</summary>
        Public Sub DialogMessage(theMessage As String, Optional theTitle As String = Nothing)
            Try
                MessageBox.Show(theMessage, TitleOf(theTitle), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- displaying message dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
        End Sub

        ''' <summary>Long read-only text in a scrollable box.</summary>
        Public Sub DialogMessageLong(theText As String, Optional theTitle As String = Nothing)
            Try
                ' No word wrap with both scroll bars keeps long lines whole and scrollable
                ' sideways.
                Dim theBox As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Text = theText}
                Using theForm As Form = NewDialog(theTitle, theBox, 560, 420)
                    theForm.ShowDialog()
                End Using
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- displaying text dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
        End Sub

        ''' <summary>Chosen folder, "" on cancel.</summary>
        Public Function DialogFolderSelect(theDescription As String, theRoot As Environment.SpecialFolder, theSelectedPath As String, Optional showNewFolderButton As Boolean = True, Optional logActivity As Boolean = False) As String
            Try
                ' RootFolder limits the tree shown; the description stays the dialog's own when
                ' theDescription is Nothing.
                Using theDialog As New FolderBrowserDialog With {.RootFolder = theRoot, .ShowNewFolderButton = showNewFolderButton}
                    If theDescription IsNot Nothing Then theDialog.Description = theDescription
                    If Len(theSelectedPath) > 0 AndAlso Directory.Exists(theSelectedPath) Then theDialog.SelectedPath = theSelectedPath
                    If theDialog.ShowDialog() = DialogResult.OK Then Return theDialog.SelectedPath
                End Using
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- selecting folder operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
            ' "" both on cancel and after a logged failure.
            Return ""
        End Function

        ''' <summary>Shows a file dialog; theInitialPath is a folder or a (default) file name.</summary>
        Private Function FileDialogPath(theDialog As FileDialog, theFilter As String, theDefaultExt As String, theInitialPath As String, theTitle As String, theInitialDir As String) As String
            theDialog.Filter = theFilter
            ' A pattern such as "*.*" is not a default extension and is skipped; ".txt" is stored
            ' as "txt".
            If Len(theDefaultExt) > 0 AndAlso Not theDefaultExt.Contains("*") Then theDialog.DefaultExt = theDefaultExt.TrimStart("."c)
            If Len(theTitle) > 0 Then theDialog.Title = theTitle
            If Len(theInitialPath) > 0 Then
                ' An existing folder opens the dialog there; anything else is read as a file name,
                ' with or without a folder.
                If Directory.Exists(theInitialPath) Then
                    theDialog.InitialDirectory = theInitialPath
                Else
                    ' For "/data/notes.txt" the name box shows "notes.txt" and, when "/data"
                    ' exists, the dialog opens there.
                    theDialog.FileName = Path.GetFileName(theInitialPath)
                    Dim theDir As String = Path.GetDirectoryName(theInitialPath)
                    If Len(theDir) > 0 AndAlso Directory.Exists(theDir) Then theDialog.InitialDirectory = theDir
                End If
            End If
            ' theInitialDir is only a fallback, used when theInitialPath set no folder.
            If Len(theDialog.InitialDirectory) <= 0 AndAlso Len(theInitialDir) > 0 AndAlso Directory.Exists(theInitialDir) Then theDialog.InitialDirectory = theInitialDir
            ' FileName holds the full path of the file chosen.
            Return If(theDialog.ShowDialog() = DialogResult.OK, theDialog.FileName, "")
        End Function

        ''' <summary>Full path of the file chosen to open, "" on cancel.</summary>
        Public Function DialogFileOpen(theFilter As String, theDefaultExt As String, theInitialPath As String, theTitle As String, Optional theInitialDir As String = Nothing, Optional b6 As Boolean = False, Optional b7 As Boolean = False, Optional b8 As Boolean = False, Optional b9 As Boolean = False) As String
            Try
                Using theDialog As New OpenFileDialog
                    Return FileDialogPath(theDialog, theFilter, theDefaultExt, theInitialPath, theTitle, theInitialDir)
                End Using
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- selecting file to open operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return ""
            End Try
        End Function

        ''' <summary>Full path of the file chosen to save, "" on cancel; asks before overwriting when confirmOverwrite.</summary>
        Public Function DialogFileSave(theFilter As String, theDefaultExt As String, theInitialPath As String, theTitle As String, Optional theInitialDir As String = Nothing, Optional confirmOverwrite As Boolean = True) As String
            Try
                ' OverwritePrompt makes the dialog itself ask before an existing file is taken, so
                ' the caller need not.
                Using theDialog As New SaveFileDialog With {.OverwritePrompt = confirmOverwrite}
                    Return FileDialogPath(theDialog, theFilter, theDefaultExt, theInitialPath, theTitle, theInitialDir)
                End Using
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- selecting file to save operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Date picker; True on OK with theDate set (its time of day kept). theMinDate: earliest date
        ''' allowed; an earlier date chosen is raised to it on OK. It is not the picker's MinDate, since
        ''' Mono's picker throws when Down is pressed at its MinDate.
        ''' </summary>
        Public Function DialogDateSelection(ByRef theDate As Date, Optional theMode As Integer = 1, Optional theTitle As String = Nothing, Optional logActivity As Boolean = False, Optional theMinDate As String = Nothing) As Boolean
            Try
                Dim thePicker As New DateTimePicker With {.Format = DateTimePickerFormat.Long}
                ' A missing or unparsable theMinDate leaves the picker's own MinDate as the floor;
                ' .Date drops any time from a parsed one.
                Dim theMin As Date = If(IsDate(theMinDate), CDate(theMinDate).Date, thePicker.MinDate)
                ' The start value is clamped into theMin..MaxDate, since the picker rejects a
                ' Value outside its own range.
                thePicker.Value = If(theDate < theMin, theMin, If(theDate > thePicker.MaxDate, thePicker.MaxDate, theDate))
                Using theForm As Form = NewDialog(theTitle, thePicker, 300, 70)
                    ' Returning inside the Using still disposes the form; theDate is left
                    ' unchanged on cancel.
                    If theForm.ShowDialog() <> DialogResult.OK Then Return False
                End Using
                ' A day below theMin is raised to it, and the original time of day is put back:
                ' theDate at 14:30 and another day picked give that day at 14:30.
                theDate = If(thePicker.Value.Date < theMin, theMin, thePicker.Value.Date).Add(theDate.TimeOfDay)
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- selecting date operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>Colour picker; True with theColor set when a colour was chosen.</summary>
        Public Function DialogColorSelection(ByRef theColor As Color, Optional b2 As Boolean = False) As Boolean
            Try
                ' FullOpen shows the custom-colour part at once, with the current colour
                ' preselected.
                Using theDialog As New ColorDialog With {.Color = theColor, .FullOpen = True}
                    If theDialog.ShowDialog() <> DialogResult.OK Then Return False
                    theColor = theDialog.Color
                    Return True
                End Using
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- selecting colour operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>Shows the images of theImageList with their keys; returns the chosen key, "" on cancel. theKey is preselected.</summary>
        Public Function DialogIconSelection(theImageList As ImageList, o2 As Object, theTitle As String, o4 As Object, o5 As Object, Optional theKey As String = Nothing, Optional b7 As Boolean = False, Optional b8 As Boolean = False) As String
            ' Declared before Try so the Finally block can reach it even when building the list
            ' fails.
            Dim theList As ListView = Nothing
            Try
                ' HideSelection off keeps the preselected icon marked while focus is elsewhere.
                theList = New ListView With {.View = View.LargeIcon, .LargeImageList = theImageList, .MultiSelect = False, .HideSelection = False}
                For Each theImageKey As String In theImageList.Images.Keys
                    ' Each key serves as item key, text and image key; only the item equal to
                    ' theKey is selected, so a Nothing or unknown theKey leaves none.
                    theList.Items.Add(theImageKey, theImageKey, theImageKey).Selected = (theImageKey = theKey)
                Next
                Using theForm As Form = NewDialog(theTitle, theList, 560, 420)
                    ' Double-click or Enter on an item closes the form with OK.
                    AddHandler theList.ItemActivate, Sub() theForm.DialogResult = DialogResult.OK
                    If theList.SelectedItems.Count > 0 Then theList.SelectedItems(0).EnsureVisible()
                    ' OK with no item selected returns "", as cancel does.
                    If theForm.ShowDialog() = DialogResult.OK AndAlso theList.SelectedItems.Count > 0 Then Return theList.SelectedItems(0).Text
                End Using
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- selecting icon operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            Finally
                ' The image list belongs to the caller.
                If theList IsNot Nothing Then theList.LargeImageList = Nothing
            End Try
            Return ""
        End Function

        ''' <summary>Picks one item of theItems (theSelected preselected); "" on cancel.</summary>
        Public Function DialogList(theTitle As String, theItems As IEnumerable(Of String), Optional o3 As Object = Nothing, Optional o4 As Object = Nothing, Optional theSelected As String = Nothing) As String
            Try
                Dim theList As New ListBox
                For Each theItem As String In theItems
                    theList.Items.Add(theItem)
                Next
                ' A theSelected that is not among the items leaves nothing selected.
                If theSelected IsNot Nothing Then theList.SelectedItem = theSelected
                Using theForm As Form = NewDialog(theTitle, theList, 320, 300)
                    ' A double-click confirms only when an item is selected, so a click on empty
                    ' space does nothing.
                    AddHandler theList.DoubleClick, Sub() If theList.SelectedItem IsNot Nothing Then theForm.DialogResult = DialogResult.OK
                    If theForm.ShowDialog() = DialogResult.OK AndAlso theList.SelectedItem IsNot Nothing Then Return theList.SelectedItem.ToString
                End Using
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- selecting item in list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
            Return ""
        End Function

        ''' <summary>
        ''' Two lists (name → "info]|[tag") in one window, a Nothing or empty list hidden. Returns the
        ''' tag of the entry picked, "" on cancel.
        ''' </summary>
        Public Function DialogDoubleList(theList1 As SortedList(Of String, String), theLabel1 As String, theTitle As String, theList2 As SortedList(Of String, String), theLabel2 As String) As String
            Try
                Using theDialog As New DialogListDouble
                    theDialog.Text = TitleOf(theTitle)
                    theDialog.LabelList1.Text = theLabel1
                    theDialog.LabelList2.Text = theLabel2
                    ' Each source list is paired with its list view so one loop fills both; a
                    ' Nothing list is skipped and its view stays empty.
                    For Each thePair In {Tuple.Create(theList1, theDialog.theListView1), Tuple.Create(theList2, theDialog.theListView2)}
                        If thePair.Item1 Is Nothing Then Continue For
                        For Each theEntry As KeyValuePair(Of String, String) In thePair.Item1
                            ' "12 KB]|[a7" gives info "12 KB" and tag "a7"; a value without the
                            ' separator yields one part, used as both info and tag; with several
                            ' separators the middle parts are ignored.
                            Dim theParts As String() = Split(theEntry.Value, "]|[")
                            Dim theItem As ListViewItem = thePair.Item2.Items.Add(theEntry.Key)
                            theItem.SubItems.Add(theParts(0))
                            ' The tag, not the name shown, is what the function returns.
                            theItem.Tag = theParts(theParts.Length - 1)
                        Next
                    Next
                    ' An empty list's panel is collapsed, leaving the other list the whole window.
                    If theDialog.theListView1.Items.Count <= 0 Then theDialog.SplitContainerDoubleList.Panel1Collapsed = True
                    If theDialog.theListView2.Items.Count <= 0 Then theDialog.SplitContainerDoubleList.Panel2Collapsed = True
                    If theDialog.ShowDialog() <> DialogResult.OK Then Return ""
                    ' chooseFirstList is 0 when nothing was picked, so OK then returns "".
                    Dim theList As ListView = If(theDialog.chooseFirstList = 1, theDialog.theListView1, If(theDialog.chooseFirstList = 2, theDialog.theListView2, Nothing))
                    If theList IsNot Nothing AndAlso theList.SelectedItems.Count > 0 Then Return CStr(theList.SelectedItems(0).Tag)
                End Using
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- selecting item in double list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
            Return ""
        End Function

        ''' <summary>One line of text (theDefault first); "" on cancel. theTitleSuffix is appended to the caption.</summary>
        Public Function DialogText(Optional thePrompt As String = Nothing, Optional theTitle As String = Nothing, Optional theDefault As String = Nothing, Optional o4 As Object = Nothing, Optional theTitleSuffix As String = Nothing, Optional b6 As Boolean = False) As String
            Try
                Dim theBox As New TextBox With {.Text = theDefault}
                ' The caption is the title or product name plus the suffix: "Notes" with "(copy)"
                ' gives "Notes (copy)"; the form grows by the 44-pixel prompt label when a prompt
                ' is given.
                Using theForm As Form = NewDialog(TitleOf(theTitle) & If(Len(theTitleSuffix) > 0, " " & theTitleSuffix, ""), theBox, 400, If(Len(thePrompt) > 0, 104, 60), thePrompt)
                    ' The text may be "" on OK too, so an empty return cannot tell an empty entry
                    ' from a cancel.
                    If theForm.ShowDialog() = DialogResult.OK Then Return theBox.Text
                End Using
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- entering text operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
            Return ""
        End Function

        ''' <summary>Multi-line text starting from theValue; True on OK with theValue set.</summary>
        Public Function DialogTextResult(ByRef theValue As String, Optional thePrompt As String = Nothing, Optional o3 As Object = Nothing, Optional b4 As Boolean = False, Optional o5 As Object = Nothing, Optional o6 As Object = Nothing) As Boolean
            Try
                ' AcceptsReturn lets Enter start a new line instead of pressing the form's OK
                ' button.
                Dim theBox As New TextBox With {.Multiline = True, .AcceptsReturn = True, .ScrollBars = ScrollBars.Vertical, .Text = theValue}
                ' No title is passed, so the caption is the product name.
                Using theForm As Form = NewDialog(Nothing, theBox, 440, 240, thePrompt)
                    If theForm.ShowDialog() <> DialogResult.OK Then Return False
                End Using
                theValue = theBox.Text
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- entering text operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>Two masked fields (a value and its confirmation, labelled theLabel2); OK only when both are equal.</summary>
        Public Function DialogTextTextResult(ByRef theValue1 As String, ByRef theValue2 As String, Optional o3 As Object = Nothing, Optional o4 As Object = Nothing, Optional o5 As Object = Nothing, Optional o6 As Object = Nothing, Optional o7 As Object = Nothing, Optional thePrompt As String = Nothing, Optional theLabel2 As String = Nothing) As Boolean
            Try
                ' TabIndex 0 and 1 make Tab go from the first field to the confirmation.
                Dim theBox1 As New TextBox With {.UseSystemPasswordChar = True, .Text = theValue1, .Dock = DockStyle.Top, .TabIndex = 0}
                Dim theBox2 As New TextBox With {.UseSystemPasswordChar = True, .Text = theValue2, .Dock = DockStyle.Top, .TabIndex = 1}
                Dim theBody As New Panel With {.Padding = New Padding(6, 0, 6, 0)}
                ' Added in reverse of screen order: theBox1, added last, sits at the top, then the
                ' label, then theBox2.
                theBody.Controls.Add(theBox2)
                theBody.Controls.Add(New Label With {.Text = theLabel2, .Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.BottomLeft})
                theBody.Controls.Add(theBox1)
                ' Built here rather than through NewDialog because the OK button that AddOkCancel
                ' returns is needed.
                Using theForm As New Form With {.Text = Application.ProductName, .ClientSize = New Size(400, 160)}
                    Dim okButton As Button = AddOkCancel(theForm, theBody, thePrompt)
                    ' OK is enabled only while both texts are equal.
                    Dim checkEqual As EventHandler = Sub() okButton.Enabled = (theBox1.Text = theBox2.Text)
                    AddHandler theBox1.TextChanged, checkEqual
                    AddHandler theBox2.TextChanged, checkEqual
                    ' Run once for the starting values, so OK begins disabled when theValue1 and
                    ' theValue2 differ.
                    checkEqual(Nothing, Nothing)
                    If theForm.ShowDialog() <> DialogResult.OK Then Return False
                End Using
                ' Both values are written back only on OK.
                theValue1 = theBox1.Text
                theValue2 = theBox2.Text
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- entering texts operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>Whole number between theMin and theMax (no maximum when theMax &lt; theMin); True on OK with theValue set.</summary>
        Public Function DialogValue(ByRef theValue As Integer, theTitle As String, thePrompt As String, Optional theDefault As Integer = 0, Optional theMin As Integer = 0, Optional theMax As Integer = -1) As Boolean
            Try
                ' NumericUpDown bounds are Decimal; the default theMax of -1 is under the default
                ' theMin of 0, so there is no practical maximum.
                Dim theNumber As New NumericUpDown With {.Minimum = theMin, .Maximum = If(theMax < theMin, Integer.MaxValue, theMax)}
                ' The default is clamped into range: theDefault 0 with theMin 5 starts at 5.
                theNumber.Value = Math.Min(Math.Max(theDefault, theNumber.Minimum), theNumber.Maximum)
                Using theForm As Form = NewDialog(theTitle, theNumber, 320, If(Len(thePrompt) > 0, 104, 60), thePrompt)
                    If theForm.ShowDialog() <> DialogResult.OK Then Return False
                End Using
                ' The value fits in an Integer because both bounds came from Integer values.
                theValue = CInt(theNumber.Value)
                Return True
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- entering value operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return False
            End Try
        End Function

        ''' <summary>Inserts the content of a text file the user picks at the caret of theTextBox.</summary>
        Public Sub InsertNotesFromFile(theTextBox As TextBox)
            Try
                ' The filter offers text files first, then all files; no start path is given, so
                ' the dialog opens where it chooses.
                Dim theFile As String = DialogFileOpen(DlgText("Text files", "Fichiers texte") & " (*.txt)|*.txt|" & DlgText("All files", "Tous les fichiers") & " (*.*)|*.*", ".txt", Nothing, Nothing)
                ' SelectedText replaces any selected text, or inserts at the caret when nothing is
                ' selected.
                If Len(theFile) > 0 AndAlso File.Exists(theFile) Then theTextBox.SelectedText = File.ReadAllText(theFile)
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- inserting notes from file operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
            End Try
        End Sub

    End Module

End Namespace
