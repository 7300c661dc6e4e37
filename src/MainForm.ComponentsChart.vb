' Builds the components chart from the rows of DataGridComponents. Each toolbar mode handler picks
' a grid column and passes it to one of two builders, and both rebuild series 0 of ChartComponents
' and the custom items of its first legend. ComponentsChartStringUpdate groups text values and
' charts each distinct value's share of the row count. ComponentsChartNumericUpdate charts each
' row's share of the column sum. The nine mode buttons act as a radio group, so the split button's
' main click can replay the current mode, while the 3D and splitter toggles store their state
' through PreferencesMgnt.
Imports System.Windows.Forms.DataVisualization.Charting
Imports LibraryGlobal

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Chart Components"

	''' <summary>
	''' Runs after every row insertion, including bulk loads, and recomputes the enabled state from
	''' the full row count rather than from e.RowCount.
	''' </summary>
	Private Sub DataGridComponents_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridComponents.RowsAdded
		Try
			' The three specific-view buttons share one enabled state, taken from the row count of
			' DataGridComponents.
			ToolBarAllComponentsSpecificVueList.Enabled = DataGridComponents.Rows.Count > 0
			ToolBarAllComponentsSpecificVueInterval.Enabled = ToolBarAllComponentsSpecificVueList.Enabled
			ToolBarAllComponentsSpecificVueLimit.Enabled = ToolBarAllComponentsSpecificVueList.Enabled
		Catch ex As Exception
			ErrorListMgnt.AddError("StockPosition- adding Components row operation failed.|" & ex.Message)
		End Try
	End Sub

	Private Sub DataGridComponents_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridComponents.RowsRemoved
		Try
			' Mirrors the RowsAdded handler, so removing the last row disables all three
			' specific-view buttons again.
			ToolBarAllComponentsSpecificVueList.Enabled = DataGridComponents.Rows.Count > 0
			ToolBarAllComponentsSpecificVueInterval.Enabled = ToolBarAllComponentsSpecificVueList.Enabled
			ToolBarAllComponentsSpecificVueLimit.Enabled = ToolBarAllComponentsSpecificVueList.Enabled
		Catch ex As Exception
			ErrorListMgnt.AddError("StockPosition- removing Components row operation failed.|" & ex.Message)
		End Try
	End Sub

	''' <summary>
	''' Charts how often each distinct text value occurs in column colChart, as a percentage of all
	''' rows, one slice and one legend entry per distinct value. Every path returns False, and the
	''' handlers in this file ignore the result. Unlike the numeric builder, it leaves the series
	''' chart type and the 3D setting as they already are.
	''' </summary>
	Private Function ComponentsChartStringUpdate(colChart As Integer) As Boolean
		' ----------------------------------------------------------------------------------------	
		' Fonction    : MainForm.ComponentsChartStringUpdate
		' Description : Mise à jour du chart en mode chaine de caractères.
		'
		' Paramètres  :
		'		colChart            : Numéro de la colonne à traiter.
		' Retour      : True/False
		' ----------------------------------------------------------------------------------------	
		Dim theEmpty As Boolean = False
		'---------------------------------------------------------------------------
		Dim theLegend As Legend = ChartComponents.Legends(0)

		' Keys are the cell texts and values are occurrence counts. SortedList keeps the keys in
		' comparer order, so slices and legend entries follow key order, not grid row order.
		Dim theList As SortedList(Of String, Integer) = Nothing
		Try
			' This check comes before the points are cleared, so an empty grid leaves the previous
			' chart and legend on screen. The Finally block still runs on this early return.
			If DataGridComponents.RowCount <= 0 Then Return theEmpty

			theList = New SortedList(Of String, Integer)
			' The legend uses only custom items, so both the points and the items are cleared
			' together to stay one-to-one.
			ChartComponents.Series(0).Points.Clear()
			theLegend.CustomItems.Clear()
			' The legend title is the raw header of the charted column. It is also reused below as
			' a suffix when labelling blank values.
			theLegend.Title = DataGridComponents.Columns(colChart).HeaderText
			theLegend.TitleFont = New Font(theLegend.Font.Name, 12)
			theLegend.Docking = Docking.Top
			theLegend.IsTextAutoFit = True
			theLegend.BorderWidth = 1
			theLegend.BorderDashStyle = ChartDashStyle.Solid
			theLegend.BorderColor = Color.Black
			theLegend.BackColor = Color.White
			theLegend.IsDockedInsideChartArea = True
			theLegend.LegendItemOrder = LegendItemOrder.SameAsSeriesOrder
			theLegend.Font = New Font(theLegend.Font.Name, 10)

			' A cell whose Value is Nothing makes ToString throw. The Catch then logs the error,
			' and the chart keeps only the points and items added before that row.
			For Each t As DataGridViewRow In DataGridComponents.Rows
				Dim RowValue As String = t.Cells(colChart).Value.ToString
				' Counting pass. For example, rows "A", "B", "A", "C" give A=2, B=1, C=1.
				If theList.ContainsKey(RowValue) Then
					theList.Item(RowValue) += 1
				Else
					theList.Add(RowValue, 1)
				End If
			Next

			Dim theData As DataPoint = Nothing
			Dim thePercent As Decimal = 0D
			Dim aLegend As LegendItem = Nothing

			' The divisor is the total row count, blank cells included, so the percentages of all
			' keys add up to about 100.
			Dim theCount As Integer = DataGridComponents.RowCount
			If theCount > 0 Then
				For Each theKey As String In theList.Keys
					' The Decimal division avoids integer truncation, and Math.Round keeps one
					' decimal using banker's rounding. With the counts A=2, B=1, C=1 over 4 rows,
					' the slices are 50.0, 25.0 and 25.0. Three equal groups give 33.3 each,
					' summing to 99.9.
					thePercent = Math.Round((CDec(theList.Item(theKey)) / theCount) * 100, 1)
					theData = ChartComponents.Series(0).Points.Add(thePercent)
					' Called after each Add so the new point gets its palette color now. Otherwise
					' theData.Color would still be unset when it is copied into the legend item.
					ChartComponents.ApplyPaletteColors()
					aLegend = New LegendItem
					' An empty key gets a label made of message 94 from LanguageMgnt followed by
					' the legend title. Every label ends with the percentage as formatted by
					' StringMgnt.DecimalToString.
					aLegend.Name = If(Len(theKey) > 0, theKey, LanguageMgnt.GetMessage(94) & theLegend.Title) & " : " & StringMgnt.DecimalToString(thePercent, 2, True) & "%"
					' Copying the point color ties each custom legend entry to its slice, because
					' custom items are not linked to points automatically.
					aLegend.Color = theData.Color
					theLegend.CustomItems.Add(aLegend)
				Next
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("StockPosition- updating components chart operation failed.|" & ex.Message)
		Finally
			' Runs on success, on failure and on the early return. It syncs the error button with
			' the shared error list, which the Catch above may just have added to.
			If Not ErrorListMgnt.theErrorList Is Nothing Then
				ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList
			End If
		End Try
		Return theEmpty
	End Function

	''' <summary>
	''' Charts each row's value in column colChart as a percentage of that column's sum, one point
	''' per row with no grouping. Callers choose a currency-formatted title and the series chart
	''' type, which defaults to a doughnut. Every path returns False.
	''' </summary>
	Private Function ComponentsChartNumericUpdate(colChart As Integer, Optional currencyValue As Boolean = False, Optional theChartType As SeriesChartType = SeriesChartType.Doughnut) As Boolean
		' ----------------------------------------------------------------------------------------	
		' Fonction    : MainForm.ComponentsChartNumericUpdate
		' Description : Mise à jour du chart en mode numérique.
		'
		' Paramètres  :
		'		colChart      : Numéro de la colonne à traiter.
		'		currencyValue : True = mode devise (monétaire).
		'		theChartType  : Type de chart à utiliser
		' Retour      : True/False
		' ----------------------------------------------------------------------------------------	
		Dim theEmpty As Boolean = False
		'---------------------------------------------------------------------------
		Dim theLegend As Legend = ChartComponents.Legends(0)
		Try
			' For example, quantities 30, 10 and 60 sum to 100, giving points 30.0, 10.0 and 60.0.
			Dim theTotal As Decimal = GridViewMgnt.SumDecOfDGVcolumun(DataGridComponents, colChart)
			' Keeps the divisor positive, so the per-row division below cannot fail when the
			' column sums to zero or less.
			If theTotal <= 0D Then theTotal = 1
			ChartComponents.Series(0).Points.Clear()
			theLegend.CustomItems.Clear()
			' The chart type and the 3D state are reapplied on every numeric refresh, so the 3D
			' toggle is honoured even after a text-mode chart ran.
			ChartComponents.ChartAreas(0).Area3DStyle.Enable3D = ToolBarAllComponentsChart3D.Checked
			ChartComponents.Series(0).ChartType = theChartType
			' The title is built from the header text before a space, passed through
			' StringMgnt.StrBefore, then " = " and the column total. In currency mode, the
			' formatted total is further passed through FormatCurrency.
			theLegend.Title = StringMgnt.StrBefore(DataGridComponents.Columns(colChart).HeaderText, " ") & " = " & If(currencyValue, FormatCurrency(StringMgnt.DecimalToString(theTotal, 2, True)), StringMgnt.DecimalToString(theTotal, 2, True))
			theLegend.TitleFont = New Font(theLegend.Font.Name, 12)
			theLegend.Docking = Docking.Top
			theLegend.IsTextAutoFit = True
			theLegend.BorderWidth = 1
			theLegend.BorderDashStyle = ChartDashStyle.Solid
			theLegend.BorderColor = Color.Black
			theLegend.BackColor = Color.LightGray
			theLegend.IsDockedInsideChartArea = True
			theLegend.LegendItemOrder = LegendItemOrder.SameAsSeriesOrder
			theLegend.Font = New Font(theLegend.Font.Name, 10)

			' This check comes after the clear, so an empty grid leaves a chart with no points and
			' only the new legend title.
			If DataGridComponents.RowCount <= 0 Then Return theEmpty
			Dim aLegend As LegendItem = Nothing
			Dim theData As DataPoint = Nothing
			Dim thePercent As Decimal = 0D

			If theTotal > 0D Then
				For Each t As DataGridViewRow In DataGridComponents.Rows
					' Cell text is converted with StringMgnt.StringToDecimal before dividing, then
					' rounded to one decimal, as in the text builder.
					thePercent = Math.Round((StringMgnt.StringToDecimal(t.Cells(colChart).Value.ToString) / theTotal) * 100, 1)
					theData = ChartComponents.Series(0).Points.Add(CDbl(thePercent))
					' Needed here for the same reason as in the text builder: it assigns the
					' palette color before it is read into the legend item.
					ChartComponents.ApplyPaletteColors()
					aLegend = New LegendItem
					' Legend entries are always labelled from column 1 of the row, whatever column
					' is charted, so each point is named by that row's column-1 value.
					aLegend.Name = t.Cells(1).Value.ToString & " = " & StringMgnt.DecimalToString(thePercent, 2, True) & "%"
					aLegend.Color = theData.Color
					theLegend.CustomItems.Add(aLegend)
				Next
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("StockPosition- updating numerics value of components chart operation failed.|" & ex.Message)
		Finally
			If Not ErrorListMgnt.theErrorList Is Nothing Then
				ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList
			End If
		End Try
		Return theEmpty
	End Function

	''' <summary>
	''' The main part of the split button redraws whatever mode is currently checked, passing its
	''' own sender and arguments through. The first checked button in this order wins. When none is
	''' checked, nothing is redrawn.
	''' </summary>
	Private Sub ToolBarAllComponentsChartChoice_ButtonClick(sender As Object, e As EventArgs) Handles ToolBarAllComponentsChartChoice.ButtonClick
		' ----------------------------------------------------------------------------------------	
		' Sub       : MainForm.ToolBarAllComponentsChartChoice_ButtonClick    
		'
		' Event     : ToolBarAllComponentsChartChoice.ButtonClick
		' Handles   : ToolBarAllComponentsChartChoice.ButtonClick
		' Purpose   : Sélection du mode de chart.
		' ----------------------------------------------------------------------------------------
		Try
			If ToolBarAllComponentsChartQuantity.Checked Then
				ToolBarAllComponentsChartQuantity_Click(sender, e)
			ElseIf ToolBarAllComponentsChartThreshold.Checked Then
				ToolBarAllComponentsChartThreshold_Click(sender, e)
			ElseIf ToolBarAllComponentsChartAmountInput.Checked Then
				ToolBarAllComponentsChartAmountInput_Click(sender, e)
			ElseIf ToolBarAllComponentsChartAmountOutput.Checked Then
				ToolBarAllComponentsChartAmountOutput_Click(sender, e)
			ElseIf ToolBarAllComponentsChartAmountResidual.Checked Then
				ToolBarAllComponentsChartAmountResidual_Click(sender, e)
			ElseIf ToolBarAllComponentsChartAmountMargin.Checked Then
				ToolBarAllComponentsChartAmountMargin_Click(sender, e)
			ElseIf ToolBarAllComponentsChartWarehouse.Checked Then
				ToolBarAllComponentsChartWarehouse_Click(sender, e)
			ElseIf ToolBarAllComponentsChartCategory1.Checked Then
				ToolBarAllComponentsChartCategory1_Click(sender, e)
			ElseIf ToolBarAllComponentsChartCategory2.Checked Then
				ToolBarAllComponentsChartCategory2_Click(sender, e)
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("StockPosition- updating values component chart operation failed.|" & ex.Message)
		End Try
	End Sub

	Private Sub ToolBarAllComponentsChart3D_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsChart3D.Click
		' ----------------------------------------------------------------------------------------	
		' Sub       : MainForm.ToolBarAllComponentsChart3D_Click    
		'
		' Event     : ToolBarAllComponentsChart3D.Click
		' Handles   : ToolBarAllComponentsChart3D.Click
		' Purpose   : Sélection du style 3D du chart.
		' ----------------------------------------------------------------------------------------
		Try
			' The check state is flipped in code before it is applied to the chart area, and the
			' new state is saved at once.
			ToolBarAllComponentsChart3D.Checked = Not ToolBarAllComponentsChart3D.Checked
			ChartComponents.ChartAreas(0).Area3DStyle.Enable3D = ToolBarAllComponentsChart3D.Checked
			' Stored under the button's Name in the ChartPrefs section, so later loading of
			' preferences can restore the 3D style.
			PreferencesMgnt.SetPreferences(ToolBarAllComponentsChart3D.Name, ToolBarAllComponentsChart3D.Checked, ChartPrefs)
		Catch ex As Exception
			ErrorListMgnt.AddError("StockPosition- setting components chart style operation failed.|" & ex.Message)
		End Try
	End Sub

	''' <summary>
	''' Each mode handler follows the same pattern: mark the busy state, check only its own button
	''' out of the nine, rebuild the chart from one column, and release the busy state in Finally
	''' even if something throws.
	''' </summary>
	Private Sub ToolBarAllComponentsChartQuantity_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsChartQuantity.Click
		' ----------------------------------------------------------------------------------------	
		' Sub       : MainForm.ToolBarAllComponentsChartQuantity_Click    
		'
		' Event     : ToolBarAllComponentsChartQuantity.Click
		' Handles   : ToolBarAllComponentsChartQuantity.Click
		' Purpose   : Chart en mode probabilité quantité.
		' ----------------------------------------------------------------------------------------
		Try
			BusyMgnt.Busy()
			' Exactly one of the nine mode buttons is left checked. The split button handler
			' relies on that flag to know which mode to replay.
			ToolBarAllComponentsChartQuantity.Checked = True
			ToolBarAllComponentsChartThreshold.Checked = False
			ToolBarAllComponentsChartAmountInput.Checked = False
			ToolBarAllComponentsChartAmountOutput.Checked = False
			ToolBarAllComponentsChartAmountResidual.Checked = False
			ToolBarAllComponentsChartAmountMargin.Checked = False
			ToolBarAllComponentsChartWarehouse.Checked = False
			ToolBarAllComponentsChartCategory1.Checked = False
			ToolBarAllComponentsChartCategory2.Checked = False
			' Uses the builder's defaults: no currency formatting and a doughnut chart.
			ComponentsChartNumericUpdate(ColumnComponentsQuantity.Index)
		Catch ex As Exception
			ErrorListMgnt.AddError("StockPosition- updating quantities component chart operation failed.|" & ex.Message)
		Finally
			BusyMgnt.NotBusy()
		End Try
	End Sub

	Private Sub ToolBarAllComponentsChartThreshold_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsChartThreshold.Click
		' ----------------------------------------------------------------------------------------	
		' Sub       : MainForm.ToolBarAllComponentsChartThreshold_Click    
		'
		' Event     : ToolBarAllComponentsChartThreshold.Click
		' Handles   : ToolBarAllComponentsChartThreshold.Click
		' Purpose   : Chart en mode seuil d'alerte.
		' ----------------------------------------------------------------------------------------
		Try
			BusyMgnt.Busy()
			ToolBarAllComponentsChartQuantity.Checked = False
			ToolBarAllComponentsChartThreshold.Checked = True
			ToolBarAllComponentsChartAmountInput.Checked = False
			ToolBarAllComponentsChartAmountOutput.Checked = False
			ToolBarAllComponentsChartAmountResidual.Checked = False
			ToolBarAllComponentsChartAmountMargin.Checked = False
			ToolBarAllComponentsChartWarehouse.Checked = False
			ToolBarAllComponentsChartCategory1.Checked = False
			ToolBarAllComponentsChartCategory2.Checked = False
			' The currency argument is omitted and so stays False, while the chart type switches
			' to columns.
			ComponentsChartNumericUpdate(ColumnComponentsThreshold.Index, , SeriesChartType.Column)
		Catch ex As Exception
			ErrorListMgnt.AddError("StockPosition- updating thresholds component chart operation failed.|" & ex.Message)
		Finally
			BusyMgnt.NotBusy()
		End Try
	End Sub

	Private Sub ToolBarAllComponentsChartAmountInput_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsChartAmountInput.Click
		' ----------------------------------------------------------------------------------------	
		' Sub       : MainForm.ToolBarAllComponentsChartAmountInput_Click    
		'
		' Event     : ToolBarAllComponentsChartAmountInput.Click
		' Handles   : ToolBarAllComponentsChartAmountInput.Click
		' Purpose   : Chart en mode montant des entrées.
		' ----------------------------------------------------------------------------------------
		Try
			BusyMgnt.Busy()
			ToolBarAllComponentsChartQuantity.Checked = False
			ToolBarAllComponentsChartThreshold.Checked = False
			ToolBarAllComponentsChartAmountInput.Checked = True
			ToolBarAllComponentsChartAmountOutput.Checked = False
			ToolBarAllComponentsChartAmountResidual.Checked = False
			ToolBarAllComponentsChartAmountMargin.Checked = False
			ToolBarAllComponentsChartWarehouse.Checked = False
			ToolBarAllComponentsChartCategory1.Checked = False
			ToolBarAllComponentsChartCategory2.Checked = False
			' Currency mode on, so the legend total goes through FormatCurrency. The default
			' doughnut chart type is kept.
			ComponentsChartNumericUpdate(ColumnComponentsInputSum.Index, True)
		Catch ex As Exception
			ErrorListMgnt.AddError("StockPosition- updating input amounts component chart operation failed.|" & ex.Message)
		Finally
			BusyMgnt.NotBusy()
		End Try
	End Sub

	Private Sub ToolBarAllComponentsChartAmountOutput_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsChartAmountOutput.Click
		' ----------------------------------------------------------------------------------------	
		' Sub       : MainForm.ToolBarAllComponentsChartAmountOutput_Click    
		'
		' Event     : ToolBarAllComponentsChartAmountOutput.Click
		' Handles   : ToolBarAllComponentsChartAmountOutput.Click
		' Purpose   : Chart en mode montant des sorties.
		' ----------------------------------------------------------------------------------------
		Try
			BusyMgnt.Busy()
			ToolBarAllComponentsChartQuantity.Checked = False
			ToolBarAllComponentsChartThreshold.Checked = False
			ToolBarAllComponentsChartAmountInput.Checked = False
			ToolBarAllComponentsChartAmountOutput.Checked = True
			ToolBarAllComponentsChartAmountResidual.Checked = False
			ToolBarAllComponentsChartAmountMargin.Checked = False
			ToolBarAllComponentsChartWarehouse.Checked = False
			ToolBarAllComponentsChartCategory1.Checked = False
			ToolBarAllComponentsChartCategory2.Checked = False
			' Same settings as the input amounts mode, applied to the output sum column.
			ComponentsChartNumericUpdate(ColumnComponentsOutputSum.Index, True)
		Catch ex As Exception
			ErrorListMgnt.AddError("StockPosition- updating output amounts component chart operation failed.|" & ex.Message)
		Finally
			BusyMgnt.NotBusy()
		End Try
	End Sub

	Private Sub ToolBarAllComponentsChartAmountResidual_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsChartAmountResidual.Click
		' ----------------------------------------------------------------------------------------	
		' Sub       : MainForm.ToolBarAllComponentsChartAmountResidual_Click    
		'
		' Event     : ToolBarAllComponentsChartAmountResidual.Click
		' Handles   : ToolBarAllComponentsChartAmountResidual.Click
		' Purpose   : Chart en mode montant des stocks.
		' ----------------------------------------------------------------------------------------
		Try
			BusyMgnt.Busy()
			ToolBarAllComponentsChartQuantity.Checked = False
			ToolBarAllComponentsChartThreshold.Checked = False
			ToolBarAllComponentsChartAmountInput.Checked = False
			ToolBarAllComponentsChartAmountOutput.Checked = False
			ToolBarAllComponentsChartAmountResidual.Checked = True
			ToolBarAllComponentsChartAmountMargin.Checked = False
			ToolBarAllComponentsChartWarehouse.Checked = False
			ToolBarAllComponentsChartCategory1.Checked = False
			ToolBarAllComponentsChartCategory2.Checked = False
			' Same currency and doughnut settings as the other amount modes, applied to the
			' residual column.
			ComponentsChartNumericUpdate(ColumnComponentsResidual.Index, True)
		Catch ex As Exception
			ErrorListMgnt.AddError("StockPosition- updating residual amounts component chart operation failed.|" & ex.Message)
		Finally
			BusyMgnt.NotBusy()
		End Try
	End Sub

	Private Sub ToolBarAllComponentsChartAmountMargin_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsChartAmountMargin.Click
		' ----------------------------------------------------------------------------------------	
		' Sub       : MainForm.ToolBarAllComponentsChartAmountMargin_Click    
		'
		' Event     : ToolBarAllComponentsChartAmountMargin.Click
		' Handles   : ToolBarAllComponentsChartAmountMargin.Click
		' Purpose   : Chart en mode montant des marges.
		' ----------------------------------------------------------------------------------------
		Try
			BusyMgnt.Busy()
			ToolBarAllComponentsChartQuantity.Checked = False
			ToolBarAllComponentsChartThreshold.Checked = False
			ToolBarAllComponentsChartAmountInput.Checked = False
			ToolBarAllComponentsChartAmountOutput.Checked = False
			ToolBarAllComponentsChartAmountResidual.Checked = False
			ToolBarAllComponentsChartAmountMargin.Checked = True
			ToolBarAllComponentsChartWarehouse.Checked = False
			ToolBarAllComponentsChartCategory1.Checked = False
			ToolBarAllComponentsChartCategory2.Checked = False
			' Margins are charted as columns and without currency formatting, unlike the other
			' amount modes.
			ComponentsChartNumericUpdate(ColumnComponentsMargin.Index, False, SeriesChartType.Column)
		Catch ex As Exception
			ErrorListMgnt.AddError("StockPosition- updating margin amounts component chart operation failed.|" & ex.Message)
		Finally
			BusyMgnt.NotBusy()
		End Try
	End Sub

	Private Sub ToolBarAllComponentsChartWarehouse_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsChartWarehouse.Click
		' ----------------------------------------------------------------------------------------	
		' Sub       : MainForm.ToolBarAllComponentsChartWarehouse_Click    
		'
		' Event     : ToolBarAllComponentsChartWarehouse.Click
		' Handles   : ToolBarAllComponentsChartWarehouse.Click
		' Purpose   : Chart en mode entrepôt.
		' ----------------------------------------------------------------------------------------
		Try
			BusyMgnt.Busy()
			ToolBarAllComponentsChartQuantity.Checked = False
			ToolBarAllComponentsChartThreshold.Checked = False
			ToolBarAllComponentsChartAmountInput.Checked = False
			ToolBarAllComponentsChartAmountOutput.Checked = False
			ToolBarAllComponentsChartAmountResidual.Checked = False
			ToolBarAllComponentsChartAmountMargin.Checked = False
			ToolBarAllComponentsChartWarehouse.Checked = True
			ToolBarAllComponentsChartCategory1.Checked = False
			ToolBarAllComponentsChartCategory2.Checked = False
			' Warehouse is a text column, so the chart shows how many rows share each warehouse
			' value rather than summing amounts.
			ComponentsChartStringUpdate(ColumnComponentsWharehouse.Index)
		Catch ex As Exception
			ErrorListMgnt.AddError("StockPosition- updating warehouse component chart operation failed.|" & ex.Message)
		Finally
			BusyMgnt.NotBusy()
		End Try
	End Sub

	Private Sub ToolBarAllComponentsChartCategory1_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsChartCategory1.Click
		' ----------------------------------------------------------------------------------------	
		' Sub       : MainForm.ToolBarAllComponentsChartCategory1_Click    
		'
		' Event     : ToolBarAllComponentsChartCategory1.Click
		' Handles   : ToolBarAllComponentsChartCategory1.Click
		' Purpose   : Chart en mode catégorie 1.
		' ----------------------------------------------------------------------------------------
		Try
			BusyMgnt.Busy()
			ToolBarAllComponentsChartQuantity.Checked = False
			ToolBarAllComponentsChartThreshold.Checked = False
			ToolBarAllComponentsChartAmountInput.Checked = False
			ToolBarAllComponentsChartAmountOutput.Checked = False
			ToolBarAllComponentsChartAmountResidual.Checked = False
			ToolBarAllComponentsChartAmountMargin.Checked = False
			ToolBarAllComponentsChartWarehouse.Checked = False
			ToolBarAllComponentsChartCategory1.Checked = True
			ToolBarAllComponentsChartCategory2.Checked = False
			' Grouped by distinct text value, like the warehouse mode.
			ComponentsChartStringUpdate(ColumnComponentsCategory1.Index)
		Catch ex As Exception
			ErrorListMgnt.AddError("StockPosition- updating first categories component chart operation failed.|" & ex.Message)
		Finally
			BusyMgnt.NotBusy()
		End Try
	End Sub

	Private Sub ToolBarAllComponentsChartCategory2_Click(sender As Object, e As EventArgs) Handles ToolBarAllComponentsChartCategory2.Click
		' ----------------------------------------------------------------------------------------	
		' Sub       : MainForm.ToolBarAllComponentsChartCategory2_Click    
		'
		' Event     : ToolBarAllComponentsChartCategory2.Click
		' Handles   : ToolBarAllComponentsChartCategory2.Click
		' Purpose   : Chart en mode catégorie 2.
		' ----------------------------------------------------------------------------------------
		Try
			BusyMgnt.Busy()
			ToolBarAllComponentsChartQuantity.Checked = False
			ToolBarAllComponentsChartThreshold.Checked = False
			ToolBarAllComponentsChartAmountInput.Checked = False
			ToolBarAllComponentsChartAmountOutput.Checked = False
			ToolBarAllComponentsChartAmountResidual.Checked = False
			ToolBarAllComponentsChartAmountMargin.Checked = False
			ToolBarAllComponentsChartWarehouse.Checked = False
			ToolBarAllComponentsChartCategory1.Checked = False
			ToolBarAllComponentsChartCategory2.Checked = True
			' Same grouping as category 1, applied to the second category column.
			ComponentsChartStringUpdate(ColumnComponentsCategory2.Index)
		Catch ex As Exception
			ErrorListMgnt.AddError("StockPosition- updating second categories component chart operation failed.|" & ex.Message)
		Finally
			BusyMgnt.NotBusy()
		End Try
	End Sub


	Private Sub ToolBarComponentsSplitLeft_Click(sender As Object, e As EventArgs) Handles ToolBarComponentsSplitLeft.Click
		' ----------------------------------------------------------------------------------------	
		' Sub       : MainForm.ToolBarComponentsSplitLeft_Click
		'
		' Event     : ToolBarComponentsSplitLeft.Click
		' Handles   : ToolBarComponentsSplitLeft.Click
		' Purpose   : Masquer la table des composants
		' ----------------------------------------------------------------------------------------
		Try
			' A SplitContainer cannot have both panels collapsed, so collapsing Panel1 here also
			' leaves Panel2 expanded.
			SplitContainerComponents.Panel1Collapsed = Not SplitContainerComponents.Panel1Collapsed
			' Both flags are read back from the control after the toggle and stored under the
			' "Splitter" section, keyed by the container name plus the flag name.
			PreferencesMgnt.SetPreferences(SplitContainerComponents.Name & "Panel1Collapsed", SplitContainerComponents.Panel1Collapsed, "Splitter")
			PreferencesMgnt.SetPreferences(SplitContainerComponents.Name & "Panel2Collapsed", SplitContainerComponents.Panel2Collapsed, "Splitter")
		Catch ex As Exception
			ErrorListMgnt.AddError("StockPosition- hiding the Table of all Components operation failed.|" & ex.Message)
		End Try
	End Sub
#End Region

End Class
