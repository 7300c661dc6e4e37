Imports System.Windows.Forms.DataVisualization.Charting
Imports LibrarySQLite

Public Class ChartTests

    ''' <summary>
    ''' A database built by the program with Bolt (inputs 5 in January and 8 in February, output 2)
    ''' and Nut (input 11). Returns Bolt's id.
    ''' </summary>
    Private Shared Function BuildStock(form As StockPosition.MainForm) As String
        Dim db As String = Path.Combine(FreshStart(), "stock.db")
        ' The file and OK answers are set up before BuildNewDatabase is called, and db is the file
        ' that the input and output rows below are written to.
        Answer(ChooseFile(db), Press("OK"))
        Assert.True(CallPrivate(form, "BuildNewDatabase"))
        Dim ids As New List(Of String)
        For Each theName As String In {"Bolt", "Nut"}
            ' This runs once per name, ahead of that name's SetComponentValues, and the returned
            ' ids are kept in order, so ids(0) is Bolt and ids(1) is Nut.
            CallPrivate(form, "InitAllComponentValues")
            ids.Add(CStr(CallPrivate(form, "SetComponentValues", theName, Nothing, Nothing)))
        Next
        For Each row As String() In {({"ComponentsIn", "5", "2026-01-05", ids(0)}), ({"ComponentsIn", "8", "2026-02-05", ids(0)}),
                                     ({"ComponentsOut", "2", "2026-02-06", ids(0)}), ({"ComponentsIn", "11", "2026-02-07", ids(1)})}
            ' Each row gets a uniqid from BuildSQLiteUniqId for its own table, and cost and
            ' average are 0, so only the quantities and dates shape the charts.
            Assert.True(SQLiteData.SetSQListValues(db, "", row(0), New Dictionary(Of String, String) From {
                {"uniqid", SQLiteData.BuildSQLiteUniqId(db, "", row(0), "componentid")}, {"quantity", row(1)}, {"cost", "0"}, {"average", "0"},
                {"created", row(2)}, {"changed", row(2)}, {"componentid", row(3)}}, False))
        Next
        Return ids(0)
    End Function

    <Fact>
    Public Sub ComponentChartHoldsItsInputsAndOutputs()
        Dim form As StockPosition.MainForm = StartMainForm()
        Try
            Assert.True(CallPrivate(form, "DisplayComponentContent", BuildStock(form)))
            Dim theChart As Chart = GetPrivate(form, "ChartComponent")
            ' One point per month (the default) for the inputs, one for the single output.
            Assert.Equal(2, theChart.Series("Series1").Points.Count)
            ' Series2 holds the outputs: the single output of 2 makes one point, drawn as a column
            ' like the inputs.
            Assert.Equal(1, theChart.Series("Series2").Points.Count)
            Assert.Equal(SeriesChartType.Column, theChart.Series("Series2").ChartType)
        Finally
            ' The form is disposed in Finally, so a failed assertion still releases it before the
            ' next test.
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ComponentsChartSharesTheQuantities()
        Dim form As StockPosition.MainForm = StartMainForm()
        Try
            BuildStock(form)
            CallPrivate(form, "DisplayComponents", GetPrivate(form, "DataGridComponents"))
            Dim theChart As Chart = GetPrivate(form, "ChartComponents")
            ' Bolt holds 5 + 8 - 2 = 11 and Nut 11: two equal slices, each with its own colour.
            Assert.Equal(2, theChart.Series(0).Points.Count)
            Dim items As List(Of LegendItem) = theChart.Legends(0).CustomItems
            ' Each component holds 11 of the 22 in stock, so each legend text starts with its name
            ' and 50.
            Assert.StartsWith("Bolt = 50", items(0).Name)
            Assert.StartsWith("Nut = 50", items(1).Name)
            Assert.NotEqual(items(0).Color, items(1).Color)
        Finally
            form.Dispose()
        End Try
    End Sub

End Class
