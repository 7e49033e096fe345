Imports C1.Win.Chart
Public Class frmCalcGraph
    Private Sub frmCalcGraph_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Get window position               '\\ v4.0.0.1
        GetWindowPos("GAEST", Me)
        ' Set up the context menu           '\\ v4.0.0.1
        SetupChartContextMenu(chtData, False, False)
    End Sub

    ''' <summary>
    ''' Keep this "GAEST" key identical to the one passed to GetWindowPos on Load.
    ''' </summary>
    Private Sub frmCalcGraph_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' 4.0.0.1 save this window position
        SaveWindowPos("GAEST", Me)
    End Sub
End Class
