' Lets the user pick an import source: either another loaded project, listed by name without the
' current one, or a .ndo file chosen through a file dialog. Both option buttons share one handler
' that enables only the chosen source's controls and allows OK only when a selection is usable.
' Double-clicking a project name closes the dialog with OK.
Option Explicit On
Option Strict On

Public Class frmImportDoStd
  Private Sub frmImportDoStd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    With Me.lstVersion
      .Items.Clear()
      For i As Int32 = 0 To NumProjects - 1
        ' Matching is by name, so any project sharing the current project's name is left out too.
        If Project(i).ProjectData.Name <> ThisProject.ProjectData.Name Then
          .Items.Add(Project(i).ProjectData.Name)
        End If
      Next i
      If .Items.Count > 0 Then .SelectedIndex = 0
      ' Leaves OK disabled when no other project exists.
      If Me.optImportFromOtherModelversion.Checked Then Me.btnOK.Enabled = .Items.Count > 0
    End With
  End Sub

  Private Sub lstVersion_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstVersion.DoubleClick
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
  End Sub

  Private Sub optImportFromOtherModelversion_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optImportFromDOStandardFile.CheckedChanged, optImportFromOtherModelversion.CheckedChanged
    ' *************************************************************************************************
    ' Enable/disable fields based on option being checked
    ' *************************************************************************************************
    If Me.optImportFromOtherModelversion.Checked Then
      Me.lstVersion.Enabled = True
      Me.txtFilename.Enabled = False
      Me.btnBrowse.Enabled = False
      Me.btnOK.Enabled = lstVersion.Items.Count > 0
    Else
      Me.lstVersion.Enabled = False
      Me.txtFilename.Enabled = True
      Me.btnBrowse.Enabled = True
      ' OK needs a non-empty path that Dir$ finds on disk.
      Me.btnOK.Enabled = txtFilename.Text <> "" And Dir$(txtFilename.Text) <> ""
    End If
  End Sub

  Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
    Dim dOpenDlg As OpenFileDialog = New OpenFileDialog()
    dOpenDlg.DefaultExt = "ndo"
    dOpenDlg.Filter = "Dosag natural DO files (*.ndo)|*.ndo"
    dOpenDlg.AddExtension = True
    dOpenDlg.ValidateNames = True
    If dOpenDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
      Me.txtFilename.Text = dOpenDlg.FileName
      ' Enables OK without the Dir$ existence check used by the option handler.
      Me.btnOK.Enabled = True
    End If
    dOpenDlg = Nothing
  End Sub
End Class
