''' <summary>
''' Chooses a round major tick spacing (1, 2 or 5 times a power of ten) giving about NumTicks
''' intervals over Range, and finds the ticks either side of a value so an axis can be padded
''' out to whole ticks.
''' </summary>
Public Class clsAxisAssist
    Private _Tick As Double

    Public Sub New(Range As Double, NumTicks As Integer)
        ' All values equal (Range 0) still gets a spacing, from a unit range.
        If Range <= 0 OrElse Double.IsNaN(Range) OrElse Double.IsInfinity(Range) Then Range = 1
        Dim Raw As Double = Range / Math.Max(NumTicks, 1)
        Dim Pow As Double = Math.Pow(10, Math.Floor(Math.Log10(Raw)))
        Dim Frac As Double = Raw / Pow
        If Frac <= 1 Then
            _Tick = Pow
        ElseIf Frac <= 2 Then
            _Tick = 2 * Pow
        ElseIf Frac <= 5 Then
            _Tick = 5 * Pow
        Else
            _Tick = 10 * Pow
        End If
    End Sub

    Public ReadOnly Property Tick As Double
        Get
            Return _Tick
        End Get
    End Property

    Public Function GetClosestTickBelow(Value As Double) As Double
        Return Math.Floor(Value / _Tick) * _Tick
    End Function

    Public Function GetClosestTickAbove(Value As Double) As Double
        Return Math.Ceiling(Value / _Tick) * _Tick
    End Function
End Class
