''' <summary>
''' Lets the user choose a model file and a segment of the open project. The OK button stays
''' disabled until both are given, and it is checked once on load and again on each change to the
''' file name or the selection.
''' </summary>
Public Class frmJoinModels

    Private Sub frmJoinModels_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Entries start with the segment number, which the caller reads back with Val.
        With ThisProject.ProjectData
            For i As Integer = 1 To .NumSegments
                ' Each entry also names, in brackets, the branch that CalcBN returns for that
                ' segment.
                lstSegment.Items.Add(i & ". " & .Segment(i).USSection.Name & " (" & .Branch(ThisProject.CalcBN(i)).Name & ")")
            Next i
        End With
        CheckOK(Nothing, Nothing)
    End Sub

    Private Sub CheckOK(ByVal sender As Object, ByVal e As EventArgs) Handles txtFileName.TextChanged, lstSegment.SelectedIndexChanged
        btnOK.Enabled = txtFileName.Text <> "" And lstSegment.SelectedIndex >= 0
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse.Click
        Dim dOpenDlg As New OpenFileDialog
        dOpenDlg.DefaultExt = "est"
        dOpenDlg.Filter = "GaEst Model Files (*.est)|*.est"
        dOpenDlg.CheckFileExists = True
        ' When FileName is set, the browse dialog opens in that file's folder.
        If FileName <> "" Then dOpenDlg.InitialDirectory = IO.Path.GetDirectoryName(FileName)
        If dOpenDlg.ShowDialog(Me) = DialogResult.OK Then txtFileName.Text = dOpenDlg.FileName
        dOpenDlg.Dispose()
    End Sub
End Class
