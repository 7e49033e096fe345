' Gives the toolbar no logic of its own: each button click is forwarded to a menu item's
' PerformClick, so the behaviour lives in the menu handlers. When the form first appears, it reads
' the update settings and may close itself. The calibration grid rejects non-numeric text from
' column index 2 on.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub tsBtn_Click(sender As Object, e As EventArgs) Handles tsBtnNew.Click, tsBtnOpen.Click, tsBtnOpenLast.Click, tsBtnSave.Click, tsBtnClose.Click, tsBtnExcel.Click, tsBtnPreview.Click, tsBtnPrint.Click, tsBtnMult.Click, tsBtnRun.Click, tsBtnPartition.Click, tsBtnCalc.Click, tsBtnHelp.Click
        ' Matches sender by reference, and each of the thirteen handled buttons has exactly one
        ' branch.
        If sender Is tsBtnCalc Then
            msToolsCalculator.PerformClick()
        ElseIf sender Is tsBtnNew Then
            msModelBuild.PerformClick()
        ElseIf sender Is tsBtnOpen Then
            msFileOpen.PerformClick()
        ElseIf sender Is tsBtnOpenLast Then
            msFileOpenLast.PerformClick()
        ElseIf sender Is tsBtnPartition Then
            msModelPartition.PerformClick()
        ElseIf sender Is tsBtnSave Then
            msFileSave.PerformClick()
        ElseIf sender Is tsBtnClose Then
            msFileClose.PerformClick()
        ElseIf sender Is tsBtnPreview Then
            msFilePreview.PerformClick()
        ElseIf sender Is tsBtnPrint Then
            msFilePrint.PerformClick()
        ElseIf sender Is tsBtnExcel Then
            msFileExcel.PerformClick()
        ElseIf sender Is tsBtnMult Then
            msReportsMultiple.PerformClick()
        ElseIf sender Is tsBtnRun Then
            msModelRun.PerformClick()
        ElseIf sender Is tsBtnHelp Then
            msHelpWhatsThis.PerformClick()
        End If
    End Sub

    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Pending messages are processed so the form finishes painting before the update check
        ' runs.
        Application.DoEvents()

        'On startup check for updates, if appropriate
        UpdateLocation = GetSetting("GAEST", "Updates", "Location", "https://updates.example/Download/")
        AutoUpdates = GetSetting("GAEST", "Updates", "AutoUpdates", Convert.ToString(False))
        If AutoUpdates Then
            ' When updates are reported as installed, the form closes instead of finishing
            ' startup.
            If Updates.UpdatesInstalled(UpdateLocation, False, ShutdownCommandline) Then
                Me.Close()
                Exit Sub
            End If
        End If

    End Sub

    Private Sub fgCalibration_ValidateEdit(sender As Object, e As C1.Win.FlexGrid.ValidateEditEventArgs) Handles fgCalibration.ValidateEdit
        ' Columns 0 and 1 are never checked, and empty text is accepted, so a cell can still be
        ' cleared.
        If e.Col >= 2 Then
            If fgCalibration.Editor.Text <> "" Then
                ' Cancelling stops the non-numeric text from being committed to the cell.
                If Not IsNumeric(fgCalibration.Editor.Text) Then e.Cancel = True
            End If
        End If
    End Sub

End Class
