' SCAFFOLD (throwaway, owner "edit"): delete each piece when the real one is written.
Partial Public Class frmMain
    Private Sub SaveForm()
    End Sub
    Private Sub LoadBoundaryCat()
    End Sub
    Private Sub LoadSegmentCat()
    End Sub
    Private Sub LoadTribCat()
    End Sub
    Private Sub UpdateScaleFactorLabel()
    End Sub
    Private Sub ValidateGrid(Grid As MyFlexGrid, e As C1.Win.FlexGrid.ValidateEditEventArgs, ep As ErrorProvider)
    End Sub
End Class
Public Class frmInsertBranch
    Inherits Form
    Friend WithEvents txtBranchName As New TextBox
    Friend WithEvents lstSegment As New ListBox
    Friend WithEvents txtNumSegments As New TextBox
End Class
Public Class frmDeleteBranch
    Inherits Form
    Public ThisBranch As Integer
End Class
Public Class frmDeleteSegment
    Inherits Form
    Public ThisSegment As Integer
End Class
Public Class frmInsertSegment
    Inherits Form
    Public InsSegment As Integer
    Friend WithEvents txtNumSegments As New TextBox
    Friend WithEvents optAfter As New RadioButton
    Friend WithEvents optBefore As New RadioButton
    Friend WithEvents lstSegment As New ListBox
    Friend WithEvents txtSegmentName As New TextBox
End Class
