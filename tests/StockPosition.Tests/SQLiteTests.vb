Imports LibrarySQLite

''' <summary>
''' Each test works on its own database file in a new temporary folder, so no test sees another
''' test's rows, passwords or exported files.
''' </summary>
Public Class SQLiteTests

    ''' <summary>
    ''' The columns of ComponentsIn in table order without componentid, so that position 1 of each
    ''' returned list is quantity, 2 is indate and 3 is reason.
    ''' </summary>
    Private Const InList As String = "uniqid,quantity,indate,reason,supplier,cost,average,reminder,notes,created,changed"
    ''' <summary>
    ''' Tables that the CSV import passes over; the import test expects the target's Options to stay
    ''' empty even though the source had an Options record.
    ''' </summary>
    Private Shared ReadOnly Skip As String() = {"Options", "Properties", "OptionsProducts", "OptionsComponents"}
    ''' <summary>
    ''' Id columns that the import fills with new values, which is why the imported component and
    ''' inputs get ids different from the source's.
    ''' </summary>
    Private Shared ReadOnly Ids As String() = {"uniqid", "componentid", "productid"}
    ''' <summary>
    ''' Each entry pairs a column with a table, separated by "]|[", so the import can point that
    ''' column at the new id given in that table; the imported inputs are then found under the
    ''' component's new id.
    ''' </summary>
    Private Shared ReadOnly Links As String() = {"productid]|[Products", "componentid]|[Components"}

    ''' <summary>
    ''' Only the path is made: the folder exists but stock.db does not, which the missing-file test
    ''' checks after its reads.
    ''' </summary>
    Private Shared Function NewDb() As String
        ' A GUID in "N" format is 32 hex digits with no hyphens, so each call gets a folder name
        ' of its own and the file listing in the password test sees only that test's file.
        Dim theDir As String = Path.Combine(Path.GetTempPath(), "sqlitetests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(theDir)
        Return Path.Combine(theDir, "stock.db")
    End Function

    ''' <summary>The schema as src/MainForm.DatabaseBuild.vb BuildNewDatabase builds it.</summary>
    Private Shared Function BuildSchema(db As String, Optional pw As String = Nothing) As String
        ' Appended as the last column of both movement tables; its ON DELETE CASCADE is what
        ' removes a component's inputs when the component is deleted, and the reference is what
        ' makes an insert for a deleted component fail.
        Dim fk As String = "componentid,TEXT REFERENCES Components(componentid) ON DELETE CASCADE ON UPDATE CASCADE"
        ' Each table is written as "name,type" pairs joined by semicolons. Components has 22
        ' columns, which is the count the first test expects when reading one row with "*".
        Dim tables As New Dictionary(Of String, String) From {
            {"Properties", "title,TEXT;author,TEXT;password,TEXT;created,TEXT;changed,TEXT;opened,TEXT;notes,TEXT;version,TEXT"},
            {"Options", "columnlabel,TEXT;columnvalue,TEXT"}, {"OptionsProducts", "columnlabel,TEXT;columnvalue,TEXT"},
            {"OptionsComponents", "columnlabel,TEXT;columnvalue,TEXT"},
            {"Components", "componentid,TEXT NOT NULL PRIMARY KEY UNIQUE;namelabel,TEXT;barcode,TEXT;refinternal,TEXT;refexternal,TEXT;warehouse,TEXT;alertdate,TEXT;alertquantity,TEXT;categorymain,TEXT;categorysub,TEXT;photolink,TEXT;filelink,TEXT;urllink,TEXT;notes,TEXT;created,TEXT;changed,TEXT;opened,TEXT;icon,TEXT;color,TEXT;inputoptions,TEXT;outputoptions,TEXT;margin,TEXT"},
            {"ComponentsIn", "uniqid,TEXT;quantity,TEXT;indate,TEXT;reason,TEXT;supplier,TEXT;cost,TEXT;average,TEXT;reminder,TEXT;notes,TEXT;created,TEXT;changed,TEXT;" & fk},
            {"ComponentsOut", "uniqid,TEXT;quantity,TEXT;outdate,TEXT;autoout,TEXT;reason,TEXT;consumer,TEXT;cost,TEXT;average,TEXT;notes,TEXT;created,TEXT;changed,TEXT;" & fk}}
        For Each table As KeyValuePair(Of String, String) In tables
            Dim columns As New Dictionary(Of String, String)
            For Each column As String In table.Value.Split(";"c)
                ' Each pair is cut at its comma into name and type, so a type must hold no comma.
                ' A repeated column name makes Dictionary.Add throw.
                columns.Add(column.Split(","c)(0), column.Split(","c)(1))
            Next
            ' The optional password is passed to every table build, so on a file made with
            ' SetSQLiteDbPassword the schema is written encrypted.
            Assert.True(SQLiteData.BuildSQLiteTable(db, table.Key, columns, pw))
        Next
        Return db
    End Function

    ''' <summary>Adds a component (NULL color, as an unset one) and returns its id.</summary>
    Private Shared Function AddComponent(db As String, name As String, Optional pw As String = Nothing) As String
        ' The id is asked of the library for the Components table's componentid column; on a file
        ' that does not exist yet the library returns Nothing instead.
        Dim id As String = SQLiteData.BuildSQLiteUniqId(db, pw, "Components", "componentid")
        Assert.True(SQLiteData.SetSQListValues(db, pw, "Components", New Dictionary(Of String, String) From {
            {"componentid", id}, {"namelabel", name}, {"alertdate", "01/02/2030"}, {"color", Nothing}, {"margin", "5"}}))
        Return id
    End Function

    ''' <summary>
    ''' Records one input row for a component; alertdate, indate and the other columns not given are
    ''' left unset.
    ''' </summary>
    Private Shared Sub AddInput(db As String, componentId As String, quantity As String, reason As String, Optional pw As String = Nothing)
        Assert.True(SQLiteData.SetSQListValues(db, pw, "ComponentsIn", New Dictionary(Of String, String) From {
            {"uniqid", SQLiteData.BuildSQLiteUniqId(db, pw, "ComponentsIn", "componentid")}, {"quantity", quantity}, {"reason", reason}, {"componentid", componentId}}, False))
    End Sub

    <Fact>
    Public Sub ColumnContentHasThreeShapesInInsertionOrderWithNullAsEmpty()
        Dim db As String = BuildSchema(NewDb())
        ' zeta is added before alpha, so the joined read below must return insertion order, not
        ' name order.
        Dim a As String = AddComponent(db, "zeta"), b As String = AddComponent(db, "alpha")
        AddInput(db, a, "3", "r1") : AddInput(db, a, "1", "r2") : AddInput(db, b, "9", "r3")

        ' With "*" and a filter, the keys are column positions from 1: row(7) is alertdate,
        ' row(19) is color and row(22) is margin.
        Dim row As Dictionary(Of Integer, String) = SQLiteData.GetSQLiteColumnContent(db, Nothing, "Components", "*", "componentid", a)
        Assert.Equal(22, row.Count)
        Assert.Equal({a, "zeta", "", "01/02/2030", "", "5"}, {row(1), row(2), row(3), row(7), row(19), row(22)})
        ' One column with a filter gives one entry per matching row, in the order they were added:
        ' 3 then 1, with b's 9 excluded.
        Assert.Equal({"3", "1"}, SQLiteData.GetSQLiteColumnContent(db, Nothing, "ComponentsIn", "quantity", "componentid", a).Values)
        ' With no filter every row is returned, and each value is its columns joined by "]|[": id,
        ' then "]|[", then the name.
        Assert.Equal({a & "]|[zeta", b & "]|[alpha"}, SQLiteData.GetSQLiteColumnContent(db, Nothing, "Components", "componentid,namelabel").Values)
        ' A filter that matches nothing gives an empty dictionary, whereas a missing table gives
        ' Nothing (see the next test).
        Assert.Empty(SQLiteData.GetSQLiteColumnContent(db, Nothing, "Components", "*", "componentid", "none"))

        ' Rows are keyed 1, 2, … and each holds one object per requested column, in InList order.
        Dim list As Dictionary(Of Integer, List(Of Object)) = SQLiteData.GetSQLiteColumnContentList(db, Nothing, "ComponentsIn", InList, "componentid", a)
        Assert.Equal({1, 2}, list.Keys)
        ' Row 2 is a's second input: quantity "1", indate unset and so empty, reason "r2", which
        ' gives "1,,r2".
        Assert.Equal("1,,r2", String.Join(",", list(2).Skip(1).Take(3)))
        ' The returned lists can take values of another type; the count read right after shows the
        ' table still holds its three rows.
        list(2)(1) = 1D                                                     ' callers overwrite items
        Assert.Equal(3, SQLiteData.GetSQLiteColumnContentList(db, Nothing, "ComponentsIn", "uniqid,componentid").Count)
    End Sub

    <Fact>
    Public Sub PropertiesAreReplacedComponentsInsertedAndOptionRecordsReplaced()
        Dim db As String = BuildSchema(NewDb())
        ' An existing but empty table gives an empty dictionary, not Nothing.
        Assert.Empty(SQLiteData.GetSQLiteTableContent(db, Nothing, "Properties"))
        Dim props As New Dictionary(Of String, String) From {{"title", "T1"}, {"author", "me"}, {"password", ""}, {"created", "c"}, {"changed", "ch"}, {"opened", "o"}, {"notes", Nothing}, {"version", "v1"}}
        Assert.True(SQLiteData.SetSQListValues(db, Nothing, "Properties", props))
        props("title") = "T2"
        ' The second write to Properties replaces the first row rather than adding one, so exactly
        ' one title remains and it is T2.
        Assert.True(SQLiteData.SetSQListValues(db, Nothing, "Properties", props))
        ' Values come back in column order, and notes, written as Nothing, comes back as an empty
        ' string.
        Assert.Equal({"T2", "me", "", "c", "ch", "o", "", "v1"}, SQLiteData.GetSQLiteTableContent(db, Nothing, "Properties").Values)
        Assert.Single(SQLiteData.GetSQLiteColumnContent(db, Nothing, "Properties", "title"))

        AddComponent(db, "one") : AddComponent(db, "two")                 ' keyed table: plain inserts
        Assert.Equal(2, SQLiteData.GetSQLiteColumnContent(db, Nothing, "Components", "namelabel").Count)

        ' With True the label/value pairs replace the stored set: after writing a=1, b=2 and then
        ' a=3, c=4, only a=3 and c=4 remain and b is gone.
        Assert.True(SQLiteData.SetSQListRecords(db, Nothing, "Options", New Dictionary(Of String, String) From {{"a", "1"}, {"b", "2"}}, "columnlabel", "columnvalue", True))
        Assert.True(SQLiteData.SetSQListRecords(db, Nothing, "Options", New Dictionary(Of String, String) From {{"a", "3"}, {"c", "4"}}, "columnlabel", "columnvalue", True))
        ' With True the result maps each columnlabel to its columnvalue.
        Dim options As Dictionary(Of String, String) = SQLiteData.GetSQLiteTableContentList(db, Nothing, "Options", True)
        Assert.Equal({"a", "c"}, options.Keys)
        Assert.Equal({"3", "4"}, options.Values)
    End Sub

    <Fact>
    Public Sub UpdateAndDeleteFollowTheFilterAndCascade()
        Dim db As String = BuildSchema(NewDb())
        Dim a As String = AddComponent(db, "a"), b As String = AddComponent(db, "b")
        AddInput(db, a, "1", "x") : AddInput(db, b, "2", "y")

        ' The single-column form; the next line uses the dictionary form to set several columns on
        ' one row.
        Assert.True(SQLiteData.SQLiteUpdateRecord(db, Nothing, "Components", "namelabel", "A", "componentid", a))
        Assert.True(SQLiteData.SQLiteUpdateRecord(db, Nothing, "Components", New Dictionary(Of String, String) From {{"warehouse", "W"}, {"margin", "7"}}, "componentid", b))
        ' An update whose filter matches no row returns False, unlike a delete that matches
        ' nothing.
        Assert.False(SQLiteData.SQLiteUpdateRecord(db, Nothing, "Components", "namelabel", "x", "componentid", "none"))
        ' a's warehouse was never set, so its joined value ends in an empty part after the last
        ' "]|[".
        Assert.Equal({a & "]|[A]|[", b & "]|[b]|[W"}, SQLiteData.GetSQLiteColumnContent(db, Nothing, "Components", "componentid,namelabel,warehouse").Values)

        ' With a filter only a's opened changes; b's stays empty.
        Assert.True(SQLiteData.SetSQListValuesUpdate(db, Nothing, "Components", "opened", "d1", "componentid", a))
        Assert.Equal({"d1", ""}, SQLiteData.GetSQLiteColumnContent(db, Nothing, "Components", "opened").Values)
        ' Passing Nothing for both filter arguments updates every row.
        Assert.True(SQLiteData.SetSQListValuesUpdate(db, Nothing, "Components", "opened", "d2", Nothing, Nothing))
        Assert.Equal({"d2", "d2"}, SQLiteData.GetSQLiteColumnContent(db, Nothing, "Components", "opened").Values)

        Assert.True(SQLiteData.SQLiteDeleteRecord(db, Nothing, "ComponentsIn", "uniqid", "none"))   ' ran, no row
        ' Deleting component a also removes its input through the cascade, so only b's input
        ' remains.
        Assert.True(SQLiteData.SQLiteDeleteRecord(db, Nothing, "Components", "componentid", a))
        Assert.Equal({b}, SQLiteData.GetSQLiteColumnContent(db, Nothing, "ComponentsIn", "componentid").Values)   ' cascade
        ' Inserting an input for the deleted component is refused by the foreign key and returns
        ' False.
        Assert.False(SQLiteData.SetSQListValues(db, Nothing, "ComponentsIn", New Dictionary(Of String, String) From {{"uniqid", "u"}, {"componentid", a}}, False))
    End Sub

    <Fact>
    Public Sub MissingFileOrTableGivesNothingOrFalse()
        Dim db As String = NewDb()
        ' On a missing file every read returns Nothing and every check returns False, and none of
        ' these calls creates the file.
        Assert.Null(SQLiteData.GetSQLiteTableContent(db, Nothing, "Properties"))
        Assert.Null(SQLiteData.BuildSQLiteUniqId(db, Nothing, "Components", "componentid"))
        Assert.False(SQLiteData.CheckSQLitePasswordIsNeed(db))
        Assert.False(File.Exists(db))
        BuildSchema(db)
        ' Building a table that already exists returns False.
        Assert.False(SQLiteData.BuildSQLiteTable(db, "Options", New Dictionary(Of String, String) From {{"a", "TEXT"}}))
        Assert.Null(SQLiteData.GetSQLiteColumnContent(db, Nothing, "Products", "*", "productid", "1"))
        Assert.Null(SQLiteData.GetSQLiteColumnContentList(db, Nothing, "Products", "*"))
        ' The name is singular and matches no table, so the result is Nothing.
        Assert.Null(SQLiteData.GetSQLiteTableContentList(db, Nothing, "OptionsProduct"))
        Assert.False(SQLiteData.SQLiteUpdateRecord(db, Nothing, "Products", "namelabel", "x", "productid", "1"))
        Assert.False(SQLiteData.SQLiteDeleteRecord(db, Nothing, "Products", "productid", "1"))
        ' An empty export folder makes the export return False.
        Assert.False(SQLiteData.SQLiteExportCSV(db, Nothing, ""))
        ' A source folder that does not exist makes the import return False.
        Assert.False(SQLiteData.SQLiteImportCSV(db, Nothing, Path.GetDirectoryName(db) & "/none", ";", Skip, Ids, Links))
    End Sub

    <Fact>
    Public Sub PasswordEncryptsRefusesAWrongOneAndCanBeChangedOrRemoved()
        Dim db As String = NewDb()
        ' The password is set while no file exists yet; its semicolon and double quote have to
        ' survive being passed through the connection.
        Assert.True(SQLiteData.SetSQLiteDbPassword(db, "s;e""cret"))
        BuildSchema(db, "s;e""cret")
        Dim a As String = AddComponent(db, "a", "s;e""cret")
        ' A plain SQLite file starts with the ASCII text "SQLite format 3"; reading the first 15
        ' bytes and finding anything else shows the pages are encrypted.
        Dim header As String = Text.Encoding.ASCII.GetString(File.ReadAllBytes(db), 0, 15)
        Assert.NotEqual("SQLite format 3", header)                      ' encrypted
        Assert.True(SQLiteData.CheckSQLitePasswordIsNeed(db))
        ' Reading without the password gives Nothing, the same as a missing table.
        Assert.Null(SQLiteData.GetSQLiteTableContent(db, Nothing, "Properties"))
        Assert.False(SQLiteData.SetSQLiteDbPassword(db, "other"))           ' only on a new file

        ' The byte copy shows that the failed writes and the failed password change below leave
        ' the file exactly as it was.
        Dim before As Byte() = File.ReadAllBytes(db)
        Assert.False(SQLiteData.SetSQListValues(db, "wrong", "Properties", New Dictionary(Of String, String) From {{"title", "x"}}))
        Assert.False(SQLiteData.SQLiteUpdateRecord(db, "wrong", "Components", "namelabel", "x", "componentid", a))
        Assert.False(SQLiteData.ChangeSQLiteDbPassword(db, "wrong", "x"))
        Assert.Equal(before, File.ReadAllBytes(db))

        ' After the change the old password no longer opens the file and the new one reads the
        ' same row.
        Assert.True(SQLiteData.ChangeSQLiteDbPassword(db, "s;e""cret", "new"))
        Assert.Null(SQLiteData.GetSQLiteColumnContent(db, "s;e""cret", "Components", "namelabel"))
        Assert.Equal({"a"}, SQLiteData.GetSQLiteColumnContent(db, "new", "Components", "namelabel").Values)
        ' An empty new password removes the encryption, so the file then reads with Nothing.
        Assert.True(SQLiteData.ChangeSQLiteDbPassword(db, "new", ""))
        Assert.False(SQLiteData.CheckSQLitePasswordIsNeed(db))
        Assert.Equal({"a"}, SQLiteData.GetSQLiteColumnContent(db, Nothing, "Components", "namelabel").Values)
        ' On an unencrypted file Nothing is accepted as the old password, and the file is
        ' encrypted again.
        Assert.True(SQLiteData.ChangeSQLiteDbPassword(db, Nothing, "again"))
        Assert.True(SQLiteData.CheckSQLitePasswordIsNeed(db))
        ' After all the password changes the folder holds only stock.db, with no temporary or
        ' leftover copies beside it.
        Assert.Equal({"stock.db"}, Directory.GetFiles(Path.GetDirectoryName(db)).Select(Function(f) Path.GetFileName(f)))
    End Sub

    <Fact>
    Public Sub ExportedCsvImportsIntoAnotherDatabaseWithNewIds()
        Dim db As String = BuildSchema(NewDb())
        ' The name holds a semicolon, double quotes and a line feed, so the CSV must quote the
        ' field and double its quotes.
        Dim a As String = AddComponent(db, "semi;colon ""quoted""" & vbLf & "two lines")
        ' The semicolon in the reason checks that quoting works in the movement tables too.
        AddInput(db, a, "4", "r;1") : AddInput(db, a, "6", "r2")
        Assert.True(SQLiteData.SetSQListRecords(db, Nothing, "Options", New Dictionary(Of String, String) From {{"k", "v"}}, "columnlabel", "columnvalue"))
        Dim dir As String = Path.Combine(Path.GetDirectoryName(db), "export")
        Directory.CreateDirectory(dir)

        ' Every table is written to its own file, named after the table with a .csv extension.
        Assert.True(SQLiteData.SQLiteExportCSV(db, Nothing, dir))
        ' ReadAllLines breaks at the line feed inside the quoted name, so lines(1) holds only the
        ' id and the first part of the name.
        Dim lines As String() = File.ReadAllLines(Path.Combine(dir, "Components.csv"))
        Assert.StartsWith("componentid;namelabel;barcode;", lines(0))
        ' For example, semi;colon "quoted" is written as "semi;colon ""quoted"": wrapped in
        ' quotes, with each inner quote doubled.
        Assert.Equal(a & ";""semi;colon """"quoted""""", lines(1))
        Assert.True(SQLiteData.SQLiteExportXML(db, Nothing, dir, Nothing, True))
        ' Between them, the two modes write stock.xml, named after the database, and
        ' ComponentsIn.xml, named after the table.
        Assert.True(SQLiteData.SQLiteExportXML(db, Nothing, dir, Nothing, False))
        Assert.True(File.Exists(Path.Combine(dir, "stock.xml")) AndAlso File.Exists(Path.Combine(dir, "ComponentsIn.xml")))

        ' The target is encrypted, so the import has to open it with its password.
        Dim target As String = BuildSchema(NewDb(), "pw")
        Assert.True(SQLiteData.SQLiteImportCSV(target, "pw", dir, ";", Skip, Ids, Links))
        Dim component As Dictionary(Of Integer, String) = SQLiteData.GetSQLiteColumnContent(target, "pw", "Components", "componentid,namelabel")
        ' The joined value is split at the first "]|[" to get the id the import assigned.
        Dim newId As String = component(1).Split({"]|["}, StringSplitOptions.None)(0)
        Assert.NotEqual(a, newId)
        ' The name comes back unchanged, line feed included, so quoting and unquoting match.
        Assert.Equal(newId & "]|[semi;colon ""quoted""" & vbLf & "two lines", component(1))
        Dim inputs As Dictionary(Of Integer, List(Of Object)) = SQLiteData.GetSQLiteColumnContentList(target, "pw", "ComponentsIn", "uniqid,quantity,reason", "componentid", newId)
        ' Column 0 (uniqid) is dropped from each row, leaving quantity and reason of both inputs
        ' in the order they were added.
        Assert.Equal({"4", "r;1", "6", "r2"}, inputs.Values.SelectMany(Function(r) r.Skip(1)).Select(Function(v) CStr(v)))
        ' The source's first uniqid is absent from the target, so the inputs received new ids.
        Assert.DoesNotContain(SQLiteData.GetSQLiteColumnContent(db, Nothing, "ComponentsIn", "uniqid").Values.First(), inputs.Values.Select(Function(r) CStr(r(0))))
        Assert.Empty(SQLiteData.GetSQLiteTableContentList(target, "pw", "Options"))     ' skipped
    End Sub

End Class
