Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared by the tests: a clean preferences folder (HOME is set by test.runsettings), access to the
''' form's private members, answers to the modal dialogs a call opens, and typing into a grid's cell.
''' </summary>
Public Module TestSupport

    Public ReadOnly PrefsDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "StockPosition")
    Private answering As Timer = Nothing

    ''' <summary>
    ''' Deletes the program's preferences folder and returns a new empty scratch folder. The home's
    ''' Desktop folder is made, since Mono's file dialogs fall back to it.
    ''' </summary>
    Public Function FreshStart() As String
        If answering IsNot Nothing Then answering.Stop()
        If Directory.Exists(PrefsDir) Then Directory.Delete(PrefsDir, True)
        Directory.CreateDirectory(Path.Combine(Path.GetDirectoryName(PrefsDir), "Desktop"))
        Dim theDir As String = Path.Combine(Path.GetTempPath(), "sp-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(theDir)
        Return theDir
    End Function

    ''' <summary>A new main window, shown and loaded as the program does at start.</summary>
    Public Function StartMainForm() As StockPosition.MainForm
        Dim theForm As New StockPosition.MainForm()
        theForm.Show()
        Application.DoEvents()
        Return theForm
    End Function

    Private Const AnyMember As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Function CallPrivate(target As Object, name As String, ParamArray args() As Object) As Object
        Dim theMethod As MethodInfo = target.GetType().GetMethods(AnyMember).First(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length)
        Return theMethod.Invoke(target, args)
    End Function

    Public Function GetPrivate(target As Object, name As String) As Object
        Dim theProperty As PropertyInfo = target.GetType().GetProperty(name, AnyMember)
        If theProperty IsNot Nothing Then Return theProperty.GetValue(target)
        Return target.GetType().GetField(name, AnyMember).GetValue(target)
    End Function

    ''' <summary>Answers, in order, the modal dialogs that the next calls open: each action gets one dialog.</summary>
    Public Sub Answer(ParamArray actions() As Action(Of Form))
        Dim pending As New Queue(Of Action(Of Form))(actions)
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        If answering IsNot Nothing Then answering.Stop()
        answering = New Timer With {.Interval = 100}
        AddHandler answering.Tick, Sub()
                                       If pending.Count = 0 Then answering.Stop() : Return
                                       For Each theDialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If theDialog.Modal AndAlso theDialog.Visible AndAlso seen.Add(theDialog) Then
                                               ' A dialog the test did not expect is closed, so that the test fails instead of hanging.
                                               Try
                                                   pending.Dequeue()(theDialog)
                                               Catch
                                                   theDialog.Close()
                                               End Try
                                               Exit For
                                           End If
                                       Next
                                   End Sub
        answering.Start()
    End Sub

    ''' <summary>Types theText into a cell as a user does, then moves to another cell of the same row.</summary>
    Public Sub TypeCell(theGrid As DataGridView, row As Integer, column As Integer, theText As String)
        theGrid.CurrentCell = theGrid.Rows(row).Cells(column)
        theGrid.BeginEdit(True)
        theGrid.EditingControl.Text = theText
        theGrid.NotifyCurrentCellDirty(True)
        theGrid.CurrentCell = theGrid.Rows(row).Cells(If(column = 1, 2, 1))
    End Sub

    Public Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>The texts a message box holds: Mono's draws its text itself and keeps it in a private field.</summary>
    Public Function MessageTexts(theDialog As Form) As List(Of String)
        Return theDialog.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Select(Function(f) TryCast(f.GetValue(theDialog), String)).ToList()
    End Function

    ''' <summary>Clicks the dialog's button whose text, without its &amp;, is the one given.</summary>
    Public Function Press(buttonText As String) As Action(Of Form)
        Return Sub(theDialog) AllControls(theDialog).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = buttonText).PerformClick()
    End Function

    ''' <summary>Types a path into an open or save file dialog and accepts it.</summary>
    Public Function ChooseFile(thePath As String) As Action(Of Form)
        Return Sub(theDialog)
                   AllControls(theDialog).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() Is GetType(ComboBox)).Text = thePath
                   AllControls(theDialog).OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
               End Sub
    End Function

End Module
