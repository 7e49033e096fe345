<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInsertBranch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblBranchName As System.Windows.Forms.Label
    Friend WithEvents txtBranchName As System.Windows.Forms.TextBox
    Friend WithEvents lblSegment As System.Windows.Forms.Label
    Friend WithEvents lstSegment As System.Windows.Forms.ListBox
    Friend WithEvents lblNumSegments As System.Windows.Forms.Label
    Friend WithEvents txtNumSegments As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblBranchName = New System.Windows.Forms.Label()
        Me.txtBranchName = New System.Windows.Forms.TextBox()
        Me.lblSegment = New System.Windows.Forms.Label()
        Me.lstSegment = New System.Windows.Forms.ListBox()
        Me.lblNumSegments = New System.Windows.Forms.Label()
        Me.txtNumSegments = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblBranchName
        '
        Me.lblBranchName.AutoSize = True
        Me.lblBranchName.Location = New System.Drawing.Point(10, 14)
        Me.lblBranchName.Name = "lblBranchName"
        Me.lblBranchName.Size = New System.Drawing.Size(83, 15)
        Me.lblBranchName.TabIndex = 0
        Me.lblBranchName.Text = "Branch &Name:"
        '
        'txtBranchName
        '
        Me.txtBranchName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBranchName.Location = New System.Drawing.Point(180, 11)
        Me.txtBranchName.Name = "txtBranchName"
        Me.txtBranchName.Size = New System.Drawing.Size(254, 23)
        Me.txtBranchName.TabIndex = 1
        Me.txtBranchName.Text = "New Branch"
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.Location = New System.Drawing.Point(10, 44)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(164, 15)
        Me.lblSegment.TabIndex = 2
        Me.lblSegment.Text = "&Discharges into Segment:"
        '
        'lstSegment
        '
        Me.lstSegment.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSegment.HorizontalScrollbar = True
        Me.lstSegment.IntegralHeight = False
        Me.lstSegment.ItemHeight = 15
        Me.lstSegment.Location = New System.Drawing.Point(180, 44)
        Me.lstSegment.Name = "lstSegment"
        Me.lstSegment.Size = New System.Drawing.Size(254, 139)
        Me.lstSegment.TabIndex = 3
        '
        'lblNumSegments
        '
        Me.lblNumSegments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumSegments.AutoSize = True
        Me.lblNumSegments.Location = New System.Drawing.Point(10, 196)
        Me.lblNumSegments.Name = "lblNumSegments"
        Me.lblNumSegments.Size = New System.Drawing.Size(122, 15)
        Me.lblNumSegments.TabIndex = 4
        Me.lblNumSegments.Text = "Number of &Segments:"
        '
        'txtNumSegments
        '
        Me.txtNumSegments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtNumSegments.Location = New System.Drawing.Point(180, 193)
        Me.txtNumSegments.Name = "txtNumSegments"
        Me.txtNumSegments.Size = New System.Drawing.Size(60, 23)
        Me.txtNumSegments.TabIndex = 5
        Me.txtNumSegments.Text = "1"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(250, 228)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(89, 27)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(345, 228)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(89, 27)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'frmInsertBranch
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(444, 265)
        Me.Controls.Add(Me.lblBranchName)
        Me.Controls.Add(Me.txtBranchName)
        Me.Controls.Add(Me.lblSegment)
        Me.Controls.Add(Me.lstSegment)
        Me.Controls.Add(Me.lblNumSegments)
        Me.Controls.Add(Me.txtNumSegments)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInsertBranch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Branch"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
