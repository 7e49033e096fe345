Public Class frmDeleteBranch
    ''' <summary>
    ''' The branch to delete, numbered from 1. A value set before ShowDialog is selected when the
    ''' list opens; the first branch is selected otherwise.
    ''' </summary>
    Public ThisBranch As Integer

    Private Sub frmDeleteBranch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        With ThisProject.ProjectData
            For b As Integer = 1 To .NumBranches
                lstBranch.Items.Add(b & ". " & .Branch(b).Name)
            Next
            ' With no branch there is nothing to delete.
            btnOK.Enabled = .NumBranches > 0
            If .NumBranches > 0 Then lstBranch.SelectedIndex = IIf(ThisBranch >= 1 And ThisBranch <= .NumBranches, ThisBranch, 1) - 1
        End With
    End Sub

    Private Sub lstBranch_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstBranch.SelectedIndexChanged
        ThisBranch = lstBranch.SelectedIndex + 1
    End Sub
End Class
