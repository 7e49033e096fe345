''' <summary>
''' Holds one chart point, its X and Y, with the constructor's segment number kept in Tag.
''' </summary>
Public Class clsChartData
    Public Property X As Double
    Public Property Y As Double
    Public Property Tag As Integer

    Public Sub New(X As Double, Y As Double, SegmentNumber As Integer)
        Me.X = X : Me.Y = Y : Tag = SegmentNumber
    End Sub

End Class
