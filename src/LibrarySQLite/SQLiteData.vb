Imports System.Globalization
Imports System.IO
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.LibrarySQLite

    ''' <summary>
    ''' The stock database: an SQLite file, encrypted by SQLCipher when it has a password, reached
    ''' through Mono.Data.Sqlite. Each call opens its own connection with foreign keys on and closes
    ''' it. Values are text, bound as parameters (NULL reads back as ""); table and column names are
    ''' the program's constants and go into the SQL text. Rows come back in insertion order. No member
    ''' throws: a failure (missing file or table, wrong password, SQL error) is logged and returns
    ''' False or Nothing.
    ''' </summary>
    Public Module SQLiteData

        Private Const FieldSeparator As String = "]|["
        Private ReadOnly theRandom As New Random()

#Region "Helpers"

        ''' <summary>Opens dbFile with its password (the file is created only when create is True).</summary>
        Private Function OpenDb(dbFile As String, password As String, Optional create As Boolean = False) As SqliteConnection
            Dim builder As New SqliteConnectionStringBuilder()
            builder.DataSource = dbFile
            builder.FailIfMissing = Not create
            Dim connection As New SqliteConnection(builder.ToString())
            ' The key is given apart from the connection string, which cannot hold every password
            ' (one with both ";" and a quote is refused).
            If Len(password) > 0 Then connection.SetPassword(password)
            Try
                connection.Open()
                Exec(connection, "PRAGMA foreign_keys = ON")
            Catch
                connection.Dispose()
                Throw
            End Try
            Return connection
        End Function

        ''' <summary>A command with the values bound as @p0, @p1, ... (Nothing as NULL).</summary>
        Private Function Command(connection As SqliteConnection, sql As String, values() As Object) As SqliteCommand
            Dim cmd As SqliteCommand = connection.CreateCommand()
            cmd.CommandText = sql
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        ''' <summary>Runs a statement and returns the number of rows it changed.</summary>
        Private Function Exec(connection As SqliteConnection, sql As String, ParamArray values() As Object) As Integer
            Using cmd As SqliteCommand = Command(connection, sql, values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>The rows of a query as a table of text columns, NULL as "".</summary>
        Private Function Query(connection As SqliteConnection, sql As String, ParamArray values() As Object) As DataTable
            Dim table As New DataTable()
            Using cmd As SqliteCommand = Command(connection, sql, values), reader As SqliteDataReader = cmd.ExecuteReader()
                For i As Integer = 0 To reader.FieldCount - 1
                    table.Columns.Add(reader.GetName(i))
                Next
                While reader.Read()
                    Dim fields(reader.FieldCount - 1) As Object
                    For i As Integer = 0 To reader.FieldCount - 1
                        fields(i) = If(reader.IsDBNull(i), "", Convert.ToString(reader.GetValue(i), CultureInfo.InvariantCulture))
                    Next
                    table.Rows.Add(fields)
                End While
            End Using
            Return table
        End Function

        ''' <summary>The columns of tableName, all rows or those where whereColumn = whereValue.</summary>
        Private Function SelectRows(dbFile As String, password As String, tableName As String, columns As String, whereColumn As String, whereValue As String) As DataTable
            Dim sql As String = "SELECT " & columns & " FROM " & tableName
            Using connection As SqliteConnection = OpenDb(dbFile, password)
                If Len(whereColumn) > 0 Then Return Query(connection, sql & " WHERE " & whereColumn & " = @p0 ORDER BY rowid", whereValue)
                Return Query(connection, sql & " ORDER BY rowid")
            End Using
        End Function

        ''' <summary>A name quoted for the SQL text (import names come from files).</summary>
        Private Function QuoteName(name As String) As String
            Return """" & name.Replace("""", """""") & """"
        End Function

        ''' <summary>Inserts one record whose column names are the dictionary keys.</summary>
        Private Sub Insert(connection As SqliteConnection, tableName As String, values As Dictionary(Of String, String))
            Dim marks As IEnumerable(Of String) = Enumerable.Range(0, values.Count).Select(Function(i) "@p" & i)
            Exec(connection, "INSERT INTO " & QuoteName(tableName) & " (" & String.Join(", ", values.Keys.Select(AddressOf QuoteName)) &
                 ") VALUES (" & String.Join(", ", marks) & ")", values.Values.ToArray())
        End Sub

        ''' <summary>A text id not yet in tableName.columnName: the time to the millisecond and four random hex digits.</summary>
        Private Function NewId(connection As SqliteConnection, tableName As String, columnName As String) As String
            Dim id As String
            Do
                id = Now.ToString("yyyyMMddHHmmssfff", CultureInfo.InvariantCulture) & theRandom.Next(&H10000).ToString("x4")
            Loop While Query(connection, "SELECT 1 FROM " & QuoteName(tableName) & " WHERE " & QuoteName(columnName) & " = @p0", id).Rows.Count > 0
            Return id
        End Function

        ''' <summary>Every table of the database (in creation order), named after it, in a DataSet named after the file.</summary>
        Private Function ReadAllTables(dbFile As String, password As String) As DataSet
            Dim data As New DataSet(Path.GetFileNameWithoutExtension(dbFile))
            Using connection As SqliteConnection = OpenDb(dbFile, password)
                For Each name As DataRow In Query(connection, "SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%' ORDER BY rowid").Rows
                    Dim table As DataTable = Query(connection, "SELECT * FROM " & QuoteName(CStr(name(0))) & " ORDER BY rowid")
                    table.TableName = CStr(name(0))
                    data.Tables.Add(table)
                Next
            End Using
            Return data
        End Function

        ''' <summary>A CSV field: quoted when it holds the separator, a quote or a line break.</summary>
        Private Function CsvField(value As String) As String
            If value.IndexOfAny({";"c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return value
            Return """" & value.Replace("""", """""") & """"
        End Function

        ''' <summary>The records of a CSV file: "..." quoting with "" for a quote, blank lines skipped.</summary>
        Private Function ReadCsv(fileName As String, separator As Char) As List(Of String())
            Dim text As String = File.ReadAllText(fileName)
            Dim records As New List(Of String()), fields As New List(Of String), field As New StringBuilder()
            Dim quoted As Boolean = False
            Dim endRecord = Sub()
                                fields.Add(field.ToString())
                                field.Clear()
                                If fields.Count > 1 OrElse fields(0).Length > 0 Then records.Add(fields.ToArray())
                                fields.Clear()
                            End Sub
            Dim i As Integer = 0
            While i < text.Length
                Dim ch As Char = text(i)
                If quoted Then
                    If ch <> """"c Then
                        field.Append(ch)
                    ElseIf i + 1 < text.Length AndAlso text(i + 1) = """"c Then
                        field.Append(ch)
                        i += 1
                    Else
                        quoted = False
                    End If
                ElseIf ch = """"c Then
                    quoted = True
                ElseIf ch = separator Then
                    fields.Add(field.ToString())
                    field.Clear()
                ElseIf ch = ControlChars.Lf Then
                    endRecord()
                ElseIf ch <> ControlChars.Cr Then
                    field.Append(ch)
                End If
                i += 1
            End While
            endRecord()
            Return records
        End Function

        Private Sub Fail(summary As String, dbFile As String, ex As Exception)
            LibraryGlobal.ErrorListMgnt.AddError("LibrarySQLite- " & summary & " operation failed: " & dbFile & "|" & ex.Message, False, False, True, True, LibraryGlobal.LogEventManagement.TypeOfLog.Error)
        End Sub

#End Region

#Region "Tables and records"

        ''' <summary>Creates tableName (and dbFile when missing), its columns in the dictionary's order
        ''' (key = name, value = the rest of the definition). Fails when the table already exists.</summary>
        Public Function BuildSQLiteTable(dbFile As String, tableName As String, columns As Dictionary(Of String, String), Optional password As String = Nothing) As Boolean
            Try
                Using connection As SqliteConnection = OpenDb(dbFile, password, True)
                    Exec(connection, "CREATE TABLE " & tableName & " (" & String.Join(", ", columns.Select(Function(c) c.Key & " " & c.Value)) & ")")
                End Using
                Return True
            Catch ex As Exception
                Fail("creating table " & tableName, dbFile, ex)
                Return False
            End Try
        End Function

        ''' <summary>A new id not yet used in tableName.columnName, Nothing on failure.</summary>
        Public Function BuildSQLiteUniqId(dbFile As String, password As String, tableName As String, columnName As String) As String
            Try
                Using connection As SqliteConnection = OpenDb(dbFile, password)
                    Return NewId(connection, tableName, columnName)
                End Using
            Catch ex As Exception
                Fail("building an id for " & tableName, dbFile, ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Values under keys 1..n. With a filter: the matching rows' fields one after the other
        ''' (one row read with "*", or one column of many rows). Without a filter: one entry per row,
        ''' its fields joined by "]|[". Empty when nothing matches, Nothing on failure.
        ''' </summary>
        Public Function GetSQLiteColumnContent(dbFile As String, password As String, tableName As String, columns As String, Optional whereColumn As String = Nothing, Optional whereValue As String = Nothing) As Dictionary(Of Integer, String)
            Try
                Dim result As New Dictionary(Of Integer, String)
                For Each row As DataRow In SelectRows(dbFile, password, tableName, columns, whereColumn, whereValue).Rows
                    If Len(whereColumn) > 0 Then
                        For Each value As Object In row.ItemArray
                            result.Add(result.Count + 1, CStr(value))
                        Next
                    Else
                        result.Add(result.Count + 1, String.Join(FieldSeparator, row.ItemArray))
                    End If
                Next
                Return result
            Catch ex As Exception
                Fail("reading " & tableName, dbFile, ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>One entry per row (keys from 1): a new list of the requested columns' values, in the order requested.</summary>
        Public Function GetSQLiteColumnContentList(dbFile As String, password As String, tableName As String, columns As String, Optional whereColumn As String = Nothing, Optional whereValue As String = Nothing) As Dictionary(Of Integer, List(Of Object))
            Try
                Dim result As New Dictionary(Of Integer, List(Of Object))
                For Each row As DataRow In SelectRows(dbFile, password, tableName, columns, whereColumn, whereValue).Rows
                    result.Add(result.Count + 1, New List(Of Object)(row.ItemArray))
                Next
                Return result
            Catch ex As Exception
                Fail("reading " & tableName, dbFile, ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>The fields of the table's last row under keys 1..n; empty when it has no row.</summary>
        Public Function GetSQLiteTableContent(dbFile As String, password As String, tableName As String) As Dictionary(Of Integer, String)
            Try
                Dim rows As DataRowCollection = SelectRows(dbFile, password, tableName, "*", Nothing, Nothing).Rows
                Dim result As New Dictionary(Of Integer, String)
                If rows.Count > 0 Then
                    For Each value As Object In rows(rows.Count - 1).ItemArray
                        result.Add(result.Count + 1, CStr(value))
                    Next
                End If
                Return result
            Catch ex As Exception
                Fail("reading " & tableName, dbFile, ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>Each row's first column mapped to its second (a later duplicate wins). The flag is not used.</summary>
        Public Function GetSQLiteTableContentList(dbFile As String, password As String, tableName As String, Optional flag As Boolean = False) As Dictionary(Of String, String)
            Try
                Dim result As New Dictionary(Of String, String)
                For Each row As DataRow In SelectRows(dbFile, password, tableName, "*", Nothing, Nothing).Rows
                    result(CStr(row(0))) = CStr(row(1))
                Next
                Return result
            Catch ex As Exception
                Fail("reading " & tableName, dbFile, ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>Inserts one record (column = key). With singleRecord True on a table without a primary
        ''' key (Properties), the table's rows are replaced by it; otherwise it is a plain insert.</summary>
        Public Function SetSQListValues(dbFile As String, password As String, tableName As String, values As Dictionary(Of String, String), Optional singleRecord As Boolean = True) As Boolean
            Try
                Using connection As SqliteConnection = OpenDb(dbFile, password), transaction As SqliteTransaction = connection.BeginTransaction()
                    If singleRecord AndAlso Query(connection, "PRAGMA table_info(" & tableName & ")").Select("pk <> '0'").Length = 0 Then
                        Exec(connection, "DELETE FROM " & tableName)
                    End If
                    Insert(connection, tableName, values)
                    transaction.Commit()
                End Using
                Return True
            Catch ex As Exception
                Fail("writing a record into " & tableName, dbFile, ex)
                Return False
            End Try
        End Function

        ''' <summary>Sets one column, on the rows where whereColumn = whereValue or on all rows without a filter.
        ''' True when at least one row was changed.</summary>
        Public Function SetSQListValuesUpdate(dbFile As String, password As String, tableName As String, column As String, value As String, Optional whereColumn As String = Nothing, Optional whereValue As String = Nothing) As Boolean
            Return SQLiteUpdateRecord(dbFile, password, tableName, New Dictionary(Of String, String) From {{column, value}}, whereColumn, whereValue)
        End Function

        ''' <summary>Replaces the table's rows by one (keyColumn, valueColumn) row per entry. The flag is not used.</summary>
        Public Function SetSQListRecords(dbFile As String, password As String, tableName As String, records As Dictionary(Of String, String), keyColumn As String, valueColumn As String, Optional flag As Boolean = False) As Boolean
            Try
                Using connection As SqliteConnection = OpenDb(dbFile, password), transaction As SqliteTransaction = connection.BeginTransaction()
                    Exec(connection, "DELETE FROM " & tableName)
                    For Each pair As KeyValuePair(Of String, String) In records
                        Insert(connection, tableName, New Dictionary(Of String, String) From {{keyColumn, pair.Key}, {valueColumn, pair.Value}})
                    Next
                    transaction.Commit()
                End Using
                Return True
            Catch ex As Exception
                Fail("writing the records of " & tableName, dbFile, ex)
                Return False
            End Try
        End Function

        ''' <summary>Sets one column where whereColumn = whereValue. True when a row was changed.</summary>
        Public Function SQLiteUpdateRecord(dbFile As String, password As String, tableName As String, column As String, value As String, whereColumn As String, whereValue As String) As Boolean
            Return SQLiteUpdateRecord(dbFile, password, tableName, New Dictionary(Of String, String) From {{column, value}}, whereColumn, whereValue)
        End Function

        ''' <summary>Sets the columns given (name = key) where whereColumn = whereValue, on all rows without
        ''' a filter. True when at least one row was changed.</summary>
        Public Function SQLiteUpdateRecord(dbFile As String, password As String, tableName As String, values As Dictionary(Of String, String), whereColumn As String, whereValue As String) As Boolean
            Try
                Dim sets As New List(Of String), args As New List(Of Object)
                For Each pair As KeyValuePair(Of String, String) In values
                    sets.Add(pair.Key & " = @p" & args.Count)
                    args.Add(pair.Value)
                Next
                Dim sql As String = "UPDATE " & tableName & " SET " & String.Join(", ", sets)
                If Len(whereColumn) > 0 Then
                    sql &= " WHERE " & whereColumn & " = @p" & args.Count
                    args.Add(whereValue)
                End If
                Using connection As SqliteConnection = OpenDb(dbFile, password)
                    Return Exec(connection, sql, args.ToArray()) > 0
                End Using
            Catch ex As Exception
                Fail("updating " & tableName, dbFile, ex)
                Return False
            End Try
        End Function

        ''' <summary>Deletes the rows where whereColumn = whereValue. True when the statement ran, even on no row.</summary>
        Public Function SQLiteDeleteRecord(dbFile As String, password As String, tableName As String, whereColumn As String, whereValue As String) As Boolean
            Try
                Using connection As SqliteConnection = OpenDb(dbFile, password)
                    Exec(connection, "DELETE FROM " & tableName & " WHERE " & whereColumn & " = @p0", whereValue)
                End Using
                Return True
            Catch ex As Exception
                Fail("deleting from " & tableName, dbFile, ex)
                Return False
            End Try
        End Function

#End Region

#Region "Export and import"

        ''' <summary>Writes each table to targetDirectory\Table.csv: a header of column names, ";" separated,
        ''' "..." quoting where needed. False, writing nothing, when no folder is given.</summary>
        Public Function SQLiteExportCSV(dbFile As String, password As String, targetDirectory As String) As Boolean
            If Len(targetDirectory) <= 0 Then Return False
            Try
                For Each table As DataTable In ReadAllTables(dbFile, password).Tables
                    Dim lines As New List(Of String) From {String.Join(";", table.Columns.Cast(Of DataColumn).Select(Function(c) CsvField(c.ColumnName)))}
                    For Each row As DataRow In table.Rows
                        lines.Add(String.Join(";", row.ItemArray.Select(Function(v) CsvField(CStr(v)))))
                    Next
                    File.WriteAllLines(Path.Combine(targetDirectory, table.TableName & ".csv"), lines)
                Next
                Return True
            Catch ex As Exception
                Fail("exporting to CSV files in " & targetDirectory, dbFile, ex)
                Return False
            End Try
        End Function

        ''' <summary>Writes the tables as XML into targetDirectory: one file named after the database when
        ''' oneFile is True, else one Table.xml per table. The fourth argument is not used.</summary>
        Public Function SQLiteExportXML(dbFile As String, password As String, targetDirectory As String, Optional unused As Object = Nothing, Optional oneFile As Boolean = False) As Boolean
            If Len(targetDirectory) <= 0 Then Return False
            Try
                Dim data As DataSet = ReadAllTables(dbFile, password)
                If oneFile Then
                    data.WriteXml(Path.Combine(targetDirectory, data.DataSetName & ".xml"))
                Else
                    For Each table As DataTable In data.Tables
                        table.WriteXml(Path.Combine(targetDirectory, table.TableName & ".xml"))
                    Next
                End If
                Return True
            Catch ex As Exception
                Fail("exporting to XML in " & targetDirectory, dbFile, ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Adds the rows of the Table.csv files of sourceDirectory (as SQLiteExportCSV writes them) to the
        ''' database, except skipTables, in one transaction: all or nothing. Linked tables go first; in each
        ''' row a column of idColumns gets a new id, and a link column ("column]|[LinkedTable") takes the new
        ''' id its linked row got (an id not imported is kept as it is).
        ''' </summary>
        Public Function SQLiteImportCSV(dbFile As String, password As String, sourceDirectory As String, separator As String, skipTables() As String, idColumns() As String, links() As String) As Boolean
            If Len(sourceDirectory) <= 0 Then Return False
            Try
                Dim linkedTable As New Dictionary(Of String, String)
                For Each link As String In links
                    linkedTable(Split(link, FieldSeparator)(0)) = Split(link, FieldSeparator)(1)
                Next
                Dim tables As IEnumerable(Of String) = Directory.GetFiles(sourceDirectory, "*.csv").Select(Function(f) Path.GetFileNameWithoutExtension(f)).
                    Where(Function(t) Not skipTables.Contains(t)).OrderBy(Function(t) Not linkedTable.ContainsValue(t))
                ' table -> (old id -> new id)
                Dim newIds As New Dictionary(Of String, Dictionary(Of String, String))
                Using connection As SqliteConnection = OpenDb(dbFile, password), transaction As SqliteTransaction = connection.BeginTransaction()
                    For Each tableName As String In tables
                        Dim records As List(Of String()) = ReadCsv(Path.Combine(sourceDirectory, tableName & ".csv"), separator(0))
                        If records.Count = 0 Then Continue For
                        Dim header() As String = records(0)
                        newIds(tableName) = New Dictionary(Of String, String)
                        For Each fields As String() In records.Skip(1)
                            Dim record As New Dictionary(Of String, String)
                            For i As Integer = 0 To header.Length - 1
                                Dim value As String = fields(i)
                                If linkedTable.ContainsKey(header(i)) AndAlso linkedTable(header(i)) <> tableName Then
                                    Dim parentIds As Dictionary(Of String, String) = Nothing
                                    If newIds.TryGetValue(linkedTable(header(i)), parentIds) AndAlso parentIds.ContainsKey(value) Then value = parentIds(value)
                                ElseIf idColumns.Contains(header(i)) Then
                                    value = NewId(connection, tableName, header(i))
                                    newIds(tableName)(fields(i)) = value
                                End If
                                record(header(i)) = value
                            Next
                            Insert(connection, tableName, record)
                        Next
                    Next
                    transaction.Commit()
                End Using
                Return True
            Catch ex As Exception
                Fail("importing CSV files from " & sourceDirectory, dbFile, ex)
                Return False
            End Try
        End Function

#End Region

#Region "File and password"

        ''' <summary>Asks for a database file name with a save dialog (*.db). "" when cancelled; creates nothing.</summary>
        Public Function GetSQLiteDbfile(title As String, Optional initialDirectory As String = Nothing) As String
            Try
                Using dialog As New SaveFileDialog()
                    dialog.Title = title
                    dialog.Filter = "SQLite (*.db)|*.db|*.*|*.*"
                    dialog.DefaultExt = "db"
                    dialog.AddExtension = True
                    dialog.OverwritePrompt = True
                    If Len(initialDirectory) > 0 Then dialog.InitialDirectory = initialDirectory
                    If dialog.ShowDialog() = DialogResult.OK Then Return dialog.FileName
                End Using
            Catch ex As Exception
                Fail("choosing a database file", initialDirectory, ex)
            End Try
            Return ""
        End Function

        ''' <summary>True when dbFile exists and cannot be read without a password (encrypted, or not SQLite).</summary>
        Public Function CheckSQLitePasswordIsNeed(dbFile As String) As Boolean
            If Not File.Exists(dbFile) Then Return False
            Try
                Using connection As SqliteConnection = OpenDb(dbFile, Nothing)
                    Query(connection, "SELECT count(*) FROM sqlite_master")
                End Using
                Return False
            Catch
                Return True
            End Try
        End Function

        ''' <summary>Gives a new (missing or empty) dbFile its password: the file is created encrypted and
        ''' opens only with it from then on.</summary>
        Public Function SetSQLiteDbPassword(dbFile As String, password As String) As Boolean
            Try
                If File.Exists(dbFile) AndAlso New FileInfo(dbFile).Length > 0 Then Throw New IOException("the file is not a new database")
                Using connection As SqliteConnection = OpenDb(dbFile, password, True)
                    ' Writing the header makes the file encrypted with the key.
                    Exec(connection, "PRAGMA user_version = 0")
                End Using
                Return True
            Catch ex As Exception
                Fail("setting the database password", dbFile, ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Re-keys dbFile from oldPassword (checked first) to newPassword; "" or Nothing means none.
        ''' SQLCipher re-keys in place only from a password to another; to add or remove one, the
        ''' database is exported into a copy with the new key, which then replaces the file.
        ''' </summary>
        Public Function ChangeSQLiteDbPassword(dbFile As String, oldPassword As String, newPassword As String) As Boolean
            Dim copy As String = dbFile & ".rekey"
            Try
                Using connection As SqliteConnection = OpenDb(dbFile, oldPassword)
                    Query(connection, "SELECT count(*) FROM sqlite_master")
                    If Len(oldPassword) > 0 AndAlso Len(newPassword) > 0 Then
                        connection.ChangePassword(newPassword)
                        Return True
                    End If
                    ' An empty copy: a connection that may not create files cannot ATTACH a missing one.
                    File.WriteAllBytes(copy, New Byte() {})
                    Exec(connection, "ATTACH DATABASE @p0 AS rekeyed KEY @p1", copy, If(newPassword, ""))
                    Query(connection, "SELECT sqlcipher_export('rekeyed')")
                    Exec(connection, "DETACH DATABASE rekeyed")
                End Using
                File.Copy(copy, dbFile, True)
                Return True
            Catch ex As Exception
                Fail("changing the database password", dbFile, ex)
                Return False
            Finally
                If File.Exists(copy) Then File.Delete(copy)
            End Try
        End Function

#End Region

    End Module

End Namespace
