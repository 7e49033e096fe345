Public Class frmDensify

    Private Sub optSegmentNumberMultiplier_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSegmentNumberMultiplier.CheckedChanged, optMinLength.CheckedChanged
        ' Only the box of the chosen method can be edited.
        txtMultiplier.Enabled = optSegmentNumberMultiplier.Checked
        txtMinLength.Enabled = optMinLength.Checked
    End Sub
End Class
