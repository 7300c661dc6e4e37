Imports System.ComponentModel
Imports LibraryGlobal

Public Class LanguageTests

    ''' <summary>A fresh HOME and an empty store bound to a missing file in it.</summary>
    Private Function NewStore() As String
        ' Each store gets a unique temporary folder with HOME pointed at it, so the tests don't
        ' share a language file.
        Dim theDir = Path.Combine(Path.GetTempPath(), "langtest-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(theDir)
        Environment.SetEnvironmentVariable("HOME", theDir)
        Dim theFile = Path.Combine(theDir, "Language", "Language.xml")
        ' The file does not exist yet, and loading must still succeed, giving an empty store.
        Assert.True(LanguageMgnt.LoadAppLanguage(theFile, False, theDir))
        Return theFile
    End Function

    <Fact>
    Public Sub MissingMessagesAreEmptyAndBRBreaksLines()
        ' With no store loaded at all, GetMessage gives an empty string rather than failing.
        LanguageMgnt.currentLanguage = Nothing
        Assert.Equal("", LanguageMgnt.GetMessage(100))
        NewStore()
        Assert.Equal("", LanguageMgnt.GetMessage(100))
        Assert.Equal("", LanguageMgnt.GetFormMessage("MainForm", 50, Nothing, False))
        LanguageMgnt.currentLanguage.SetFormMessage("MainForm", 7, "a[BR]b", "France", True, False)
        ' [BR] in a stored text is read back as vbCrLf, so "a[BR]b" becomes a, CR LF, b.
        Assert.Equal("a" & vbCrLf & "b", LanguageMgnt.GetFormMessage("MainForm", 7))
    End Sub

    <Fact>
    Public Sub MissingFileLoadsEmptyThenWritesAndReloads()
        Dim theFile = NewStore()
        Assert.Equal(theFile, LanguageMgnt.currentLanguage.dataFile)
        Assert.Equal("France", LanguageMgnt.currentLanguage.currentCountry)
        ' This loads the library's own messages, which is where message 100, "localhost", comes
        ' from after the reload.
        LanguageMgnt.LoadAllLibraryLabels(False, False)
        LanguageMgnt.currentLanguage.SetFormMessage("MainForm", 3, "Options", "English", True, False)
        Assert.True(LanguageMgnt.WriteLanguageToFile(Nothing, True))

        ' Reloading from theFile checks that everything written survives the round trip through
        ' the file.
        Assert.True(LanguageMgnt.LoadAppLanguage(theFile, False, Nothing))
        ' English appears as a second country because a message was stored for it.
        Assert.Equal({"France", "English"}, LanguageMgnt.currentLanguage.GetCountries())
        Assert.Equal("localhost", LanguageMgnt.GetMessage(100))
        Assert.True(LanguageMgnt.SetDefaultLanguage("English"))
        Assert.Equal("Options", LanguageMgnt.GetFormMessage("MainForm", 3))
        Assert.False(LanguageMgnt.isFrenchLanguage())
    End Sub

    <Fact>
    Public Sub FormLabelsAreStoredAndReappliedPerLanguage()
        NewStore()
        ' The ToolTip is created inside theComponents, which goes to the label functions together
        ' with the form.
        Using theComponents As New Container, theForm As New Form, label As New Label, box As New TextBox, strip As New ToolStrip, grid As New DataGridView
            theForm.Name = "TestForm" : theForm.Text = "Titre"
            label.Name = "LabelA" : label.Text = "Bonjour"
            box.Name = "TextA" : box.Text = "donnée"
            Dim menu As New ToolStripDropDownButton("Fichier") With {.Name = "MenuA"}
            Dim subItem As New ToolStripMenuItem("Ouvrir") With {.Name = "ItemA", .ToolTipText = "Ouvrir un fichier"}
            menu.DropDownItems.Add(subItem)
            strip.Items.Add(menu)
            grid.Columns.Add("ColA", "Colonne")
            Dim tip As New ToolTip(theComponents)
            tip.SetToolTip(box, "Saisie")
            theForm.Controls.AddRange({label, box, strip, grid})
            ' With Nothing as the country, the form's current texts are stored under the current
            ' language, France.
            Assert.True(LanguageMgnt.GetObjectForm(theForm, theComponents, Nothing, False, False))

            theForm.Text = "Title" : label.Text = "Hello" : menu.Text = "File" : subItem.Text = "Open"
            subItem.ToolTipText = "Open a file" : grid.Columns(0).HeaderText = "Column" : tip.SetToolTip(box, "Entry")
            ' The same form read again under English stores the English texts.
            Assert.True(LanguageMgnt.GetObjectForm(theForm, theComponents, "English", False, False))
            Assert.True(LanguageMgnt.CheckCountryAndForm("English", "TestForm"))
            Assert.False(LanguageMgnt.CheckCountryAndForm("English", "OtherForm"))

            box.Text = "user data"
            ' The text box holds user data, not a label, so it keeps "user data" through each
            ' relabelling.
            Assert.True(LanguageMgnt.ReadLabelWindow(theForm, theComponents))
            Assert.Equal({"Titre", "Bonjour", "Fichier", "Ouvrir", "Ouvrir un fichier", "Colonne", "Saisie", "user data"},
                         {theForm.Text, label.Text, menu.Text, subItem.Text, subItem.ToolTipText, grid.Columns(0).HeaderText, tip.GetToolTip(box), box.Text})
            Assert.True(LanguageMgnt.currentLanguage.SetCountryUsing("English"))
            Assert.True(LanguageMgnt.ReadLabelWindow(theForm, theComponents))
            Assert.Equal({"Title", "Hello", "File", "Open", "Column", "Entry", "user data"},
                         {theForm.Text, label.Text, menu.Text, subItem.Text, grid.Columns(0).HeaderText, tip.GetToolTip(box), box.Text})
        End Using
    End Sub

    <Fact>
    Public Sub SetFormMessageAddsIfMissingAndOverwritesOnlyWhenAsked()
        NewStore()
        Dim store = LanguageMgnt.currentLanguage
        store.SetFormMessage("MainForm", 1, "a", "France", True, False)
        store.SetFormMessage("MainForm", 1, "b", "France", True, False)
        Assert.Equal("a", LanguageMgnt.GetFormMessage("MainForm", 1))
        ' A message is added only when the fifth argument is True, and an existing one is
        ' overwritten only when the sixth is also True.
        store.SetFormMessage("MainForm", 1, "b", "France", True, True)
        Assert.Equal("b", LanguageMgnt.GetFormMessage("MainForm", 1))
        store.SetFormMessage("MainForm", 2, "c", "France", False, True)
        ' With False for adding, message 2 is never stored and reads as empty.
        Assert.Equal("", LanguageMgnt.GetFormMessage("MainForm", 2))
    End Sub

    <Fact>
    Public Sub UnknownLanguageIsRefusedAndKeepsTheCurrentOne()
        NewStore()
        LanguageMgnt.LoadAllLibraryLabels()
        Assert.False(LanguageMgnt.currentLanguage.SetCountryUsing("Klingon"))
        Assert.False(LanguageMgnt.SetDefaultLanguage("Klingon"))
        ' A refused language leaves France in use.
        Assert.Equal("France", LanguageMgnt.currentLanguage.currentCountry)
    End Sub

End Class
