' Builds per-component stock views in ListViewAllComponentsSpecificVue from the rows of
' DataGridComponents, and shows a component's picture. One view lists dated input and output
' movements per component, with subtotals and a balance, and can be limited to a date interval
' picked through two dialogs. Another view lists only components flagged by a past date or by
' stock at or below a threshold. Each view clears and rebuilds columns, groups and items, runs
' between BusyMgnt.Busy and NotBusy, and records failures in ErrorListMgnt; the export button is
' enabled only when a view produced content. A local picture loads at once, while a web picture
' downloads on a worker thread and is shown only if its link is still the latest one asked for.
Imports System.IO
Imports System.Threading
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Net.NetworkInformation
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports LibraryGlobal
Imports LibraryGlobal.StringMgnt
Imports LibrarySQLite


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Global Const"


    ' <Summary>
    ' SQLite table names
    ' </Summary>

    ' <Summary>
    ' SQLite columns names
    ' </Summary>

#End Region 'Global Const

#Region "Global Var"

    ' <Summary>
    ' Declared delegate for updating
    ' </Summary>


    ' <Summary>
    ' Component Form
    ' </Summary>
#End Region 'Global Var

#Region "Components Form"

    ' <Summary>
    ' Listing components per date
    ' </Summary>
    Private Function ComponentsListPerDate(Optional startDate As String = Nothing, Optional endDate As String = Nothing) As Boolean
        ' The result starts as False and becomes True only when the grid has rows and every row
        ' was processed. An empty grid or an exception therefore returns False, and callers use
        ' this value to enable the export button.
        ComponentsListPerDate = False
        Try
            ' Busy is set before any clearing; the Finally block always calls NotBusy, even after
            ' an exception or an early exit.
            BusyMgnt.Busy(Nothing, False, False)
            ' Columns are cleared along with items and groups because the threshold view builds a
            ' different column layout in the same ListView.
            ListViewAllComponentsSpecificVue.Items.Clear()
            ListViewAllComponentsSpecificVue.Groups.Clear()
            ListViewAllComponentsSpecificVue.Columns.Clear()
            ' With no component rows the list is left empty, with no columns at all, and the
            ' function returns False.
            If DataGridComponents.Rows.Count > 0 Then
                Dim columnDate As ColumnHeader = ListViewAllComponentsSpecificVue.Columns.Add(LanguageMgnt.GetFormMessage(TheFormName, 65, Nothing, False))
                columnDate.Width = 90
                columnDate.TextAlign = HorizontalAlignment.Center
                Dim columnQuantity As ColumnHeader = ListViewAllComponentsSpecificVue.Columns.Add(LanguageMgnt.GetFormMessage(TheFormName, 64, Nothing, False))
                columnQuantity.Width = 60
                columnQuantity.TextAlign = HorizontalAlignment.Right
                ListViewAllComponentsSpecificVue.Columns.Add(LanguageMgnt.GetFormMessage(TheFormName, 66, Nothing, False)).Width = 150
                ListViewAllComponentsSpecificVue.Columns.Add(LanguageMgnt.GetFormMessage(TheFormName, 67, Nothing, False) & "/" & LanguageMgnt.GetFormMessage(TheFormName, 68, Nothing, False)).Width = 150
                Dim columnAmount As ColumnHeader = ListViewAllComponentsSpecificVue.Columns.Add(LanguageMgnt.GetFormMessage(TheFormName, 69, Nothing, False))
                columnAmount.Width = 80
                columnAmount.TextAlign = HorizontalAlignment.Right

                ' Each grid row becomes one group. A component with no movement in range still
                ' gets a group, whose header ends with counts of 0.
                For Each componentRow As DataGridViewRow In DataGridComponents.Rows
                    Dim newItem As ListViewItem = Nothing
                    Dim theComponent As New ListViewGroup
                    If theComponent IsNot Nothing Then
                        theComponent.Header = componentRow.Cells(Me.ColumnComponentsName.Index).Value.ToString()
                        ' The group Tag holds the component ID as a string; it is the key passed
                        ' to GetComponentsInput and GetComponentsOutput below.
                        theComponent.Tag = componentRow.Cells(Me.ColumnComponentsID.Index).Value.ToString()
                        theComponent.HeaderAlignment = HorizontalAlignment.Center
                        ListViewAllComponentsSpecificVue.Groups.Add(theComponent)
                        ' These totals are declared before the null check, so the balance step
                        ' sees zeros when a component has no inputs at all.
                        Dim totalQuantityIn As Decimal = 0
                        Dim totalAmountIn As Decimal = 0
                        Dim totalItemsIn As Integer = 0
                        ' In each input entry, index 0 is kept as the item Tag, 1 is the quantity,
                        ' 2 the date, 3 and 4 are shown as text, and 5 is the amount. Output
                        ' entries are read one place further for the text and amount columns, at
                        ' indexes 4, 5 and 6.
                        Dim componentsIn As Dictionary(Of Integer, List(Of Object)) = GetComponentsInput(theComponent.Tag.ToString())
                        If componentsIn IsNot Nothing Then
                            For Each valueList In componentsIn.Values
                                ' IsDate is False for a Nothing bound, so a missing start or end
                                ' date leaves that side of the interval open. An entry whose date
                                ' equals a bound compares as 0 and is kept.
                                If IsDate(startDate) AndAlso CDate(startDate).CompareTo(CDate(valueList(2).ToString())) > 0 Then
                                    Continue For
                                End If
                                If IsDate(endDate) AndAlso CDate(endDate).CompareTo(CDate(valueList(2).ToString())) < 0 Then
                                    Continue For
                                End If
                                newItem = ListViewAllComponentsSpecificVue.Items.Add(Format(CDate(valueList(2).ToString()), "yyyy-MM-dd"))
                                If newItem IsNot Nothing Then
                                    newItem.Group = theComponent
                                    newItem.Tag = valueList(0).ToString()
                                    newItem.ImageKey = "GreenRight"
                                    newItem.SubItems.Add(valueList(1).ToString())
                                    newItem.SubItems.Add(valueList(3).ToString())
                                    newItem.SubItems.Add(valueList(4).ToString())
                                    ' The amount cell is added only when the amount option is
                                    ' checked, but the amount is summed either way, so totals do
                                    ' not depend on that option.
                                    If ToolBarAllComponentsOptionAmount.Checked Then
                                        newItem.SubItems.Add(valueList(5).ToString())
                                    End If
                                    totalQuantityIn += LibraryGlobal.StringMgnt.StringToDecimal(valueList(1).ToString())
                                    totalAmountIn += LibraryGlobal.StringMgnt.StringToDecimal(valueList(5).ToString())
                                    totalItemsIn += 1
                                End If
                            Next
                            ' A blue subtotal row and a blank spacer row are added only when at
                            ' least one entry passed the date filter.
                            If totalItemsIn > 0 Then
                                newItem = ListViewAllComponentsSpecificVue.Items.Add(LanguageMgnt.GetFormMessage(TheFormName, 25, Nothing, False))
                                newItem.Group = theComponent
                                newItem.ForeColor = Color.Blue
                                newItem.SubItems.Add(DecimalToString(totalQuantityIn, 2, True))
                                newItem.SubItems.Add("")
                                newItem.SubItems.Add("")
                                If ToolBarAllComponentsOptionAmount.Checked Then
                                    newItem.SubItems.Add(FormatCurrency(totalAmountIn))
                                End If
                                newItem = ListViewAllComponentsSpecificVue.Items.Add("")
                                newItem.Group = theComponent
                            End If
                        End If
                        Dim totalQuantityOut As Decimal = 0
                        Dim totalAmountOut As Decimal = 0
                        Dim totalItemsOut As Integer = 0
                        Dim componentsOut As Dictionary(Of Integer, List(Of Object)) = GetComponentsOutput(theComponent.Tag.ToString())
                        If componentsOut IsNot Nothing Then
                            For Each valueList In componentsOut.Values
                                If IsDate(startDate) AndAlso CDate(startDate).CompareTo(CDate(valueList(2).ToString())) > 0 Then
                                    Continue For
                                End If
                                If IsDate(endDate) AndAlso CDate(endDate).CompareTo(CDate(valueList(2).ToString())) < 0 Then
                                    Continue For
                                End If
                                newItem = ListViewAllComponentsSpecificVue.Items.Add(Format(CDate(valueList(2).ToString()), "yyyy-MM-dd"))
                                If newItem IsNot Nothing Then
                                    newItem.Group = theComponent
                                    newItem.Tag = valueList(0).ToString()
                                    newItem.ImageKey = "RedRight"
                                    newItem.SubItems.Add(valueList(1).ToString())
                                    newItem.SubItems.Add(valueList(4).ToString())
                                    newItem.SubItems.Add(valueList(5).ToString())
                                    If ToolBarAllComponentsOptionAmount.Checked Then
                                        newItem.SubItems.Add(valueList(6).ToString())
                                    End If
                                    totalQuantityOut += LibraryGlobal.StringMgnt.StringToDecimal(valueList(1).ToString())
                                    totalAmountOut += LibraryGlobal.StringMgnt.StringToDecimal(valueList(6).ToString())
                                    totalItemsOut += 1
                                End If
                            Next
                            If totalItemsOut > 0 Then
                                newItem = ListViewAllComponentsSpecificVue.Items.Add(LanguageMgnt.GetFormMessage(TheFormName, 25, Nothing, False))
                                newItem.Group = theComponent
                                newItem.ForeColor = Color.Blue
                                newItem.SubItems.Add(DecimalToString(totalQuantityOut, 2, True))
                                newItem.SubItems.Add("")
                                newItem.SubItems.Add("")
                                If ToolBarAllComponentsOptionAmount.Checked Then
                                    newItem.SubItems.Add(FormatCurrency(totalAmountOut))
                                End If
                                newItem = ListViewAllComponentsSpecificVue.Items.Add("")
                                newItem.Group = theComponent
                            End If
                        End If
                        ' The balance row shows quantity in minus quantity out, and amount out
                        ' minus amount in. For example, inputs of 10 units costing 50 and outputs
                        ' of 4 units worth 30 give a quantity of 6 and an amount of -20.
                        If totalItemsIn > 0 Or totalItemsOut > 0 Then
                            newItem = ListViewAllComponentsSpecificVue.Items.Add(LanguageMgnt.GetFormMessage(TheFormName, 26, Nothing, False))
                            newItem.Group = theComponent
                            ' The balance row uses the icon key stored in the component's grid
                            ' row, so it is drawn with that component's own image.
                            newItem.ImageKey = componentRow.Cells(Me.ColumnComponentsIcon.Index).Value.ToString()
                            ' The row turns red when stock quantity is negative or the output
                            ' amount is below the input amount. In the example above, -20 makes it
                            ' red even though the quantity of 6 is positive.
                            If (totalAmountOut - totalAmountIn) < 0 Or (totalQuantityIn - totalQuantityOut) < 0 Then
                                newItem.ForeColor = Color.Red
                            Else
                                newItem.ForeColor = Color.Blue
                            End If
                            newItem.SubItems.Add(DecimalToString(totalQuantityIn - totalQuantityOut, 2, True))
                            newItem.SubItems.Add("")
                            newItem.SubItems.Add("")
                            If ToolBarAllComponentsOptionAmount.Checked Then
                                newItem.SubItems.Add(FormatCurrency(totalAmountOut - totalAmountIn))
                            End If
                            newItem = ListViewAllComponentsSpecificVue.Items.Add("")
                            newItem.Group = theComponent
                        End If
                        ' The header gains the in and out entry counts that passed the filter,
                        ' labelled with the toolbar label texts, e.g. "Name  >  In=3  Out=1".
                        theComponent.Header &= "  >  " & ToolBarComponentInLabel.Text & "=" & totalItemsIn & "  " & ToolBarComponentOutLabel.Text & "=" & totalItemsOut
                    End If
                Next
                Return True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- listing components per date operation failed.|" & ex.Message, False)
        Finally
            ' Once the work is done, the error button is enabled or disabled to match the current
            ' state of the error list.
            If ErrorListMgnt.theErrorList IsNot Nothing Then ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList()
            BusyMgnt.NotBusy(False, False)
        End Try
    End Function


    Private Sub ToolBarAllComponentsSpecificVueList_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsSpecificVueList.Click
        Try
            ' Called with no bounds, the listing covers every movement of every component.
            ToolBarAllComponentsSpecificVueExport.Enabled = ComponentsListPerDate()
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- listing components overview operation failed.|" & ex.Message, False)
        End Try
    End Sub

    Private Sub ToolBarAllComponentsSpecificVueInterval_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsSpecificVueInterval.Click
        Try
            ' With no components the handler returns before any dialog opens, leaving the current
            ' list and export state untouched.
            If DataGridComponents.Rows.Count <= 0 Then Return
            ' Each dialog is seeded with the current date. Only when it returns True does the
            ' chosen date become a bound; a cancelled dialog leaves that bound as Nothing, which
            ' means no limit on that side.
            Dim MinimumDate As DateTime = Now
            Dim startDate As String = Nothing
            ' The bound is passed as a short date string in the current culture, and
            ' ComponentsListPerDate reads it back with CDate in the same culture.
            If DialogMgnt.DialogDateSelection(MinimumDate, 1, LanguageMgnt.GetFormMessage(TheFormName, 27, Nothing, False), LogActivity, Nothing) Then startDate = MinimumDate.ToShortDateString()
            Dim MaximumDate As DateTime = Now
            Dim endDate As String = Nothing
            If DialogMgnt.DialogDateSelection(MaximumDate, 1, LanguageMgnt.GetFormMessage(TheFormName, 28, Nothing, False), LogActivity, Nothing) Then endDate = MaximumDate.ToShortDateString()
            ToolBarAllComponentsSpecificVueExport.Enabled = ComponentsListPerDate(startDate, endDate)
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- listing interval of components overview operation failed.|" & ex.Message, False)
        End Try
    End Sub

    Private Sub ToolBarAllComponentsSpecificVueLimit_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsSpecificVueLimit.Click
        Try
            ' The list is cleared and export is disabled first. The Finally block then enables
            ' export only if items were added, so the early return below leaves export off.
            BusyMgnt.Busy(Nothing, False, False)
            ListViewAllComponentsSpecificVue.Items.Clear()
            ListViewAllComponentsSpecificVue.Groups.Clear()
            ListViewAllComponentsSpecificVue.Columns.Clear()
            ToolBarAllComponentsSpecificVueExport.Enabled = False
            If DataGridComponents.Rows.Count <= 0 Then Return
            Dim columnDate As ColumnHeader = ListViewAllComponentsSpecificVue.Columns.Add(LanguageMgnt.GetFormMessage(TheFormName, 29, Nothing, False))
            columnDate.Width = 160
            columnDate.TextAlign = HorizontalAlignment.Center
            Dim columnLimit As ColumnHeader = ListViewAllComponentsSpecificVue.Columns.Add(LanguageMgnt.GetFormMessage(TheFormName, 70, Nothing, False))
            columnLimit.Width = 90
            columnLimit.TextAlign = HorizontalAlignment.Center
            Dim columnQuantity As ColumnHeader = ListViewAllComponentsSpecificVue.Columns.Add(LanguageMgnt.GetFormMessage(TheFormName, 64, Nothing, False))
            columnQuantity.Width = 60
            columnQuantity.TextAlign = HorizontalAlignment.Right
            Dim columnStock As ColumnHeader = ListViewAllComponentsSpecificVue.Columns.Add(LanguageMgnt.GetFormMessage(TheFormName, 71, Nothing, False))
            columnStock.Width = 60
            columnStock.TextAlign = HorizontalAlignment.Right
            ListViewAllComponentsSpecificVue.Columns.Add(LabelBarCodeComponent.Text).Width = 100
            ListViewAllComponentsSpecificVue.Columns.Add(LabelRefInternalComponent.Text).Width = 100
            ListViewAllComponentsSpecificVue.Columns.Add(LabelRefExternalComponent.Text).Width = 100
            ListViewAllComponentsSpecificVue.Columns.Add(LabelWarehouseComponent.Text).Width = 100
            For Each componentRow As DataGridViewRow In DataGridComponents.Rows
                If componentRow.Cells(Me.ColumnComponentsID.Index).Value IsNot Nothing Then
                    ' All columns of the component's record are fetched by its ID. The dictionary
                    ' is indexed by column position: 1 ID, 2 name shown as group header, 3 to 6
                    ' shown as text, 7 a date, 8 the threshold, 15 and 16 the first cell, and 17
                    ' the image key.
                    Dim component As Dictionary(Of Integer, String) = SQLiteData.GetSQLiteColumnContent(DefaultDatabase, DefaultPassword, TableComponents, "*", ComponentID, componentRow.Cells(Me.ColumnComponentsID.Index).Value.ToString())
                    If component IsNot Nothing Then
                        Dim quantity As Decimal = 0
                        ' A non-numeric threshold is treated as 0, which turns off the quantity
                        ' check below.
                        Dim threshold As Decimal = If(IsNumeric(component(8)), CDec(component(8)), 0D)
                        Dim itemNumber As Integer = 0
                        ' itemNumber counts reasons to list the component. A date in field 7 that
                        ' is already past is one reason; stock at or below the threshold is the
                        ' other.
                        If IsDate(component(7)) AndAlso CDate(component(7)).CompareTo(Now) < 0 Then itemNumber += 1
                        If IsNumeric(component(8)) Then
                            Dim theValues As Dictionary(Of Integer, String) = Nothing
                            ' Quantity is only computed for a positive threshold. Otherwise it
                            ' stays 0, and 0 is what the row shows.
                            If threshold > 0 Then
                                ' Stock is the sum of input quantities minus the sum of output
                                ' quantities, skipping non-numeric values. Inputs of 5 and 3 with
                                ' an output of 6 give 2, and a threshold of 2 flags the component,
                                ' since the test is less than or equal.
                                theValues = SQLiteData.GetSQLiteColumnContent(DefaultDatabase, DefaultPassword, TableComponentsIn, ColQuantity, ComponentID, component(1))
                                If theValues IsNot Nothing Then
                                    For Each value In theValues.Values
                                        If IsNumeric(value) Then quantity += CDec(value)
                                    Next
                                End If
                                theValues = SQLiteData.GetSQLiteColumnContent(DefaultDatabase, DefaultPassword, TableComponentsOut, ColQuantity, ComponentID, component(1))
                                If theValues IsNot Nothing Then
                                    For Each value In theValues.Values
                                        If IsNumeric(value) Then quantity -= CDec(value)
                                    Next
                                End If
                                If quantity <= threshold Then itemNumber += 1
                            End If
                        End If
                        ' Each flagged component gets its own group holding exactly one item.
                        If itemNumber <> 0 Then
                            Dim theComponent As New ListViewGroup
                            If theComponent IsNot Nothing Then
                                theComponent.Header = component(2)
                                theComponent.Tag = component(1)
                                theComponent.HeaderAlignment = HorizontalAlignment.Center
                                ListViewAllComponentsSpecificVue.Groups.Add(theComponent)
                            End If
                            Dim newItem As ListViewItem = ListViewAllComponentsSpecificVue.Items.Add(component(15) & " / " & component(16))
                            newItem.Tag = component(1)
                            newItem.Group = theComponent
                            newItem.ImageKey = component(17)
                            newItem.SubItems.Add(component(7))
                            newItem.SubItems.Add(DecimalToString(quantity, 2, True))
                            newItem.SubItems.Add(component(8))
                            ' Only the part before the first "]|[" separator of field 3 is shown,
                            ' and an empty field gives an empty cell.
                            newItem.SubItems.Add(If(Len(component(3)) > 0, Split(component(3), "]|[")(0), ""))
                            newItem.SubItems.Add(component(4))
                            newItem.SubItems.Add(component(5))
                            newItem.SubItems.Add(component(6))
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- listing components with lonw threshold operation failed.|" & ex.Message, False)
        Finally
            ToolBarAllComponentsSpecificVueExport.Enabled = (ListViewAllComponentsSpecificVue.Items.Count > 0)
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    Private Sub ToolBarAllComponentsSpecificVueExport_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsSpecificVueExport.Click
        Try
            If ListViewAllComponentsSpecificVue.Items.Count > 0 Then
                ' The list is written as CSV with a ";" separator, titled with the export button
                ' text followed by the components title label.
                ListViewMgnt.LVexportToCSV(ListViewAllComponentsSpecificVue, ToolBarAllComponentsSpecificVueExport.Text & LabelTitleComponents.Text, ";", True, True, True)
            Else
                ' An empty list cannot be exported, so the button is turned off instead.
                ToolBarAllComponentsSpecificVueExport.Enabled = False
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- exporting components overview list operation failed.|" & ex.Message, False)
        End Try
    End Sub

#Region "Component Picture"

    ' The picture link asked for last; a download of an older link is not shown.
    Private lastPictureLink As String = Nothing

    ''' <summary>
    ''' Runs on a worker thread started by DisplayComponentPicture, receiving a UriPictObj that
    ''' holds the link and the target picture box.
    ''' </summary>
    Private Sub LoadWebPicture(argsObj As Object)
        If argsObj IsNot Nothing Then
            Dim args As UriPictObj = CType(argsObj, UriPictObj)
            Try
                If Len(args.theURI) > 0 And args.thePict IsNot Nothing Then
                    ' The download happens on this worker thread, so the form stays responsive
                    ' while it runs.
                    Dim fichierComplet As String = HttpGetPostMgnt.SimplyFileDownload(args.theURI, Nothing)
                    ' The file is shown only if it exists and its link still matches
                    ' lastPictureLink. A download finished after the user moved to another
                    ' component is dropped.
                    If System.IO.File.Exists(fichierComplet) AndAlso args.theURI = lastPictureLink Then
                        ' Invoke runs resultDelegate on the UI thread with the file path and the
                        ' picture box, because controls must not be touched from this worker
                        ' thread.
                        Invoke(resultDelegate, fichierComplet, args.thePict)
                    End If
                End If
            Catch ex As Exception
                ' The failed link is written into the error message to show which picture could
                ' not be loaded.
                ErrorListMgnt.AddError("StockPosition- displaying picture operation failed: " & args.theURI & "|" & ex.Message, False)
            End Try
        End If
    End Sub

    Private Sub DisplayComponentPicture()
        Try
            ' The old image is cleared first, so a stale picture is never shown while a new one
            ' loads or when there is no link.
            PictureOfStock.Image = Nothing
            PictureOfStock.ImageLocation = Nothing
            ' lastPictureLink is updated before the empty-link return, so even clearing the link
            ' makes any download still running be discarded.
            lastPictureLink = TextLinkImageComponent.Text
            If Len(TextLinkImageComponent.Text) <= 0 Then Return
            LogIt("Loading picture's component: " & TextLinkImageComponent.Text, False)
            ' A path that exists as a file is loaded at once on the UI thread; anything else is
            ' treated as a web link.
            If File.Exists(TextLinkImageComponent.Text) Then
                PictureOfStock.ImageLocation = TextLinkImageComponent.Text
                PictureOfStock.Load()
                PictureOfStock.Visible = True
            Else
                LogIt("Getting getting from Web...", False)
                Dim args As New UriPictObj(TextLinkImageComponent.Text, PictureOfStock)
                ' Each web request starts its own thread, and several may run together; the check
                ' against lastPictureLink ensures only the latest one is displayed.
                Dim th As Thread = New Thread(AddressOf LoadWebPicture)
                th.Start(args)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StockPosition- loading picture operation failed: " & TextLinkImageComponent.Text & "|" & ex.Message, False)
        End Try
    End Sub

#End Region 'Component Picture

#End Region 'Components Form

End Class
