''' <summary>
''' Dialog for graph display options: a checked item list, X and Y range fields disabled while their
''' checkbox is ticked, and buttons that restore defaults or uncheck all items.
''' </summary>
Public Class frmGraphOptions

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub chkX_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkX.CheckedChanged

        txtMinX.Enabled = Not chkX.Checked
        txtMaxX.Enabled = Not chkX.Checked

    End Sub
    Private Sub chkY_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkY.CheckedChanged

        txtMinY.Enabled = Not chkY.Checked
        txtMaxY.Enabled = Not chkY.Checked

    End Sub

    Private Sub btnDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaults.Click

        For i As Integer = 0 To lstDisplay.Items.Count - 1
            ' Choose maps index i to the (i+1)th flag, so only items 0, 10 and 11 end up checked;
            ' any index past 12 makes Choose return Nothing, read as False, so Unchecked.
            lstDisplay.SetItemCheckState(i, CType(IIf(Choose(i + 1, True, False, False, False, False, False, False, False, _
                False, False, True, True, False), CheckState.Checked, CheckState.Unchecked), CheckState))
        Next

        ' Setting Checked raises chkX_CheckedChanged, which disables the X range boxes filled in
        ' below.
        chkX.Checked = True
        txtMinX.Text = 0
        txtMaxX.Text = 0
        chkY.Checked = True
        txtMinY.Text = 0
        txtMaxY.Text = 0
        txtFootnote.Text = ""

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click


        With lstDisplay
            For i As Integer = 0 To .Items.Count - 1
                .SetItemChecked(i, False)
            Next
        End With
    End Sub
End Class
