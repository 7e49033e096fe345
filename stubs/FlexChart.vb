' Stand-in for the ComponentOne FlexChart control, written for GaEst from its own callers (a chart renderer is not
' rebuilt). It keeps what the code sets and paints each series as a polyline and/or symbols inside its axes, with
' titles, legend and annotation texts. OnPaint, DrawChart and SaveImage share one drawing routine.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports C1.Chart
Imports C1.Chart.Annotation

Namespace C1.Win.Chart

    Public Class FlexChart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly Palette As Color() = {Color.SteelBlue, Color.OrangeRed, Color.SeaGreen, Color.DarkOrange,
            Color.MediumPurple, Color.Sienna, Color.DeepPink, Color.Gray, Color.Olive, Color.DarkCyan}
        Private _initializing As Boolean, _chartType As ChartType
        Friend ReadOnly Layers As New List(Of Annotation.AnnotationLayer)

        Public ReadOnly Property AxisX As Axis
        Public ReadOnly Property AxisY As Axis
        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property Legend As New Legend
        ''' <summary>
        ''' DataLabel, Options, ToolTip, the animation settings, SelectionStyle, SelectedSeries and
        ''' PlotMargin are stored but never read by Render. This stub shows no tooltips, point
        ''' labels, animation or selection and ignores PlotMargin, whereas FlexChart acts on them.
        ''' </summary>
        Public ReadOnly Property DataLabel As New DataLabel
        Public ReadOnly Property Header As New ChartTitle
        Public ReadOnly Property Footer As New ChartTitle
        Public ReadOnly Property Options As New ChartOptions
        Public ReadOnly Property ToolTip As New ChartTooltip
        Public ReadOnly Property AnimationLoad As New AnimationOptions
        Public ReadOnly Property AnimationUpdate As New AnimationOptions
        Public Property AnimationSettings As AnimationSettings
        ' Fill, and border line, of the plot area.
        Public ReadOnly Property PlotStyle As New ChartStyle
        Public ReadOnly Property SelectionStyle As New ChartStyle
        Public Property SelectedSeries As Series
        Public Property PlotMargin As Padding

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            AxisX = New Axis(Me, AxisType.X)
            AxisY = New Axis(Me, AxisType.Y)
            Series = New SeriesCollection(Me)
        End Sub

        Public Property ChartType As ChartType
            Get
                Return _chartType
            End Get
            Set(value As ChartType)
                _chartType = value : Changed()
            End Set
        End Property

        ' Repaints after a change, except between BeginInit and EndInit.
        Friend Sub Changed()
            If Not _initializing Then Invalidate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False : Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Render(e.Graphics, ClientRectangle)
        End Sub

        Public Sub DrawChart(g As Graphics, size As Size)
            Render(g, New Rectangle(Point.Empty, size))
        End Sub

        Public Sub DrawChart(g As Graphics, location As Point, size As Size)
            Render(g, New Rectangle(location, size))
        End Sub

        ' Puts a picture of the chart, at its on-screen size, on the clipboard.
        Public Sub SaveImage()
            ' SaveImage here takes no arguments and puts a bitmap of the on-screen size on the
            ' clipboard. In FlexChart, SaveImage writes the image to a stream in a chosen format
            ' and size.
            Dim bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
            Using g As Graphics = Graphics.FromImage(bmp)
                Render(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
            End Using
            Clipboard.SetImage(bmp)
        End Sub

        Private Function SeriesColor(i As Integer) As Color
            Dim c As Color = Series(i).Style.StrokeColor
            Return If(c.IsEmpty, Palette(i Mod Palette.Length), c)
        End Function

        Private Function Draws(s As Series, line As Boolean) As Boolean
            ' Only the LineSymbols type draws a connecting line here, so in this stub the Line and
            ' Spline types draw no line and Column, Bar and Area series are never drawn as bars or
            ' areas; in ComponentOne FlexChart those types draw lines, bars and filled areas.
            If line Then Return If(s.HasChartType, s.ChartType, ChartType) = ChartType.LineSymbols AndAlso s.Style.LinePattern <> LinePatternEnum.None
            ' Symbols are drawn whenever a marker is set, whatever the chart type. In FlexChart,
            ' the Line type shows no symbols.
            Return s.SymbolMarker <> SymbolMarker.None
        End Function

        ' A pen for the style, or Nothing when its pattern is None.
        Private Shared Function MakePen(st As ChartStyle, dflt As Color) As Pen
            If st.LinePattern = LinePatternEnum.None Then Return Nothing
            Dim p As New Pen(If(st.StrokeColor.IsEmpty, dflt, st.StrokeColor), CSng(If(st.StrokeWidth > 0, st.StrokeWidth, 1)))
            Select Case st.LinePattern
                Case LinePatternEnum.Dash : p.DashStyle = DashStyle.Dash
                Case LinePatternEnum.DashDash : p.DashPattern = {6.0F, 3.0F}
                Case LinePatternEnum.DashDot : p.DashStyle = DashStyle.DashDot
                Case LinePatternEnum.DashDotDot : p.DashStyle = DashStyle.DashDotDot
                Case LinePatternEnum.Dot : p.DashStyle = DashStyle.Dot
            End Select
            Return p
        End Function

        Private Shared Function TickLabel(v As Double, stp As Double) As String
            Dim digits As Integer = CInt(Math.Min(10, Math.Max(0, -Math.Floor(Math.Log10(stp)))))
            Dim r As Double = Math.Round(v, digits)
            Return If(r = 0, 0, r).ToString("F" & digits)
        End Function

        Private Shared Function Ticks(lim As Double()) As List(Of Double)
            Dim t As New List(Of Double)
            Dim lo As Double = Math.Min(lim(0), lim(1)), hi As Double = Math.Max(lim(0), lim(1)), stp As Double = lim(2)
            Dim v As Double = Math.Ceiling(lo / stp - 0.000001) * stp
            Do While v <= hi + stp * 0.000001 AndAlso t.Count < 100
                t.Add(v) : v += stp
            Loop
            Return t
        End Function

        Private Sub Render(g As Graphics, area As Rectangle)
            Dim fnt As Font = Font, fore As Color = ForeColor
            Dim textBrush As New SolidBrush(fore)
            Using b As New SolidBrush(BackColor) : g.FillRectangle(b, area) : End Using
            Dim r As RectangleF = area : r.Inflate(-8, -6)

            ' Header above, footer below.
            For Each t As ChartTitle In {Header, Footer}
                If String.IsNullOrEmpty(t.Content) Then Continue For
                Dim tf As Font = If(t.Style.Font, fnt)
                Dim h As Single = g.MeasureString(t.Content, tf, CInt(r.Width)).Height
                Dim band As New RectangleF(r.X, If(t Is Header, r.Y, r.Bottom - h), r.Width, h)
                Using sf As New StringFormat With {.Alignment = If(t.HorizontalAlignment = HorizontalAlignment.Left, StringAlignment.Near, If(t.HorizontalAlignment = HorizontalAlignment.Right, StringAlignment.Far, StringAlignment.Center))}
                    g.DrawString(t.Content, tf, textBrush, band, sf)
                End Using
                r.Height -= h + 4 : If t Is Header Then r.Y += h + 4
            Next

            ' Legend: named series, in a row on top or a column at the side.
            Dim items As New List(Of Integer)
            For i As Integer = 0 To Series.Count - 1
                If Not String.IsNullOrEmpty(Series(i).Name) Then items.Add(i)
            Next
            If Legend.Reversed Then items.Reverse()
            If Legend.Position <> Position.None AndAlso items.Count > 0 Then
                Dim lh As Single = fnt.GetHeight(g) + 4, widths As New List(Of Single), pos As New List(Of PointF)
                For Each i In items : widths.Add(28 + g.MeasureString(Series(i).Name, fnt).Width) : Next
                Dim box As RectangleF, titleH As Single = If(String.IsNullOrEmpty(Legend.Title), 0, lh)
                If Legend.Position = Position.Top Then
                    Dim x As Single = 4, y As Single = 2 + titleH
                    For Each w In widths
                        If x > 4 AndAlso x + w > r.Width - 4 Then x = 4 : y += lh
                        pos.Add(New PointF(x, y)) : x += w
                    Next
                    box = New RectangleF(r.X, r.Y, r.Width, y + lh + 2)
                    r.Y += box.Height + 4 : r.Height -= box.Height + 4
                Else
                    Dim w As Single = Math.Max(widths.Max, If(titleH > 0, g.MeasureString(Legend.Title, fnt).Width, 0)) + 8
                    For k As Integer = 0 To items.Count - 1 : pos.Add(New PointF(4, 2 + titleH + k * lh)) : Next
                    ' Any position other than Top or None gets a side column, placed on the right
                    ' unless Position is Left. A Bottom legend is therefore drawn at the right
                    ' here, not below the plot as FlexChart places it.
                    box = New RectangleF(If(Legend.Position = Position.Left, r.X, r.Right - w), r.Y, w, Math.Min(r.Height, titleH + items.Count * lh + 4))
                    r.Width -= w + 6 : If Legend.Position = Position.Left Then r.X += w + 6
                End If
                Using p As Pen = MakePen(Legend.BorderStyle, Color.LightGray)
                    If p IsNot Nothing Then g.DrawRectangle(p, box.X, box.Y, box.Width, box.Height)
                End Using
                If titleH > 0 Then g.DrawString(Legend.Title, fnt, textBrush, box.X + 4, box.Y + 2)
                For k As Integer = 0 To items.Count - 1
                    Dim s As Series = Series(items(k)), c As Color = SeriesColor(items(k))
                    Dim cy As Single = box.Y + pos(k).Y + lh / 2, x0 As Single = box.X + pos(k).X
                    If Draws(s, True) Then
                        Using p As Pen = MakePen(s.Style, c) : g.DrawLine(p, x0, cy, x0 + 20, cy) : End Using
                    End If
                    If Draws(s, False) Then DrawSymbol(g, s, c, x0 + 10, cy, Math.Min(s.SymbolSize, 10))
                    g.DrawString(s.Name, fnt, textBrush, x0 + 24, cy - fnt.GetHeight(g) / 2)
                Next
            End If

            ' Axis titles, tick labels, then the plot area.
            Dim xl As Double() = AxisX.Limits(), yl As Double() = AxisY.Limits()
            If AxisX.Reversed Then xl = {xl(1), xl(0), xl(2)}
            If AxisY.Reversed Then yl = {yl(1), yl(0), yl(2)}
            Dim xTicks = Ticks(xl), yTicks = Ticks(yl)
            Dim fh As Single = fnt.GetHeight(g), yLabW As Single = 0
            For Each v In yTicks : yLabW = Math.Max(yLabW, g.MeasureString(TickLabel(v, yl(2)), fnt).Width) : Next
            Dim xTf As Font = If(AxisX.TitleStyle.Font, fnt), yTf As Font = If(AxisY.TitleStyle.Font, fnt)
            Dim xTh As Single = If(String.IsNullOrEmpty(AxisX.Title), 0, xTf.GetHeight(g) + 2)
            Dim yTh As Single = If(String.IsNullOrEmpty(AxisY.Title), 0, yTf.GetHeight(g) + 2)
            Dim plot As New RectangleF(r.X + yTh + yLabW + 6, r.Y + fh / 2, 0, 0)
            plot.Width = Math.Max(10, r.Right - plot.X - 12)
            plot.Height = Math.Max(10, r.Bottom - xTh - fh - 6 - plot.Y)
            Dim mapX = Function(v As Double) CSng(plot.X + (v - xl(0)) / (xl(1) - xl(0)) * plot.Width)
            Dim mapY = Function(v As Double) CSng(plot.Bottom - (v - yl(0)) / (yl(1) - yl(0)) * plot.Height)

            If Not PlotStyle.FillColor.IsEmpty Then
                Using b As New SolidBrush(PlotStyle.FillColor) : g.FillRectangle(b, plot) : End Using
            End If
            Using center As New StringFormat With {.Alignment = StringAlignment.Center}
                If xTh > 0 Then g.DrawString(AxisX.Title, xTf, textBrush, New RectangleF(plot.X, r.Bottom - xTh, plot.Width, xTh), center)
                If yTh > 0 Then
                    Dim st As GraphicsState = g.Save()
                    g.TranslateTransform(r.X, plot.Bottom) : g.RotateTransform(-90)
                    g.DrawString(AxisY.Title, yTf, textBrush, New RectangleF(0, 0, plot.Height, yTh), center)
                    g.Restore(st)
                End If
                Using gridX As Pen = If(AxisX.MajorGrid, MakePen(AxisX.MajorGridStyle, Color.LightGray), Nothing),
                      gridY As Pen = If(AxisY.MajorGrid, MakePen(AxisY.MajorGridStyle, Color.LightGray), Nothing),
                      axPen As New Pen(fore)
                    For Each v In xTicks
                        Dim x As Single = mapX(v)
                        If gridX IsNot Nothing Then g.DrawLine(gridX, x, plot.Y, x, plot.Bottom)
                        DrawTick(g, axPen, AxisX.MajorTickMarks, x, plot.Bottom, 0, -1)
                        g.DrawString(TickLabel(v, xl(2)), fnt, textBrush, x, plot.Bottom + 4, center)
                    Next
                    For Each v In yTicks
                        Dim y As Single = mapY(v), lab As String = TickLabel(v, yl(2))
                        If gridY IsNot Nothing Then g.DrawLine(gridY, plot.X, y, plot.Right, y)
                        DrawTick(g, axPen, AxisY.MajorTickMarks, plot.X, y, 1, 0)
                        g.DrawString(lab, fnt, textBrush, plot.X - 4 - g.MeasureString(lab, fnt).Width, y - fh / 2)
                    Next
                    Using p As Pen = MakePen(PlotStyle, Color.Gray)
                        If p IsNot Nothing Then g.DrawRectangle(p, plot.X, plot.Y, plot.Width, plot.Height)
                    End Using
                    If AxisX.AxisLine Then g.DrawLine(axPen, plot.X, plot.Bottom, plot.Right, plot.Bottom)
                    If AxisY.AxisLine Then g.DrawLine(axPen, plot.X, plot.Y, plot.X, plot.Bottom)
                End Using
            End Using

            ' Series, clipped to the plot area. NaN values break the line.
            Dim saved As GraphicsState = g.Save()
            g.SetClip(RectangleF.Inflate(plot, 4, 4)) : g.SmoothingMode = SmoothingMode.AntiAlias
            For i As Integer = 0 To Series.Count - 1
                Dim s As Series = Series(i), c As Color = SeriesColor(i)
                If s.Visibility = SeriesVisibility.Legend Then Continue For
                Dim ys As Double() = s.GetValues(0), xs As Double() = s.GetValues(1)
                Dim pts As New List(Of PointF)
                Using p As Pen = If(Draws(s, True), MakePen(s.Style, c), Nothing)
                    For k As Integer = 0 To Math.Min(xs.Length, ys.Length)
                        Dim ok As Boolean = k < xs.Length AndAlso k < ys.Length AndAlso Not Double.IsNaN(xs(k)) AndAlso Not Double.IsNaN(ys(k))
                        If ok Then pts.Add(New PointF(mapX(xs(k)), mapY(ys(k))))
                        If Not ok Then
                            If p IsNot Nothing AndAlso pts.Count > 1 Then g.DrawLines(p, pts.ToArray)
                            If Draws(s, False) Then
                                For Each pt In pts : DrawSymbol(g, s, c, pt.X, pt.Y, s.SymbolSize) : Next
                            End If
                            pts.Clear()
                        End If
                    Next
                End Using
            Next
            g.Restore(saved)

            ' Annotation texts, centred on a series point (DataIndex) or on Location in axis values (DataCoordinate).
            For Each lyr In Layers
                For Each a In lyr.Annotations
                    ' Only Text annotations are drawn; shapes and other annotation kinds are
                    ' skipped. Every attachment other than DataIndex reads Location as axis
                    ' values, so an Absolute (pixel) position is mapped as if it were data, unlike
                    ' FlexChart.
                    Dim t = TryCast(a, Annotation.Text)
                    If t Is Nothing OrElse String.IsNullOrEmpty(t.Content) Then Continue For
                    Dim px As Double = a.Location.X, py As Double = a.Location.Y
                    If a.Attachment = AnnotationAttachment.DataIndex Then
                        If a.SeriesIndex < 0 OrElse a.SeriesIndex >= Series.Count Then Continue For
                        Dim xs = Series(a.SeriesIndex).GetValues(1), ys = Series(a.SeriesIndex).GetValues(0)
                        If a.PointIndex < 0 OrElse a.PointIndex >= Math.Min(xs.Length, ys.Length) Then Continue For
                        px = xs(a.PointIndex) : py = ys(a.PointIndex)
                    End If
                    If Double.IsNaN(px) OrElse Double.IsNaN(py) Then Continue For
                    Dim pt As New PointF(mapX(px), mapY(py))
                    If Not RectangleF.Inflate(plot, 1, 1).Contains(pt) Then Continue For
                    Dim af As Font = If(a.Style.Font, fnt), sz As SizeF = g.MeasureString(t.Content, af)
                    Using b As New SolidBrush(If(a.Style.StrokeColor.IsEmpty, fore, a.Style.StrokeColor))
                        g.DrawString(t.Content, af, b, pt.X - sz.Width / 2, pt.Y - sz.Height / 2)
                    End Using
                Next
            Next
            textBrush.Dispose()
        End Sub

        ' A tick of 4 units at (x, y); (nx, ny) points into the plot area.
        Private Shared Sub DrawTick(g As Graphics, p As Pen, mark As TickMark, x As Single, y As Single, nx As Single, ny As Single)
            Dim inner As Single = If(mark = TickMark.Inside OrElse mark = TickMark.Cross, 4, 0), outer As Single = If(mark = TickMark.Inside, 0, 4)
            g.DrawLine(p, x - nx * outer, y - ny * outer, x + nx * inner, y + ny * inner)
        End Sub

        Private Shared Sub DrawSymbol(g As Graphics, s As Series, c As Color, x As Single, y As Single, size As Single)
            Dim h As Single = Math.Max(size, 2) / 2
            Dim fillC As Color = If(s.SymbolStyle.FillColor.IsEmpty, c, s.SymbolStyle.FillColor)
            Dim lineC As Color = If(s.SymbolStyle.StrokeColor.IsEmpty, c, s.SymbolStyle.StrokeColor)
            Dim poly = Function(n As Integer, deg As Double) Enumerable.Range(0, n).Select(Function(k) New PointF(
                CSng(x + h * Math.Cos((deg + k * 360.0 / n) * Math.PI / 180)), CSng(y + h * Math.Sin((deg + k * 360.0 / n) * Math.PI / 180)))).ToArray
            Using b As New SolidBrush(fillC), p As New Pen(lineC, If(s.SymbolMarker = SymbolMarker.Plus, 2.0F, 1.0F))
                Select Case s.SymbolMarker
                    Case SymbolMarker.Dot : g.FillEllipse(b, x - h, y - h, 2 * h, 2 * h)
                    Case SymbolMarker.Box : g.FillRectangle(b, x - h, y - h, 2 * h, 2 * h) : g.DrawRectangle(p, x - h, y - h, 2 * h, 2 * h)
                    Case SymbolMarker.BoxPlus, SymbolMarker.BoxMinus
                        g.DrawRectangle(p, x - h, y - h, 2 * h, 2 * h) : g.DrawLine(p, x - h, y, x + h, y)
                        If s.SymbolMarker = SymbolMarker.BoxPlus Then g.DrawLine(p, x, y - h, x, y + h)
                    Case SymbolMarker.Diamond, SymbolMarker.Hexagon, SymbolMarker.TriangleUp, SymbolMarker.TriangleDown, SymbolMarker.TriangleLeft, SymbolMarker.TriangleRight, SymbolMarker.DownArrow
                        Dim m As SymbolMarker = s.SymbolMarker
                        Dim pts As PointF() = poly(If(m = SymbolMarker.Diamond, 4, If(m = SymbolMarker.Hexagon, 6, 3)),
                            If(m = SymbolMarker.Diamond OrElse m = SymbolMarker.TriangleUp, -90, If(m = SymbolMarker.TriangleLeft, 180, If(m = SymbolMarker.Hexagon OrElse m = SymbolMarker.TriangleRight, 0, 90))))
                        g.FillPolygon(b, pts) : g.DrawPolygon(p, pts)
                        If s.SymbolMarker = SymbolMarker.DownArrow Then g.DrawLine(p, x, y - 2 * h, x, y)
                    Case SymbolMarker.X, SymbolMarker.Star
                        g.DrawLine(p, x - h, y - h, x + h, y + h) : g.DrawLine(p, x - h, y + h, x + h, y - h)
                        If s.SymbolMarker = SymbolMarker.Star Then g.DrawLine(p, x - h, y, x + h, y) : g.DrawLine(p, x, y - h, x, y + h)
                    Case SymbolMarker.Cross, SymbolMarker.Plus
                        g.DrawLine(p, x - h, y, x + h, y) : g.DrawLine(p, x, y - h, x, y + h)
                End Select
            End Using
        End Sub

    End Class

End Namespace
