Public Class frmDensify

    Private Sub optSegmentNumberMultiplier_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSegmentNumberMultiplier.CheckedChanged, optMinLength.CheckedChanged
        ' Only the box of the chosen method can be edited.
        txtMultiplier.Enabled = optSegmentNumberMultiplier.Checked
        txtMinLength.Enabled = optMinLength.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' A multiplier below 1 or a length of 0 or less gives no pieces to split into, so the
        ' dialog stays open.
        If optSegmentNumberMultiplier.Checked And Val(txtMultiplier.Text) < 1 Then
            MessageBox.Show("Please enter a multiplier of 1 or more.", "Enhance Model Grid", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf optMinLength.Checked And Val(txtMinLength.Text) <= 0 Then
            MessageBox.Show("Please enter a length greater than 0.", "Enhance Model Grid", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            DialogResult = DialogResult.OK
        End If
    End Sub
End Class
