' Stand-in for the ComponentOne FlexChart parts (axes, series, styles, legend, titles), written for GaEst from its own
' callers. They keep what the code sets; FlexChart.vb paints from them.
Imports System.Collections.ObjectModel
Imports C1.Chart

Namespace C1.Win.Chart

    Public Class ChartStyle
        Public Property FillColor As Color = Color.Empty
        Public Property Font As Font
        Public Property LinePattern As LinePatternEnum = LinePatternEnum.Solid
        Public Property StrokeColor As Color = Color.Empty
        Public Property StrokeWidth As Double = 1
    End Class

    Public Class Axis
        Private _min As Double = Double.NaN, _max As Double = Double.NaN, _title As String, _reversed As Boolean

        Friend Sub New(chart As FlexChart, type As AxisType)
            Me.Chart = chart : Me.AxisType = type
        End Sub

        Public Property Chart As FlexChart
        Public Property AxisType As AxisType
        Public Property AxisLine As Boolean
        Public Property DataSource As Object
        Public Property GroupProvider As Object
        Public Property GroupSeparator As AxisGroupSeparator
        Public Property GroupTitleAlignment As AxisLabelAlignment
        Public Property GroupVisibilityLevel As Integer
        Public Property LabelMax As Boolean
        Public Property LabelMin As Boolean
        Public Property MajorGrid As Boolean
        Public Property MajorGridStyle As New ChartStyle With {.StrokeColor = Color.LightGray}
        Public Property MajorTickMarks As TickMark
        ' NaN: the tick spacing is chosen from the range.
        Public Property MajorUnit As Double = Double.NaN
        Public Property MinorGrid As Boolean
        Public Property MinorTickMarks As TickMark
        Public Property PlotAreaName As String
        Public Property TimeUnit As TimeUnits
        Public Property TitleStyle As New ChartStyle

        ' NaN means automatic: the limit is taken from the data.
        Public Property Min As Double
            Get
                Return _min
            End Get
            Set(value As Double)
                _min = value : Chart?.Changed()
            End Set
        End Property
        Public Property Max As Double
            Get
                Return _max
            End Get
            Set(value As Double)
                _max = value : Chart?.Changed()
            End Set
        End Property
        Public Property Reversed As Boolean
            Get
                Return _reversed
            End Get
            Set(value As Boolean)
                _reversed = value : Chart?.Changed()
            End Set
        End Property
        Public Property Title As String
            Get
                Return _title
            End Get
            Set(value As String)
                _title = value : Chart?.Changed()
            End Set
        End Property

        ' The lower limit in use: Min when set, else the data's range widened to whole ticks.
        Public ReadOnly Property ActualMin As Double
            Get
                Return Limits()(0)
            End Get
        End Property

        ' Returns {min, max, tick spacing}.
        Friend Function Limits() As Double()
            Dim lo As Double = _min, hi As Double = _max
            If Double.IsNaN(lo) OrElse Double.IsNaN(hi) Then
                Dim dlo As Double = Double.MaxValue, dhi As Double = Double.MinValue
                If Chart IsNot Nothing Then
                    For Each s As Series In Chart.Series
                        For Each v As Double In s.GetValues(If(AxisType = AxisType.Y, 0, 1))
                            If Not Double.IsNaN(v) AndAlso Not Double.IsInfinity(v) Then dlo = Math.Min(dlo, v) : dhi = Math.Max(dhi, v)
                        Next
                    Next
                End If
                If dhi < dlo Then dlo = 0 : dhi = 1
                If Double.IsNaN(lo) Then lo = If(Double.IsNaN(hi), dlo, Math.Min(dlo, hi - 1))
                If Double.IsNaN(hi) Then hi = Math.Max(dhi, lo)
                If hi = lo Then If Double.IsNaN(_max) Then hi += 1 Else lo -= 1
                Dim stp As Double = TickSpacing(lo, hi)
                If Double.IsNaN(_min) Then lo = Math.Floor(lo / stp + 0.000001) * stp
                If Double.IsNaN(_max) Then hi = Math.Ceiling(hi / stp - 0.000001) * stp
            End If
            If hi = lo Then hi = lo + 1
            Return {lo, hi, TickSpacing(lo, hi)}
        End Function

        ' MajorUnit when it gives a sensible number of ticks, else 1, 2 or 5 times a power of ten for about six ticks.
        Private Function TickSpacing(lo As Double, hi As Double) As Double
            Dim range As Double = Math.Abs(hi - lo)
            If MajorUnit > 0 AndAlso range / MajorUnit <= 40 Then Return MajorUnit
            Dim raw As Double = range / 6, mag As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            For Each f As Double In {1, 2, 5, 10}
                If raw <= f * mag Then Return f * mag
            Next
            Return 10 * mag
        End Function
    End Class

    Public Class Series
        Public Property Name As String
        Public Property DataSource As Object
        Public Property Binding As String
        Public Property BindingX As String
        Public Property Style As New ChartStyle
        Public Property SymbolStyle As New ChartStyle
        Public Property SymbolMarker As SymbolMarker
        Public Property SymbolSize As Integer = 6
        Public Property Visibility As SeriesVisibility
        Friend HasChartType As Boolean
        Private _type As ChartType
        ' Until set, the series is drawn with the chart's ChartType.
        Public Property ChartType As ChartType
            Get
                Return _type
            End Get
            Set(value As ChartType)
                _type = value : HasChartType = True
            End Set
        End Property

        ' 0: the values named by Binding (Y); 1: those named by BindingX (X). Missing or non-numeric values are NaN.
        Public Function GetValues(dim_ As Integer) As Double()
            Dim vals As New List(Of Double)
            Dim prop As String = If(dim_ = 0, Binding, BindingX)
            Dim items = TryCast(DataSource, IEnumerable)
            If items IsNot Nothing Then
                For Each item In items
                    Dim v As Object = Nothing
                    Try
                        v = CallByName(item, prop, CallType.Get)
                    Catch ex As Exception
                    End Try
                    vals.Add(If(IsNumeric(v), CDbl(v), Double.NaN))
                Next
            End If
            Return vals.ToArray
        End Function
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)
        Private ReadOnly _chart As FlexChart

        Friend Sub New(chart As FlexChart)
            _chart = chart
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            MyBase.InsertItem(index, item) : _chart.Changed()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index) : _chart.Changed()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As Series)
            MyBase.SetItem(index, item) : _chart.Changed()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems() : _chart.Changed()
        End Sub
    End Class

    Public Class Legend
        Public Property BorderStyle As New ChartStyle
        Public Property ItemMaxWidth As Integer
        Public Property Orientation As Orientation
        ''' <summary>
        ''' A new legend has Position None in this stub, so it is not shown, unlike FlexChart, whose
        ''' legend stands at the right by default.
        ''' </summary>
        Public Property Position As Position
        Public Property Reversed As Boolean
        Public Property ScrollBars As LegendScrollBars
        Public Property TextWrapping As TextWrapping
        Public Property Title As String
    End Class

    Public Class DataLabel
        Public Property Angle As Integer
        Public Property Border As Boolean
        Public Property ConnectingLine As Boolean
        Public Property Content As String
        Public Property ContentOptions As ContentOptions
        Public Property MaxAutoLabels As Integer
        Public Property MaxLines As Integer
        Public Property MaxWidth As Integer
        Public Property Offset As Integer
        Public Property Overlapping As LabelOverlapping
        Public Property OverlappingOptions As LabelOverlappingOptions
        Public Property Position As LabelPosition
    End Class

    ' Header and Footer.
    Public Class ChartTitle
        Public Property Content As String
        Public Property HorizontalAlignment As HorizontalAlignment = HorizontalAlignment.Center
        Public Property Style As New ChartStyle
    End Class

    ' AnimationLoad and AnimationUpdate: kept, not animated.
    Public Class AnimationOptions
        Public Property Direction As AnimationDirection
        Public Property Duration As Integer
        Public Property Easing As Easing
        Public Property Type As AnimationType
    End Class

    Public Class ChartOptions
        Public Property ClusterSize As New ElementSize
    End Class

    Public Class ChartTooltip
        Public Property Content As String
    End Class

End Namespace
