''' <summary>
''' One X/Y data point with an integer Tag.
''' </summary>
Public Class clsData
    Public Property X As Double
    Public Property Y As Double
    Public Property Tag As Integer

End Class
