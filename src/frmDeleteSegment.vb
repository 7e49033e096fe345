Public Class frmDeleteSegment
    ''' <summary>
    ''' The segment to delete. A value set before ShowDialog is selected when the list opens; the
    ''' first segment is selected otherwise.
    ''' </summary>
    Public ThisSegment As Integer

    Private Sub frmDeleteSegment_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        With ThisProject.ProjectData
            For s As Integer = 1 To .NumSegments
                lstSegment.Items.Add(s & ". " & .Segment(s).USSection.Name)
            Next
            ' With no segment there is nothing to delete.
            btnOK.Enabled = .NumSegments > 0
            If .NumSegments > 0 Then lstSegment.SelectedIndex = IIf(ThisSegment >= 1 And ThisSegment <= .NumSegments, ThisSegment, 1) - 1
        End With
    End Sub

    Private Sub lstSegment_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstSegment.SelectedIndexChanged
        ThisSegment = lstSegment.SelectedIndex + 1
    End Sub
End Class
