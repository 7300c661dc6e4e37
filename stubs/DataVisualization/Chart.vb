' A stand-in for the .NET Framework's chart control (System.Windows.Forms.DataVisualization), which
' Mono does not implement, with only the members StockPosition calls. It paints plainly: column and
' line series over simple axes, doughnut series as ring sectors, legends at the top; 3D and
' lighting settings are kept but drawn flat.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line
        Column
        Doughnut
    End Enum

    Public Enum ChartDashStyle
        Solid
    End Enum

    Public Enum Docking
        Top
    End Enum

    Public Enum LightStyle
        Realistic
    End Enum

    Public Enum ChartColorPalette
        Pastel
    End Enum

    Public Enum LegendItemOrder
        SameAsSeriesOrder
    End Enum

    ''' <summary>
    ''' The chart: holds areas, series, legends and titles, and paints its series from their points.
    ''' </summary>
    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public Property BorderlineColor As Color = Color.Black
        Public Property BorderlineDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property BorderlineWidth As Integer = 1
        Public Property Palette As ChartColorPalette = ChartColorPalette.Pastel
        Public ReadOnly Property ChartAreas As New ChartNamedElementCollection(Of ChartArea)(Me)
        Public ReadOnly Property Series As New ChartNamedElementCollection(Of Series)(Me)
        Public ReadOnly Property Legends As New ChartNamedElementCollection(Of Legend)(Me)
        Public ReadOnly Property Titles As New ChartNamedElementCollection(Of Title)(Me)

        Private Shared ReadOnly PaletteColors As Color() = {Color.SkyBlue, Color.LimeGreen, Color.MediumOrchid, Color.LightCoral, Color.SteelBlue, Color.YellowGreen, Color.Turquoise, Color.HotPink, Color.Khaki, Color.Tan, Color.DarkSeaGreen, Color.CornflowerBlue, Color.Plum, Color.CadetBlue, Color.PeachPuff, Color.LightSalmon}

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Gives every point that has no colour yet the palette colour of its index.</summary>
        Public Sub ApplyPaletteColors()
            ' In this stub every series is coloured point by point from the start of the palette.
            ' In .NET only pie and doughnut points are coloured one by one, and other series take
            ' one palette colour for the whole series.
            For Each s As Series In Series
                For i As Integer = 0 To s.Points.Count - 1
                    If s.Points(i).Color.IsEmpty Then s.Points(i).Color = PaletteColors(i Mod PaletteColors.Length)
                Next
            Next
        End Sub

        Private Function ColorOf(s As Series, p As DataPoint) As Color
            If p IsNot Nothing AndAlso Not p.Color.IsEmpty Then Return p.Color
            Return PaletteColors(Series.IndexOf(s) Mod PaletteColors.Length)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            If BorderlineWidth > 0 Then
                Using thePen As New Pen(BorderlineColor, BorderlineWidth)
                    g.DrawRectangle(thePen, 0, 0, Width - 1, Height - 1)
                End Using
            End If
            Dim r As Rectangle = ClientRectangle
            r.Inflate(-4, -4)
            ' Every legend is stacked at the top of the chart, and IsDockedInsideChartArea and
            ' BorderDashStyle are ignored. The .NET chart can dock a legend inside its chart area.
            For Each lg As Legend In Legends
                r = DrawLegend(g, lg, r)
            Next
            ' Series are not placed by their ChartArea name, and the Titles collection is never
            ' painted. The .NET chart draws each series in the chart area it names and draws each
            ' title on the chart.
            Dim shown As List(Of Series) = Series.Where(Function(s) s.Points.Count > 0).ToList()
            If ChartAreas.Count = 0 OrElse shown.Count = 0 OrElse r.Width < 20 OrElse r.Height < 20 Then Return
            ' Only the first shown series' type picks the drawing here, while .NET draws each
            ' series by its own type. When a doughnut comes first, no other series is drawn. When
            ' another type comes first, a later doughnut series is drawn as a line.
            If shown(0).ChartType = SeriesChartType.Doughnut Then
                DrawDoughnut(g, shown(0), r)
            Else
                DrawAxes(g, shown, r)
            End If
        End Sub

        ''' <summary>Draws the legend's title and items across the top of r and returns the rest of r.</summary>
        Private Function DrawLegend(g As Graphics, lg As Legend, r As Rectangle) As Rectangle
            Dim items As New List(Of LegendItem)(lg.CustomItems)
            For Each s As Series In Series
                If s.IsVisibleInLegend AndAlso s.Legend = lg.Name Then items.Add(New LegendItem With {.Name = If(s.LegendText <> "", s.LegendText, s.Name), .Color = ColorOf(s, Nothing)})
            Next
            If items.Count = 0 AndAlso lg.Title = "" Then Return r
            Dim h As Integer = LayoutLegend(g, lg, items, r, False)
            Dim box As New Rectangle(r.Left, r.Top, r.Width, h)
            Using theBrush As New SolidBrush(lg.BackColor)
                g.FillRectangle(theBrush, box)
            End Using
            If lg.BorderWidth > 0 Then
                Using thePen As New Pen(lg.BorderColor, lg.BorderWidth)
                    g.DrawRectangle(thePen, box)
                End Using
            End If
            LayoutLegend(g, lg, items, r, True)
            Return New Rectangle(r.Left, r.Top + h + 4, r.Width, r.Height - h - 4)
        End Function

        ''' <summary>Places the title, then the items flowed in rows; draws them when asked. Returns the height.</summary>
        Private Function LayoutLegend(g As Graphics, lg As Legend, items As List(Of LegendItem), r As Rectangle, draw As Boolean) As Integer
            Dim y As Single = r.Top + 2
            If lg.Title <> "" Then
                If draw Then g.DrawString(lg.Title, lg.TitleFont, Brushes.Black, New RectangleF(r.Left, y, r.Width, lg.TitleFont.Height), New StringFormat With {.Alignment = StringAlignment.Center})
                y += lg.TitleFont.Height + 2
            End If
            Dim fh As Integer = lg.Font.Height
            Dim x As Single = r.Left + 4
            For Each item As LegendItem In items
                Dim w As Single = fh + 4 + g.MeasureString(item.Name, lg.Font).Width
                If x + w > r.Right AndAlso x > r.Left + 4 Then
                    x = r.Left + 4
                    y += fh + 2
                End If
                If draw Then
                    If Not item.Color.IsEmpty Then
                        Using theBrush As New SolidBrush(item.Color)
                            g.FillRectangle(theBrush, x, y + 2, fh - 4, fh - 4)
                        End Using
                    End If
                    g.DrawString(item.Name, lg.Font, Brushes.Black, x + fh, y)
                End If
                x += w + 10
            Next
            If items.Count > 0 Then y += fh + 2
            Return CInt(y - r.Top)
        End Function

        ''' <summary>Draws the series' points as ring sectors sized by their share of the total.</summary>
        Private Sub DrawDoughnut(g As Graphics, s As Series, r As Rectangle)
            Dim total As Double = s.Points.Sum(Function(p) Math.Abs(p.YValue))
            If total = 0 Then Return
            Dim size As Integer = Math.Min(r.Width, r.Height)
            Dim outer As New Rectangle(r.Left + (r.Width - size) \ 2, r.Top + (r.Height - size) \ 2, size, size)
            Dim inner As Rectangle = outer
            inner.Inflate(-size \ 4, -size \ 4)
            Dim start As Single = -90
            For Each p As DataPoint In s.Points
                Dim sweep As Single = CSng(Math.Abs(p.YValue) / total * 360)
                If sweep <= 0 Then Continue For
                Using path As New GraphicsPath(), theBrush As New SolidBrush(ColorOf(s, p))
                    path.AddArc(outer, start, sweep)
                    path.AddArc(inner, start + sweep, -sweep)
                    path.CloseFigure()
                    g.FillPath(theBrush, path)
                    g.DrawPath(Pens.White, path)
                End Using
                start += sweep
            Next
        End Sub

        ''' <summary>Draws a value axis, point labels along the bottom, columns side by side and lines.</summary>
        Private Sub DrawAxes(g As Graphics, shown As List(Of Series), r As Rectangle)
            Dim n As Integer = shown.Max(Function(s) s.Points.Count)
            Dim values As List(Of Double) = shown.SelectMany(Function(s) s.Points).Select(Function(p) p.YValue).ToList()
            Dim lo As Double = Math.Min(0, values.Min()), hi As Double = Math.Max(0, values.Max())
            If hi = lo Then hi = lo + 1
            Dim fh As Integer = Font.Height
            Dim ticks As Double() = Enumerable.Range(0, 5).Select(Function(i) lo + (hi - lo) * i / 4).ToArray()
            Dim left As Single = ticks.Max(Function(v) g.MeasureString(v.ToString("G6"), Font).Width) + 6
            Dim plot As New RectangleF(r.Left + left, r.Top + fh \ 2, r.Width - left - 8, r.Height - fh \ 2 - fh - 6)
            If plot.Width < 10 OrElse plot.Height < 10 Then Return
            Dim yOf As Func(Of Double, Single) = Function(v) plot.Bottom - CSng((v - lo) / (hi - lo) * plot.Height)
            For Each v As Double In ticks
                Dim text As String = v.ToString("G6")
                g.DrawLine(Pens.LightGray, plot.Left, yOf(v), plot.Right, yOf(v))
                g.DrawString(text, Font, Brushes.Black, plot.Left - 4 - g.MeasureString(text, Font).Width, yOf(v) - fh / 2.0F)
            Next
            g.DrawLine(Pens.Black, plot.Left, plot.Top, plot.Left, plot.Bottom)
            g.DrawLine(Pens.Black, plot.Left, yOf(0), plot.Right, yOf(0))

            ' Labels along the bottom come from the first series that has a point there; some are
            ' skipped when they would overlap.
            Dim slot As Single = plot.Width / n
            Dim labels As New List(Of String)
            For i As Integer = 0 To n - 1
                Dim index As Integer = i
                Dim label As String = shown.Where(Function(s) s.Points.Count > index).First().Points(i).AxisLabel
                labels.Add(If(label <> "", label, (i + 1).ToString))
            Next
            Dim stepBy As Integer = Math.Max(1, CInt(Math.Ceiling((labels.Max(Function(t) g.MeasureString(t, Font).Width) + 4) / slot)))
            For i As Integer = 0 To n - 1 Step stepBy
                Dim w As Single = g.MeasureString(labels(i), Font).Width
                g.DrawString(labels(i), Font, Brushes.Black, plot.Left + slot * (i + 0.5F) - w / 2, plot.Bottom + 3)
            Next

            Dim columns As List(Of Series) = shown.Where(Function(s) s.ChartType = SeriesChartType.Column).ToList()
            For Each s As Series In shown
                Dim dots As New List(Of PointF)
                For i As Integer = 0 To s.Points.Count - 1
                    Dim p As DataPoint = s.Points(i)
                    If s.ChartType = SeriesChartType.Column Then
                        Dim bw As Single = slot * 0.8F / columns.Count
                        Dim top As Single = Math.Min(yOf(0), yOf(p.YValue))
                        Using theBrush As New SolidBrush(ColorOf(s, p))
                            g.FillRectangle(theBrush, plot.Left + slot * i + slot * 0.1F + bw * columns.IndexOf(s), top, bw, Math.Abs(yOf(0) - yOf(p.YValue)))
                        End Using
                    Else
                        dots.Add(New PointF(plot.Left + slot * (i + 0.5F), yOf(p.YValue)))
                    End If
                Next
                If dots.Count = 0 Then Continue For
                Using thePen As New Pen(ColorOf(s, Nothing), 2)
                    If dots.Count > 1 Then g.DrawLines(thePen, dots.ToArray())
                    For Each d As PointF In dots
                        g.DrawEllipse(thePen, d.X - 2, d.Y - 2, 4, 4)
                    Next
                End Using
            Next
        End Sub

    End Class

    ''' <summary>An element found by its name in its chart's collections.</summary>
    Public Class ChartNamedElement
        Public Property Name As String = ""
    End Class

    ''' <summary>Areas, series, legends or titles of a chart, by index or by name; changes repaint the chart.</summary>
    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits List(Of T)

        Private ReadOnly owner As Chart

        Friend Sub New(theChart As Chart)
            owner = theChart
        End Sub

        Default Public Shadows ReadOnly Property Item(index As Integer) As T
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Default Public Shadows ReadOnly Property Item(name As String) As T
            Get
                Dim found As T = Find(Function(e) e.Name = name)
                If found Is Nothing Then Throw New ArgumentException("No chart element named " & name)
                Return found
            End Get
        End Property

        ''' <summary>
        ''' This stub accepts an element whose name is already in the collection, and the string
        ''' indexer then finds only the first one. The .NET collection throws an ArgumentException
        ''' for a duplicate name.
        ''' </summary>
        Public Shadows Sub Add(item As T)
            MyBase.Add(item)
            If TypeOf item Is Series Then CType(CObj(item), Series).Points.owner = owner
            owner.Invalidate()
        End Sub

        Public Shadows Sub Clear()
            MyBase.Clear()
            owner.Invalidate()
        End Sub
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Public ReadOnly Property Area3DStyle As New ChartArea3DStyle
        Public Property BackColor As Color = Color.White
        Public Property BorderWidth As Integer = 1

        Public Sub New()
        End Sub

        Public Sub New(theName As String)
            Name = theName
        End Sub
    End Class

    ''' <summary>3D settings: kept, drawn flat.</summary>
    Public Class ChartArea3DStyle
        Public Property Enable3D As Boolean
        Public Property LightStyle As LightStyle
    End Class

    Public Class Title
        Inherits ChartNamedElement
        Public Property BackColor As Color = Color.Transparent
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        Public Property BackColor As Color = Color.Transparent
        Public Property BorderColor As Color = Color.Black
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle
        Public Property Docking As Docking = Docking.Top
        Public Property ItemColumnSpacing As Integer = 50
        Public Property TextWrapThreshold As Integer = 25
        Public Property IsTextAutoFit As Boolean = True
        Public Property IsDockedInsideChartArea As Boolean
        Public Property LegendItemOrder As LegendItemOrder
        Public Property Title As String = ""
        Public Property Font As New Font(FontFamily.GenericSansSerif, 8)
        Public Property TitleFont As New Font(FontFamily.GenericSansSerif, 8, FontStyle.Bold)
        Public ReadOnly Property CustomItems As New List(Of LegendItem)

        Public Sub New()
        End Sub

        Public Sub New(theName As String)
            Name = theName
        End Sub
    End Class

    Public Class LegendItem
        Public Property Name As String = ""
        Public Property Color As Color
    End Class

    Public Class Series
        Inherits ChartNamedElement
        Public Property ChartArea As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property IsVisibleInLegend As Boolean = True
        Public Property Legend As String = ""
        Public Property LegendText As String = ""
        Public Property AxisLabel As String = ""
        Public Property XValueMember As String = ""
        Public Property YValueMembers As String = ""
        Public ReadOnly Property Points As New DataPointCollection

        Public Sub New()
        End Sub

        Public Sub New(theName As String)
            Name = theName
        End Sub
    End Class

    Public Class DataPoint
        Public Property Color As Color
        Friend YValue As Double
        Friend AxisLabel As String = ""
    End Class

    ''' <summary>A series' points; adding or clearing repaints the chart.</summary>
    Public Class DataPointCollection
        Inherits List(Of DataPoint)
        Friend owner As Chart

        Public Overloads Function Add(y As Double) As DataPoint
            Dim p As New DataPoint With {.YValue = y}
            MyBase.Add(p)
            If owner IsNot Nothing Then owner.Invalidate()
            Return p
        End Function

        ''' <summary>A text x becomes the point's label; a y that is not a number counts as 0.</summary>
        Public Sub AddXY(x As Object, y As Object)
            Add(If(IsNumeric(y), CDbl(y), 0)).AxisLabel = If(TypeOf x Is String, CStr(x), "")
        End Sub

        Public Shadows Sub Clear()
            MyBase.Clear()
            If owner IsNot Nothing Then owner.Invalidate()
        End Sub
    End Class

End Namespace
