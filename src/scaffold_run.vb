' SCAFFOLD (throwaway, owner "run"): delete each piece when the real one is written.
Partial Friend Class clsProject
    Private Sub LINEAR1(N As Integer, A(,) As Double, B() As Double, X() As Double, ByRef Ordering As Integer)
    End Sub
    Private Sub LINEAR3(N As Integer, A() As Double, B() As Double, C() As Double, R() As Double, X() As Double, ByRef ErrCode As Integer)
    End Sub
End Class
Public Class frmErrors
    Inherits Form
    Friend WithEvents txtErrors As New TextBox
    Friend WithEvents chkSuppress As New CheckBox
End Class
