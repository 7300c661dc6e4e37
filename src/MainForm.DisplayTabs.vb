' Fills the main form's help, info and about areas and its product and component tabs from local
' HTML files, web pages, application metadata and the SQLite database. Each help button first
' looks for a named HTML file in the program folder and shows it in WebBrowserInfo, otherwise it
' builds an https address from LanguageMgnt.GetMessage(100) with a French or English page.
' DisplayComponents rebuilds the component grid from the components table plus each component's
' input and output records, then computes stock, value and margin per row and overall totals.
' DisplayStatisticComponent draws the input and output grids as chart series chosen by toolbar
' options. Most routines wrap BusyMgnt.Busy and NotBusy around their work and record failures
' through ErrorListMgnt.AddError instead of throwing.
#Region "Imports"

Imports System.Reflection
Imports System.Globalization
Imports System.IO
Imports System.Windows.Forms.ListView
Imports System.Windows.Forms.ListView.ColumnHeaderCollection
Imports System.Windows.Forms.ListView.ListViewItemCollection
Imports LibraryGlobal
Imports LibraryGlobal.StringMgnt
Imports LibrarySQLite

#End Region

Partial Public Class MainForm
    Inherits Form

#Region "Help"

#Region "Help Menu Buttons"

    ''' <summary>
    ''' Sub menu help click to display help in a web browser
    ''' </summary>
    Private Sub ButtonInfoHelp_Click(sender As Object, e As EventArgs) Handles ButtonInfoHelp.Click

        Try

            ' CheckPath is applied to the program folder before "Help.htm" is appended, so the
            ' file name is joined onto that folder.
            Dim HelpPath As String = FileSystemLib.CheckPath(My.Application.Info.DirectoryPath) & "Help.htm"

            ' A local help file takes priority; the online page is only used when no file sits
            ' next to the executable.
            If IO.File.Exists(HelpPath) Then
                WebBrowserInfo.Navigate(HelpPath)
            Else
                ' The host part of the address comes from message 100, and the language only
                ' decides which page name is added after it.
                If LanguageMgnt.isFrenchLanguage Then
                    WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/StockPosition/index.html")
                Else
                    WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/StockPosition/index-EN.html")
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition" & "- display help web page operation failed.|" & ex.Message, False)
        End Try

    End Sub

    ''' <summary>
    ''' Sub menu Info click to Donate
    ''' </summary>
    Private Sub ButtonInfoDonation_Click(sender As Object, e As EventArgs) Handles ButtonInfoDonation.Click

        Try

            Dim HelpPath As String = FileSystemLib.CheckPath(My.Application.Info.DirectoryPath) & "Donate.htm"

            ' Same lookup order as the help button: a local "Donate.htm" first, then the donation
            ' anchor on the language-specific licence page.
            If IO.File.Exists(HelpPath) Then
                WebBrowserInfo.Navigate(HelpPath)
            Else
                If LanguageMgnt.isFrenchLanguage Then
                    WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/StockPosition/licence.html#donate")
                Else
                    WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/StockPosition/license.html#donate")
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition" & "- display info web page operation failed.|" & ex.Message, False)
        End Try

    End Sub

    ''' <summary>
    ''' Sub menu helped to display technical info
    ''' </summary>
    Private Sub ButtonInfoInfo_Click(sender As Object, e As EventArgs) Handles ButtonInfoInfo.Click

        Try
            ' The page choice is left to DisplayWebInfo, which already records its own errors, so
            ' this handler's catch only sees failures outside that call.
            DisplayWebInfo()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition" & "- accessing info web page operation failed.|" & ex.Message, False)
        End Try

    End Sub

    ''' <summary>
    ''' Sub menu Info to display the selected program history
    ''' </summary>
    Private Sub ButtonInfoVersion_Click(sender As Object, e As EventArgs) Handles ButtonInfoVersion.Click

        Try

            Dim HelpPath As String = FileSystemLib.CheckPath(My.Application.Info.DirectoryPath) & "History.htm"

            ' With no local "History.htm", the program history is produced by
            ' DisplayProgramHistory instead of a web page.
            If IO.File.Exists(HelpPath) Then
                WebBrowserInfo.Navigate(HelpPath)
            Else
                DisplayProgramHistory()
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition" & "- display version web page operation failed.|" & ex.Message, False)
        End Try

    End Sub

#End Region

#Region "Info Tab"

    ''' <summary>
    ''' Sub to display tech info
    ''' </summary>
    Private Sub DisplayWebInfo()

        Try

            ' Looks for a local "Info.htm" first, otherwise goes to the "#operation" anchor of the
            ' online index page for the current language.
            Dim HelpPath As String = FileSystemLib.CheckPath(My.Application.Info.DirectoryPath) & "Info.htm"

            If IO.File.Exists(HelpPath) Then
                WebBrowserInfo.Navigate(HelpPath)
            Else
                If LanguageMgnt.isFrenchLanguage Then
                    WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/StockPosition/index.html#operation")
                Else
                    WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/StockPosition/index-EN.html#operation")
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition" & "- displaying info web page operation failed.|" & ex.Message, False)
        End Try

    End Sub

    ''' <summary>
    ''' Sub to display Web content
    ''' </summary>
    Private Sub DisplayWebContent()

        Try

            ' The about split may have been hidden by DisplayAbout during form loading, so it is
            ' made visible again before any page is loaded.
            If Not SplitAbout.Visible Then SplitAbout.Visible = True

            ' adv visibility function
            SplitAbout.Panel2Collapsed = Not LicenceKeyManagement.AdvertizingView

            ' web pages loading
            If Not LanguageMgnt.isFrenchLanguage Then
                WebCopyright.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/StockPosition/copyright-EN.html")

                If LicenceKeyManagement.AdvertizingView Then _
                    WebAbout.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/StockPosition/pub-EN.html")
            Else
                WebCopyright.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/StockPosition/copyright.html")

                If LicenceKeyManagement.AdvertizingView Then _
                    WebAbout.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/StockPosition/pub.html")
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition" & "- displaying web content operation failed.|" & ex.Message, False)
        End Try

    End Sub

    ''' <summary>
    ''' Sub to display the help tab
    ''' </summary>
    Private Sub DisplayHelpContent()

        Try

            ' Busy is paired with NotBusy in the Finally block, so the busy state is cleared even
            ' when navigation throws.
            BusyMgnt.Busy()

            If Not LanguageMgnt.isFrenchLanguage Then
                WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/StockPosition/index-EN.html")
            Else
                ' The French address uses the cWebProgramSite path constant, while the English one
                ' names its page directly.
                WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100) & cWebProgramSite)
            End If

            ' After the page request, the information tab is brought forward so the browser is
            ' visible.
            TabDatabase.SelectedTab = TabDatabaseInformation

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition" & "- displaying help content operation failed.|" & ex.Message, False)

        Finally
            BusyMgnt.NotBusy()
        End Try

    End Sub

#End Region

#Region "About Tab"

    ''' <summary>
    ''' Sub to display the about tab
    ''' </summary>
    Private Sub DisplayAbout(Optional initSelectedNode As Boolean = True)

        Try

            ' By default the tree selection is cleared so no data node stays highlighted while the
            ' about tab is shown; callers pass False to keep the current node.
            If initSelectedNode Then TreeViewData.SelectedNode = Nothing

            ' Application name and version
            If My.Application.Info.Title <> "" Then
                ApplicationTitle.Text = My.Application.Info.Title
            Else
                ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
            End If

            ApplicationVersion.Text = String.Format("Version {0}.{1:00}.{2}.{3}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)
            ApplicationCopyright.Text = My.Application.Info.Copyright

            ' web update not busy mode
            If (ButtonStatusLoadWeb.Checked And PreferencesMgnt.FormIsLoading) Then
                ' While the form is still loading and web loading is checked, the web area is
                ' hidden and no page is requested; it is shown again the next time
                ' DisplayWebContent runs.
                SplitAbout.Visible = False
            Else
                DisplayWebContent()
            End If

            ' set to the tab
            TabDatabase.SelectedTab = TabDatabaseAbout

            ' new version timer
            TimerNewVersion.Enabled = LabelNewRelease.Visible

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition" & "- displaying about display tab operation failed.|" & ex.Message, False)
        End Try

    End Sub

#End Region

#Region "About box"

    ''' <summary>
    ''' Popup the about window
    ''' </summary>
    Private Sub ShowAboutDialog(Optional theTitle As String = Nothing)

        ' Declared outside the Try so the Finally block can dispose the dialog whether or not
        ' ShowDialog failed.
        Dim F As AboutSoftwareDialog = Nothing

        Try

            BusyMgnt.Busy()

            ' set default readme
            F = New AboutSoftwareDialog(LogActivity)

            ' The dialog is modal, so this call blocks until the user closes it.
            If F IsNot Nothing Then F.ShowDialog()

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition" & "- displaying about window operation failed.|" & ex.Message, False)

        Finally

            ' The dialog is disposed here, after ShowDialog returns or fails, then the barcode
            ' search box gets the focus back and the busy state is cleared.
            If F IsNot Nothing Then F.Dispose()
            F = Nothing

            ToolBarTreeSearchBarcode.Focus()
            BusyMgnt.NotBusy()

        End Try

    End Sub

#End Region

#Region "Product Tab"

    '''<summary>
    ''' Product data grid display
    '''<para>@param recordID</para>
    '''<para>@return true or false</para>
    '''</summary>
    Private Function DisplayProductContent(recordID As String) As Boolean

        ' Starts at False, so every early exit below reports that no product was shown.
        DisplayProductContent = False

        Try

            ' An empty record id leaves the UI untouched and returns False.
            If Len(recordID) <= 0 Then Exit Function

            ' The change and delete buttons and the data panel are set up before the record
            ' lookup, so they stay in that state even when no record is found.
            ToolBarTreeChange.Enabled = True
            ToolBarTreeDelete.Enabled = True

            SplitDataTree.Panel2Collapsed = False

            ' set to the tab
            TabDatabase.SelectedTab = TabDatabaseProduct

            ' get the record values
            Dim theValues As Dictionary(Of Integer, String) = SQLiteData.GetSQLiteColumnContent(DefaultDatabase,
                                                                                                DefaultPassword,
                                                                                                TableProducts,
                                                                                                "*",
                                                                                                ProductID,
                                                                                                recordID)

            ' A Nothing or empty result means no matching product row, and the function keeps its
            ' False result.
            If theValues Is Nothing Then Exit Function
            If theValues.Count <= 0 Then Exit Function

            DisplayProductContent = True

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition" & "- displaying Product content operation failed: " & recordID & "|" & ex.Message, False)

            DisplayProductContent = False

        End Try
    End Function

#End Region

#Region "Component Tab"

    ''' <summary>
    ''' Sub to display Component statistic
    ''' </summary>
    Private Function DisplayStatisticComponent() As Boolean

        ' Returns True only when the chart was rebuilt without an exception; the chart is cleared
        ' first so repeated calls never stack old series or areas.
        DisplayStatisticComponent = False

        Try

            BusyMgnt.Busy()

            ChartComponent.Series.Clear()
            ChartComponent.Legends.Clear()
            ChartComponent.ChartAreas.Clear()

            ' Create a chart area and add it to the chart
            Dim chartAreaMy As New DataVisualization.Charting.ChartArea("ChartArea1")
            ' The 3D style follows the toolbar choice each time the chart is rebuilt.
            chartAreaMy.Area3DStyle.Enable3D = ToolBarComponentChartChoice3D.Checked

            Dim legendMy As New DataVisualization.Charting.Legend("Legend1")

            ' place  series in the chart.
            Dim seriesMyIn As New DataVisualization.Charting.Series("ChartArea1")
            seriesMyIn.Legend = "Legend1"
            ' Both series are created with the area name and then renamed; the later lookups use
            ' "Series1" and "Series2", so these names and the lookups must change together.
            seriesMyIn.Name = "Series1"
            seriesMyIn.ChartType = If(ToolBarComponentChartChoiceLine.Checked, DataVisualization.Charting.SeriesChartType.Line, DataVisualization.Charting.SeriesChartType.Column)

            Dim seriesMyOU As New DataVisualization.Charting.Series("ChartArea1")
            seriesMyOU.Legend = "Legend1"
            seriesMyOU.Name = "Series2"
            seriesMyOU.ChartType = If(ToolBarComponentChartChoiceLine.Checked, DataVisualization.Charting.SeriesChartType.Line, DataVisualization.Charting.SeriesChartType.Column)

            ' add series at chart area
            ChartComponent.ChartAreas.Add(chartAreaMy)
            ChartComponent.Legends.Add(legendMy)

            ChartComponent.Name = "Chart1"
            ChartComponent.TabIndex = 0
            ChartComponent.Text = "Chart1"

            ' populate series data

            If ToolBarComponentChartChoiceInDisplay.Checked Then
                ChartComponent.Series.Add(seriesMyIn)
                ' X values are date labels or month names and Y values come from the chosen
                ' column; the points are added by AddXY below.
                ChartComponent.Series("Series1").XValueMember = "Col1"
                ChartComponent.Series("Series1").YValueMembers = "Col2"
                ChartComponent.Series("Series1").AxisLabel = ToolBarComponentChartChoiceIn.Text.Replace("&", "")
            End If

            If ToolBarComponentChartChoiceOutDisplay.Checked Then
                ChartComponent.Series.Add(seriesMyOU)
                ChartComponent.Series("Series2").XValueMember = "Col1"
                ChartComponent.Series("Series2").YValueMembers = "Col2"
                ChartComponent.Series("Series2").AxisLabel = ToolBarComponentChartChoiceOut.Text.Replace("&", "")
            End If

            Dim theDictionnary As Dictionary(Of String, String) = Nothing

            ' Ampersands are removed because toolbar captions use them as access key markers,
            ' which would otherwise show in the legend.
            legendMy.Title = If(ToolBarComponentChartChoiceDateInOut.Checked, ToolBarComponentChartChoiceDateInOut.Text, ToolBarComponentChartChoiceDateChanged.Text).Replace("&", "")

            If ToolBarComponentChartChoiceInDisplay.Checked Then

                ' The date column is the entry date or the changed date, depending on which date
                ' option is checked.
                Dim theDateIn As Integer = If(ToolBarComponentChartChoiceDateInOut.Checked, ColEntryIn.Index, ColChangedIn.Index)
                ' The value column is quantity, then cost, and falls back to the average column
                ' when neither of the first two is checked.
                Dim theQuantity As Integer = If(ToolBarComponentChartChoiceInQuantity.Checked, ColQuantityIn.Index, If(ToolBarComponentChartChoiceInCost.Checked, ColCostIn.Index, ColAverageIn.Index))

                seriesMyIn.LegendText = ToolBarComponentChartChoiceIn.Text.Replace("&", "") & " = " & If(ToolBarComponentChartChoiceInQuantity.Checked, ToolBarComponentChartChoiceInQuantity.Text, If(ToolBarComponentChartChoiceInCost.Checked, ToolBarComponentChartChoiceInCost.Text, ToolBarComponentChartChoiceInAverage.Text)).Replace("&", "")

                ' Only rows already shown in the input grid are charted, so the chart reflects the
                ' grid's current content and order.
                For Each mRow As DataGridViewRow In DataGridComponentIn.Rows

                    ' The empty new-row line at the bottom of an editable grid is skipped.
                    If mRow.IsNewRow Then Continue For

                    ' Rows whose date cell is not a valid date are left out of the chart.
                    If IsDate(mRow.Cells(theDateIn).Value) Then

                        If ToolBarComponentChartChoiceDateMonth.Checked Then

                            If theDictionnary Is Nothing Then theDictionnary = New Dictionary(Of String, String)

                            ' Rows are grouped by abbreviated month name only, so dates from the
                            ' same month in different years add into one point.
                            Dim theMonth As String = Format(CDate(mRow.Cells(theDateIn).Value), "MMM")

                            ' manage the sum
                            If theDictionnary.ContainsKey(theMonth) Then
                                ' The running sum is kept as text and converted through
                                ' StringToDecimal each time; for example two January rows of 4 and
                                ' 6 give a "Jan" entry of "10".
                                theDictionnary(theMonth) = DecimalToString(StringToDecimal(theDictionnary.Item(theMonth)) + StringToDecimal(mRow.Cells(theQuantity).Value.ToString))
                            Else
                                ' The first value for a month is stored as the raw cell text and
                                ' only parsed when a second row of that month adds to it.
                                theDictionnary.Add(theMonth, mRow.Cells(theQuantity).Value.ToString)
                            End If

                        Else
                            ' Without month grouping each row becomes its own point labelled with
                            ' the short date form of its date.
                            ChartComponent.Series("Series1").Points.AddXY(CDate(mRow.Cells(theDateIn).Value).ToShortDateString, mRow.Cells(theQuantity).Value)
                        End If

                    End If

                Next

                ' With month grouping, one point per month name is added after all rows are
                ' summed.
                If ToolBarComponentChartChoiceDateMonth.Checked And theDictionnary IsNot Nothing Then
                    For Each theKey As String In theDictionnary.Keys
                        ChartComponent.Series("Series1").Points.AddXY(theKey, theDictionnary.Item(theKey))
                    Next
                    ' The dictionary is shared with the output block below, so it is cleared and
                    ' reset here; otherwise output sums would start from the input totals.
                    theDictionnary.Clear()
                    theDictionnary = Nothing
                End If

            End If

            If ToolBarComponentChartChoiceOutDisplay.Checked Then

                ' The output series follows the same rules as the input series, using the output
                ' date or the changed date column of the output grid.
                Dim theDateOU As Integer = If(ToolBarComponentChartChoiceDateInOut.Checked, ColOutputOut.Index, ColChangedOut.Index)
                Dim theQuantity As Integer = If(ToolBarComponentChartChoiceOutQuantity.Checked, ColQuantityOut.Index, If(ToolBarComponentChartChoiceOutCost.Checked, ColCostOut.Index, ColAverageOut.Index))

                seriesMyOU.LegendText = ToolBarComponentChartChoiceOut.Text.Replace("&", "") & " = " & If(ToolBarComponentChartChoiceOutQuantity.Checked, ToolBarComponentChartChoiceOutQuantity.Text, If(ToolBarComponentChartChoiceOutCost.Checked, ToolBarComponentChartChoiceOutCost.Text, ToolBarComponentChartChoiceOutAverage.Text)).Replace("&", "")

                For Each mRow As DataGridViewRow In DataGridComponentOut.Rows

                    If mRow.IsNewRow Then Continue For

                    If IsDate(mRow.Cells(theDateOU).Value) Then

                        If ToolBarComponentChartChoiceDateMonth.Checked Then

                            If theDictionnary Is Nothing Then theDictionnary = New Dictionary(Of String, String)

                            ' Output rows are also grouped by month name alone, using the same
                            ' shared dictionary that the input block has reset.
                            Dim theMonth As String = Format(CDate(mRow.Cells(theDateOU).Value), "MMM")

                            ' manage the sum
                            If theDictionnary.ContainsKey(theMonth) Then
                                theDictionnary(theMonth) = DecimalToString(StringToDecimal(theDictionnary.Item(theMonth)) + StringToDecimal(mRow.Cells(theQuantity).Value.ToString))
                            Else
                                theDictionnary.Add(theMonth, mRow.Cells(theQuantity).Value.ToString)
                            End If

                        Else
                            ChartComponent.Series("Series2").Points.AddXY(CDate(mRow.Cells(theDateOU).Value).ToShortDateString, mRow.Cells(theQuantity).Value)
                        End If

                    End If

                Next

                ' Month totals for the output are added to "Series2" only after every output row
                ' has been read.
                If ToolBarComponentChartChoiceDateMonth.Checked And theDictionnary IsNot Nothing Then
                    For Each theKey As String In theDictionnary.Keys
                        ChartComponent.Series("Series2").Points.AddXY(theKey, theDictionnary.Item(theKey))
                    Next
                    theDictionnary.Clear()
                    theDictionnary = Nothing
                End If

            End If

            ' True is reached only when both series blocks finished; any exception goes to the
            ' catch and returns False.
            DisplayStatisticComponent = True

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition" & "- displaying Component statistic operation failed.|" & ex.Message, False)
            DisplayStatisticComponent = False
        Finally
            ' NotBusy runs in Finally so the busy state is released on both success and failure.
            BusyMgnt.NotBusy()
        End Try

    End Function

    '<summary>
    ''' Sub to display Components list
    '<para>@return true if Component is OK</para>
    '</summary>
    Private Function DisplayComponents(ByRef theGridView As DataGridView) As Boolean

        ' The grid is passed ByRef and filled in place; the result is True only when the whole
        ' list was rebuilt.
        DisplayComponents = False

        Try

            LogIt("Displaying the main Components Table..")

            BusyMgnt.Busy(LabelTitleComponents.Text & "...")

            ' A missing grid, a grid without columns or a missing database file ends the call with
            ' False before any rows are cleared.
            If theGridView Is Nothing Then Exit Function
            If theGridView.ColumnCount <= 0 Then Exit Function

            ' no database exit
            If Not File.Exists(DefaultDatabase) Then
                Exit Function
            End If

            ' clear rows
            If theGridView.RowCount > 0 Then theGridView.Rows.Clear()

            ' Both the grid rows and the specific view list are emptied, so nothing remains from
            ' an earlier display.
            If ListViewAllComponentsSpecificVue.Items.Count > 0 Then ListViewAllComponentsSpecificVue.Items.Clear()

            ' tab opening
            TabDatabase.SelectedTab = TabDatabaseComponentsList

            ' Splitbutton opening
            SplitContainerComponents.Panel2Collapsed = PreferencesMgnt.GetPreferences(SplitContainerComponents.Name & "Panel2Collapsed", SplitContainerComponents.Panel2Collapsed, "Splitter")
            ' Splitter position and collapsed state are read from the saved preferences, with the
            ' current values as defaults; an empty list collapses the panel again further down.
            SplitContainerComponents.SplitterDistance = PreferencesMgnt.GetPreferences(SplitContainerComponents.Name, SplitContainerComponents.SplitterDistance, "Splitter")

            ' The header is rebuilt from its text before the space plus the current culture's
            ' currency symbol, so repeated displays keep one symbol that follows the culture.
            ColumnComponentsInputSum.HeaderText = StrBefore(ColumnComponentsInputSum.HeaderText, " ") & " " & CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol
            ColumnComponentsOutputSum.HeaderText = StrBefore(ColumnComponentsOutputSum.HeaderText, " ") & " " & CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol
            ColumnComponentsResidual.HeaderText = StrBefore(ColumnComponentsResidual.HeaderText, " ") & " " & CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol

            ' compute some totals
            Dim TotalQuantityEntry As Decimal = 0
            ' The totals for the toolbar add up every component row: stock quantity and the output
            ' minus input value.
            Dim TotalAmountEntry As Decimal = 0

            ' get all Components content
            Dim dictionnaryComponents As Dictionary(Of Integer, List(Of Object)) = SQLiteData.GetSQLiteColumnContentList(DefaultDatabase,
                                                                                                               DefaultPassword,
                                                                                                               TableComponents,
                                                                                                               "*")
            ' A Nothing result from the components table ends the call with False, leaving the
            ' grid already cleared.
            If dictionnaryComponents Is Nothing Then Exit Function

            For Each rowItem As List(Of Object) In dictionnaryComponents.Values

                ' The array below follows the grid's column order and takes table columns out of
                ' sequence (7 before 5, 3 and 4); a change to the grid's columns or the table's
                ' columns means changing this array too.
                Dim theRow As DataGridViewRow = theGridView.Rows(theGridView.Rows.Add())

                ' fill missing columns to reach 17

                Dim theValues As String() = {rowItem.Item(0).ToString,
                    rowItem.Item(1).ToString,
                    Split(rowItem.Item(2).ToString, "]|[", -1, CompareMethod.Binary)(0),
                    "0",
                    rowItem.Item(7).ToString,
                    rowItem.Item(5).ToString,
                    rowItem.Item(3).ToString,
                    rowItem.Item(4).ToString,
                    rowItem.Item(6).ToString, '"Acquisition price"
                    "0", '"Input Sum"
                    "0", '"date in"
                    "0", '"input value"
                    "0", '"date out"
                    rowItem.Item(8).ToString, '"weight out"
                    rowItem.Item(9).ToString, '"Output selling price"
                    rowItem.Item(15).ToString, 'unit
                    rowItem.Item(16).ToString 'manage component
                    }

                ' update the row with values
                Dim theIndex As Integer = GridViewMgnt.ChangeRowDGV(theRow, theValues)

                ' A negative index means the row values could not be set, so this component gets
                ' no stock or value figures and the loop goes on with the next one.
                If theIndex < 0 Then
                    LogIt("Unable To update values Of Component record: " & rowItem.Item(0).ToString)
                    Continue For
                End If

                ' computation decimal
                Dim TotalQuantity As Decimal = 0
                ' Values are summed separately for input and output so the residual and margin can
                ' be worked out from them.
                Dim TotalInputValue As Decimal = 0
                Dim TotalOutputValue As Decimal = 0

                ' manage the Components input
                Dim dictionnaryComponentsInput As Dictionary(Of Integer, List(Of Object)) = GetComponentsInput(rowItem.Item(0).ToString)

                ' Each input record adds its column 1 to the stock quantity and its column 5 to
                ' the input value.
                If dictionnaryComponentsInput IsNot Nothing Then
                    For Each rowInItem As List(Of Object) In dictionnaryComponentsInput.Values

                        ' compute the quantity in stock
                        TotalQuantity += StringToDecimal(rowInItem.Item(1).ToString)

                        TotalInputValue += StringToDecimal(rowInItem.Item(5).ToString)

                    Next
                End If

                ' Each output record takes its column 1 off the stock quantity and adds its column
                ' 6 to the output value; for example inputs of 10 and 5 with one output of 3 leave
                ' 12.
                Dim dictionnaryComponentsOutput As Dictionary(Of Integer, List(Of Object)) = GetComponentsOutput(rowItem.Item(0).ToString)

                If dictionnaryComponentsOutput IsNot Nothing Then
                    For Each rowOuItem As List(Of Object) In dictionnaryComponentsOutput.Values

                        ' compute the quantity in stock
                        TotalQuantity -= StringToDecimal(rowOuItem.Item(1).ToString)

                        TotalOutputValue += StringToDecimal(rowOuItem.Item(6).ToString)

                    Next
                End If

                ' set quantity
                theGridView.Rows.Item(theIndex).Cells(ColumnComponentsQuantity.Index).Value = DecimalToString(TotalQuantity)
                ' A stock of zero or less is shown in red, a positive stock in blue.
                theGridView.Rows.Item(theIndex).Cells(ColumnComponentsQuantity.Index).Style.ForeColor = If(TotalQuantity <= 0, Color.Red, Color.Blue)

                ' set value components
                theGridView.Rows.Item(theIndex).Cells(ColumnComponentsInputSum.Index).Value = TotalInputValue
                theGridView.Rows.Item(theIndex).Cells(ColumnComponentsOutputSum.Index).Value = TotalOutputValue
                ' The residual is output value minus input value, so a component that has sold
                ' less than it cost shows a negative, red amount.
                theGridView.Rows.Item(theIndex).Cells(ColumnComponentsResidual.Index).Value = TotalOutputValue - TotalInputValue
                theGridView.Rows.Item(theIndex).Cells(ColumnComponentsResidual.Index).Style.ForeColor = If(TotalOutputValue - TotalInputValue <= 0, Color.Red, Color.Blue)

                ' margin in percent of the input value
                Dim Margin As Decimal = If(TotalInputValue > 0, (TotalOutputValue - TotalInputValue) / TotalInputValue, 0) * 100

                ' The margin is a percentage of the input value and is 0 when there is no input
                ' value; for example input 200 and output 250 give (50 / 200) * 100 = 25.
                theGridView.Rows.Item(theIndex).Cells(ColumnComponentsMargin.Index).Value = DecimalToString(Margin)
                theGridView.Rows.Item(theIndex).Cells(ColumnComponentsMargin.Index).Style.ForeColor = If(Margin <= 0, Color.Red, Color.Blue)

                ' compute further
                TotalQuantityEntry += TotalQuantity
                ' The overall amount adds each row's residual, not its input or output value
                ' alone.
                TotalAmountEntry += (TotalOutputValue - TotalInputValue)

            Next

            ' set info grid view
            ToolBarAllComponentsQuantity.Text = DecimalToString(TotalQuantityEntry)
            ' Unlike the per-row cells, the toolbar totals turn red only below zero, so a total of
            ' exactly 0 stays blue.
            ToolBarAllComponentsQuantity.ForeColor = If(TotalQuantityEntry < 0, Color.Red, Color.Blue)
            ToolBarAllComponentsAmount.Text = FormatCurrency(TotalAmountEntry)
            ToolBarAllComponentsAmount.ForeColor = If(TotalAmountEntry < 0, Color.Red, Color.Blue)
            ToolBarAllComponentsRecords.Text = "# " & theGridView.Rows.Count

            If theGridView.Rows.Count > 0 Then

                ' When rows exist, the chart button handler is called directly with Nothing for
                ' sender and arguments to redraw the components chart, so that handler must accept
                ' Nothing.
                ToolBarAllComponentsChartChoice_ButtonClick(Nothing, Nothing)

            Else

                ' hide by default
                SplitContainerComponents.Panel2Collapsed = True

            End If

            ' True is set only after the grid, totals and chart panel are all updated.
            DisplayComponents = True

        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition" & "- displaying Components list operation failed.|" & ex.Message, False)

            DisplayComponents = False
        Finally

            ' NotBusy in Finally also clears the busy state set before the early exits above.
            BusyMgnt.NotBusy()

        End Try
    End Function

#End Region

#End Region

End Class
