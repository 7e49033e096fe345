Public Class frmInsertBranch
    ''' <summary>
    ''' The segment to select when the list opens; the end of the model (9999) leaves the default.
    ''' </summary>
    Public DSSegment As Integer = clsProject.EOM

    ''' <summary>
    ''' Lists where the new branch can discharge: the end of the model (9999) or a segment. Each
    ''' item starts with that number, which the caller reads with Val.
    ''' </summary>
    Private Sub frmInsertBranch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        With lstSegment
            .Items.Clear()
            .Items.Add(clsProject.EOM & " - End of Model")
            For s As Integer = 1 To ThisProject.ProjectData.NumSegments
                .Items.Add(s & " - " & ThisProject.ProjectData.Segment(s).USSection.Name)
            Next
            ' The first branch ends the model; a later one joins a segment, the first by default.
            .SelectedIndex = IIf(ThisProject.ProjectData.NumBranches = 0, 0, Math.Min(1, .Items.Count - 1))
            If DSSegment >= 1 And DSSegment <= ThisProject.ProjectData.NumSegments Then .SelectedIndex = DSSegment
        End With
    End Sub
End Class
