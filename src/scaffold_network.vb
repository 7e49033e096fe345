' SCAFFOLD (throwaway, owner "network"): delete each piece when the real one is written.
Partial Public Class frmMain
    Private Sub DrawNetwork()
    End Sub
    Private Sub PrintNetwork(ShowPreview As Boolean)
    End Sub
    Private Sub DrawGraph()
    End Sub
    Private Sub AddOtherFile(Path As String)
    End Sub
End Class
