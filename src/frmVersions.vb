''' <summary>
''' Lists each project with a 1-based number, in one of two modes chosen by Reorder. Reorder mode
''' moves a single selection with the Up and Down buttons; select mode allows multiple selection,
''' hides those buttons and narrows the form.
''' </summary>
Public Class frmVersions
    ''' <summary>
    ''' Read only in Load and on double-click, so it must be set before the form is shown.
    ''' </summary>
    Friend Reorder As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub btnMove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMoveDown.Click, btnMoveUp.Click
        If CType(sender, Button).Text Like "*Up" Then
            MoveIt(-1)
        Else
            MoveIt(1)
        End If
    End Sub

    Private Sub MoveIt(ByVal UpDown As Integer)
        With lstVersions
            If .SelectedItems.Count <> 1 Then
                Exit Sub
            End If
            Dim NewSel As Integer = .SelectedIndex + UpDown
            ' For example, moving index 0 up gives -1 and moving the last item down gives Count,
            ' so both leave the list unchanged.
            If NewSel < 0 Or NewSel > .Items.Count - 1 Then
                Exit Sub
            Else
                Dim Prjct As String = CType(.SelectedItem, String)
                .Items.RemoveAt(.SelectedIndex)
                .Items.Insert(NewSel, Prjct)
                .SelectedIndex = NewSel
            End If
        End With
    End Sub

    Private Sub frmVersions_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        With lstVersions
            For I As Integer = 0 To NumProjects - 1
                .Items.Add(I + 1 & ". " & Project(I).ProjectData.Name)
            Next
            If Reorder Then
                lblInstructions.Text = "Reorder your entries by selecting one and then clicking the 'Move Up' and 'Move Down' buttons."
                .SelectionMode = SelectionMode.One
            Else
                lblInstructions.Text = "Select the desired entry or entries in the list below; use the Cntl and Shift keys when clicking to select multiple items."
                .SelectionMode = SelectionMode.MultiExtended
                btnMoveUp.Visible = False
                btnMoveDown.Visible = False
                ' The width becomes the list width plus its left margin twice, which centres the
                ' list once the buttons are hidden.
                Me.ClientSize = New Size(.Width + .Left * 2, Me.ClientSize.Height)
            End If
        End With
    End Sub

    Private Sub lstVersions_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstVersions.DoubleClick
        If Not Reorder Then
            ' Setting DialogResult closes a modally shown form; in reorder mode a double-click
            ' does nothing.
            DialogResult = DialogResult.OK
        End If
    End Sub
End Class
