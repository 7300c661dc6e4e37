Imports LibraryGlobal

Public Class CoreTests

    ''' <summary>
    ''' The GUID in format N gives each call a new folder, so no test reads files another test left
    ''' behind.
    ''' </summary>
    Private Shared Function NewTempDir() As String
        Dim theDir As String = Path.Combine(Path.GetTempPath(), "coretests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(theDir)
        Return theDir
    End Function

    <Fact>
    Public Sub PreferencesAreReadBackAfterReopen()
        Dim theDir As String = NewTempDir()
        Assert.True(PreferencesMgnt.ChangePrefsDirectory(FileSystemLib.CheckPath(theDir)))
        PreferencesMgnt.SetPreferences("LastDatabase", "/data/stock.db")      ' default section
        PreferencesMgnt.SetPreferences("ButtonStatusTraceActivate", False, "Global")
        PreferencesMgnt.SetPreferences("SplitMainForm", 321, "Splitter")
        PreferencesMgnt.SetPreferences("Label1", CType(Nothing, String), "Licence")

        ' Pointing at the same folder a second time makes the reads below come from what was
        ' stored, not from values still held from the writes.
        Assert.True(PreferencesMgnt.ChangePrefsDirectory(FileSystemLib.CheckPath(theDir)))
        ' The value written without a section is read from Global, the section the test expects as
        ' the default.
        Assert.Equal("/data/stock.db", PreferencesMgnt.GetPreferences("LastDatabase", "x", "Global"))
        Assert.False(PreferencesMgnt.GetPreferences("ButtonStatusTraceActivate", True, "Global"))
        Assert.Equal(321, PreferencesMgnt.GetPreferences("SplitMainForm", 5, "Splitter"))
        Assert.Equal(5, PreferencesMgnt.GetPreferences("SplitMainForm", 5))              ' other section
        ' A Nothing string written to the Licence section is expected back as Nothing, not as an
        ' empty string.
        Assert.Null(PreferencesMgnt.GetPreferences("Label1", CType(Nothing, String), "Licence"))
        Assert.Equal(7, PreferencesMgnt.GetPreferences("LastDatabase", 7))               ' not an Integer
        Assert.True(PreferencesMgnt.GetPreferences("LastDatabase", True))                ' not a Boolean
    End Sub

    <Fact>
    Public Sub RecentFilesAreOrderedUniqueCappedAndPrefixed()
        ' The recent-file list starts empty in a fresh folder, so only the eight adds below shape
        ' it.
        Assert.True(PreferencesMgnt.ChangePrefsDirectory(NewTempDir()))
        For i As Integer = 1 To 7
            PreferencesMgnt.AddRecentFile("/d/f" & i & ".db", Nothing)
        Next
        ' Re-adding f5 moves it to the top without a second entry. With seven files and five menu
        ' slots the order becomes f5, f7, f6, f4, f3, and f1 and f2 fall out.
        PreferencesMgnt.AddRecentFile("/d/f5.db", Nothing)

        Using theForm As New Form()
            Dim theMenu As New MenuStrip()
            Dim theFileMenu As New ToolStripMenuItem("File")
            For i As Integer = 1 To 5
                theFileMenu.DropDownItems.Add(New ToolStripMenuItem("RecentFile" & i) With {.Name = "FileMenuRecentFile" & i})
            Next
            theFileMenu.DropDownItems.Add(New ToolStripSeparator() With {.Name = "FileMenuSepRecentFile"})
            theMenu.Items.Add(theFileMenu)
            theForm.Controls.Add(theMenu)

            ' LoadRecentFiles finds the slots by the prefix plus 1 to 5 and by the separator's
            ' name, which is why the items are named that way.
            PreferencesMgnt.LoadRecentFiles(theForm, "FileMenuRecentFile", "FileMenuSepRecentFile")
            Dim texts As String() = Enumerable.Range(1, 5).Select(Function(i) theFileMenu.DropDownItems("FileMenuRecentFile" & i).Text).ToArray()
            Assert.Equal({"&1 /d/f5.db", "&2 /d/f7.db", "&3 /d/f6.db", "&4 /d/f4.db", "&5 /d/f3.db"}, texts)

            ' The menu text carries an access key and a space, so "&2 /d/f7.db" loses its first
            ' three characters to give back the path used as the key.
            Dim theKey As String = texts(1).Substring(3)
            Assert.Equal("/d/f7.db", PreferencesMgnt.GetRecentFile(theKey))
            ' Passing False gives only the file name, without the folder.
            Assert.Equal("f7.db", PreferencesMgnt.GetRecentFile(theKey, False))
            Assert.Equal("", PreferencesMgnt.GetRecentFile("/d/f1.db"))                  ' pushed out

            PreferencesMgnt.RemoveRecentFile(theKey)
            PreferencesMgnt.LoadRecentFiles(theForm, "FileMenuRecentFile", "FileMenuSepRecentFile")
            ' Once f7 is removed, the entries below it move up one place, so f6 becomes the second
            ' item.
            Assert.Equal("&2 /d/f6.db", theFileMenu.DropDownItems("FileMenuRecentFile2").Text)
        End Using
    End Sub

    <Fact>
    Public Sub CheckPathAddsOneSeparatorAndCreatesNothing()
        Dim thePath As String = Path.Combine(Path.GetTempPath(), "coretests-none-" & Guid.NewGuid().ToString("N"))
        ' CheckPath is given False and Nothing, and the folder is not expected to exist
        ' afterwards. A second call on a path that already ends with a separator returns it
        ' unchanged.
        Dim checkedPath As String = FileSystemLib.CheckPath(thePath, False, Nothing)
        Assert.Equal(thePath & Path.DirectorySeparatorChar, checkedPath)
        Assert.Equal(checkedPath, FileSystemLib.CheckPath(checkedPath))
        Assert.False(Directory.Exists(thePath))
    End Sub

    <Fact>
    Public Sub CopyTheFileCreatesFolderAndKeepsBackupOfTarget()
        Dim theDir As String = NewTempDir()
        Dim theSource As String = Path.Combine(theDir, "source.xml")
        Dim theTarget As String = Path.Combine(theDir, "Language", "Language.xml")
        File.WriteAllText(theSource, "old")
        ' The first copy creates the Language folder. The second copy keeps the old target as
        ' Language.sav, with the extension replaced by the one given.
        Assert.True(FileSystemLib.CopyTheFile(theSource, theTarget, True, True, "sav"))
        File.WriteAllText(theSource, "new")
        Assert.True(FileSystemLib.CopyTheFile(theSource, theTarget, True, True, "sav"))
        Assert.Equal("new", File.ReadAllText(theTarget))
        Assert.Equal("old", File.ReadAllText(Path.Combine(theDir, "Language", "Language.sav")))
        ' A missing source gives False rather than an exception.
        Assert.False(FileSystemLib.CopyTheFile(Path.Combine(theDir, "missing"), theTarget))
    End Sub

    <Fact>
    Public Sub StringToDecimalAcceptsBothSeparators()
        Assert.Equal(1.5D, StringMgnt.StringToDecimal("1.5"))
        Assert.Equal(1.5D, StringMgnt.StringToDecimal("1,5"))
        ' When both signs appear, the test expects the last one to be the decimal separator and
        ' the earlier one to group thousands. A space also groups thousands, and text that is not
        ' a number, or Nothing, gives 0.
        Assert.Equal(1234.56D, StringMgnt.StringToDecimal("1,234.56"))
        Assert.Equal(-1234.56D, StringMgnt.StringToDecimal("-1 234,56"))
        Assert.Equal(0D, StringMgnt.StringToDecimal("abc"))
        Assert.Equal(0D, StringMgnt.StringToDecimal(Nothing))
    End Sub

    <Fact>
    Public Sub CryptRoundTripsAndRefusesBadInput()
        Dim theCipher As String = CryptMgnt.GenericCrypt("pass word", "StockPosition2017")
        Assert.NotEqual("pass word", theCipher)
        Assert.Equal("pass word", CryptMgnt.GenericUnCrypt(theCipher, "StockPosition2017"))
        Assert.Equal("", CryptMgnt.GenericUnCrypt(CryptMgnt.GenericCrypt("", "k"), "k"))
        Assert.Equal("", CryptMgnt.GenericUnCrypt("not base64 !", "k"))
        ' Text that is valid Base64 but was not made by GenericCrypt with this key must also give
        ' an empty string, not an exception.
        Assert.Equal("", CryptMgnt.GenericUnCrypt("AAAA", "k"))
    End Sub

    <Fact>
    Public Sub LicenceAcceptsNothingAndProgramIsNotRunningElsewhere()
        Dim theFile As String = Path.Combine(NewTempDir(), "Licence.lic")
        File.WriteAllText(theFile, "any key")
        Dim theLicence As New LicenceKeyManagement.ClassLicence(False, False)
        ' The key file opens with any text in it, but CheckLicence still refuses that content.
        Assert.True(theLicence.OpenKeys(theFile, False))
        Assert.False(theLicence.CheckLicence("StockPosition", True))
        Assert.False(New AppMgnt.DetectUsing().CheckUsing())
    End Sub

    <Fact>
    Public Sub ErrorListStateFollowsAddedEntries()
        Dim theButton As New ToolStripStatusLabel() With {.Enabled = False}
        ' errorButtonDisplay and theErrorList are shared state, so they are set here and reset at
        ' the end to keep other tests unaffected.
        ErrorListMgnt.errorButtonDisplay = theButton
        ErrorListMgnt.theErrorList.Clear()
        ErrorListMgnt.AddError("Test- logged only|detail", False, False, False, False)
        Assert.False(ErrorListMgnt.theErrorList.stateErrorList())
        ' The entry is added from a worker task with its last two flags True. Only then does the
        ' list state turn True and the status button become enabled, while the entry logged only
        ' left the state False.
        Threading.Tasks.Task.Run(Sub() ErrorListMgnt.AddError("Test- from a worker|detail", False, False, True, True)).Wait()
        Assert.True(ErrorListMgnt.theErrorList.stateErrorList())
        Assert.True(theButton.Enabled)
        ErrorListMgnt.theErrorList.Clear()
        ErrorListMgnt.errorButtonDisplay = Nothing
    End Sub

End Class
