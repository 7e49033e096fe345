Public Class frmInsertSegment
    ''' <summary>
    ''' The segment the new segments go before or after, selected when the list opens. The caller
    ''' reads the choice back from lstSegment, whose items start with the segment number.
    ''' </summary>
    Public InsSegment As Integer

    Private Sub frmInsertSegment_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        With ThisProject.ProjectData
            For s As Integer = 1 To .NumSegments
                lstSegment.Items.Add(s & " - " & .Segment(s).USSection.Name)
            Next
            If InsSegment >= 1 And InsSegment <= .NumSegments Then lstSegment.SelectedIndex = InsSegment - 1
        End With
    End Sub
End Class
