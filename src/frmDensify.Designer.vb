<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDensify
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblInstructions = New System.Windows.Forms.Label()
        Me.optSegmentNumberMultiplier = New System.Windows.Forms.RadioButton()
        Me.txtMultiplier = New System.Windows.Forms.TextBox()
        Me.optMinLength = New System.Windows.Forms.RadioButton()
        Me.txtMinLength = New System.Windows.Forms.TextBox()
        Me.chkAutomaticallyCreateNewModelVersion = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'lblInstructions
        '
        Me.lblInstructions.BackColor = System.Drawing.SystemColors.Info
        Me.lblInstructions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInstructions.Location = New System.Drawing.Point(10, 10)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(444, 74)
        Me.lblInstructions.TabIndex = 0
        Me.lblInstructions.Text = "Split every segment of the model into shorter segments. Lengths, volumes, marsh flows and loads are shared among the pieces; section areas and dispersions are interpolated between the ends of the original segment."
        Me.lblInstructions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optSegmentNumberMultiplier
        '
        Me.optSegmentNumberMultiplier.AutoSize = True
        Me.optSegmentNumberMultiplier.Checked = True
        Me.HelpProvider1.SetHelpString(Me.optSegmentNumberMultiplier, "Split each segment into this many segments of equal length.")
        Me.optSegmentNumberMultiplier.Location = New System.Drawing.Point(20, 99)
        Me.optSegmentNumberMultiplier.Name = "optSegmentNumberMultiplier"
        Me.HelpProvider1.SetShowHelp(Me.optSegmentNumberMultiplier, True)
        Me.optSegmentNumberMultiplier.Size = New System.Drawing.Size(250, 19)
        Me.optSegmentNumberMultiplier.TabIndex = 1
        Me.optSegmentNumberMultiplier.TabStop = True
        Me.optSegmentNumberMultiplier.Text = "&Multiply the number of segments by:"
        '
        'txtMultiplier
        '
        Me.txtMultiplier.Location = New System.Drawing.Point(330, 97)
        Me.txtMultiplier.Name = "txtMultiplier"
        Me.txtMultiplier.Size = New System.Drawing.Size(80, 23)
        Me.txtMultiplier.TabIndex = 2
        Me.txtMultiplier.Text = "2"
        '
        'optMinLength
        '
        Me.optMinLength.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.optMinLength, "Split each segment that is longer than this length into pieces of equal length shorter than it.")
        Me.optMinLength.Location = New System.Drawing.Point(20, 132)
        Me.optMinLength.Name = "optMinLength"
        Me.HelpProvider1.SetShowHelp(Me.optMinLength, True)
        Me.optMinLength.Size = New System.Drawing.Size(250, 19)
        Me.optMinLength.TabIndex = 3
        Me.optMinLength.Text = "Split segments into pieces &shorter than (ft):"
        '
        'txtMinLength
        '
        Me.txtMinLength.Enabled = False
        Me.txtMinLength.Location = New System.Drawing.Point(330, 130)
        Me.txtMinLength.Name = "txtMinLength"
        Me.txtMinLength.Size = New System.Drawing.Size(80, 23)
        Me.txtMinLength.TabIndex = 4
        Me.txtMinLength.Text = "1000"
        '
        'chkAutomaticallyCreateNewModelVersion
        '
        Me.chkAutomaticallyCreateNewModelVersion.AutoSize = True
        Me.chkAutomaticallyCreateNewModelVersion.Checked = True
        Me.chkAutomaticallyCreateNewModelVersion.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HelpProvider1.SetHelpString(Me.chkAutomaticallyCreateNewModelVersion, "Make the new segments in a copy of the current model version, leaving the current version as it is.")
        Me.chkAutomaticallyCreateNewModelVersion.Location = New System.Drawing.Point(20, 170)
        Me.chkAutomaticallyCreateNewModelVersion.Name = "chkAutomaticallyCreateNewModelVersion"
        Me.HelpProvider1.SetShowHelp(Me.chkAutomaticallyCreateNewModelVersion, True)
        Me.chkAutomaticallyCreateNewModelVersion.Size = New System.Drawing.Size(300, 19)
        Me.chkAutomaticallyCreateNewModelVersion.TabIndex = 5
        Me.chkAutomaticallyCreateNewModelVersion.Text = "Automatically create a new model &version"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(253, 205)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 29)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(358, 205)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 29)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmDensify
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(466, 245)
        Me.Controls.Add(Me.lblInstructions)
        Me.Controls.Add(Me.optSegmentNumberMultiplier)
        Me.Controls.Add(Me.txtMultiplier)
        Me.Controls.Add(Me.optMinLength)
        Me.Controls.Add(Me.txtMinLength)
        Me.Controls.Add(Me.chkAutomaticallyCreateNewModelVersion)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDensify"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enhance Model Grid"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents optSegmentNumberMultiplier As System.Windows.Forms.RadioButton
    Friend WithEvents txtMultiplier As System.Windows.Forms.TextBox
    Friend WithEvents optMinLength As System.Windows.Forms.RadioButton
    Friend WithEvents txtMinLength As System.Windows.Forms.TextBox
    Friend WithEvents chkAutomaticallyCreateNewModelVersion As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
