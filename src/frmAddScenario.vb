Public Class frmAddScenario

    Private Sub frmAddScenario_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Entries start with their 1-based version number, as in frmVersions.
        For I As Integer = 0 To NumProjects - 1
            lstVersions.Items.Add(I + 1 & ". " & Project(I).ProjectData.Name)
            If Project(I) Is ThisProject Then lstVersions.SelectedIndex = I
        Next
    End Sub

    Private Sub lstVersions_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstVersions.SelectedIndexChanged
        txtName.Text = "Copy of " & Project(lstVersions.SelectedIndex).ProjectData.Name
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' The copy is appended as the last version; the caller lists and selects it.
        NumProjects += 1
        ReDim Preserve Project(NumProjects - 1)
        Project(NumProjects - 1) = New clsProject
        Project(NumProjects - 1).ProjectData = Project(lstVersions.SelectedIndex).ProjectData.Copy
        Project(NumProjects - 1).ProjectData.Name = txtName.Text
    End Sub
End Class
