''' <summary>
''' Declares the form class with an empty body that adds no behaviour.
''' </summary>
Public Class frmCalcDispersion

End Class
