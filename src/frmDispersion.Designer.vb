<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDispersion
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblChlorides As System.Windows.Forms.Label
    Friend WithEvents picChlorides As System.Windows.Forms.PictureBox
    Friend WithEvents lblPublished As System.Windows.Forms.Label
    Friend WithEvents picPublished As System.Windows.Forms.PictureBox


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDispersion))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblChlorides = New System.Windows.Forms.Label()
        Me.picChlorides = New System.Windows.Forms.PictureBox()
        Me.lblPublished = New System.Windows.Forms.Label()
        Me.picPublished = New System.Windows.Forms.PictureBox()
        CType(Me.picChlorides, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPublished, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(389, 497)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(89, 27)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblChlorides
        '
        Me.lblChlorides.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblChlorides.Location = New System.Drawing.Point(10, 468)
        Me.lblChlorides.Name = "lblChlorides"
        Me.lblChlorides.Size = New System.Drawing.Size(537, 19)
        Me.lblChlorides.TabIndex = 1
        Me.lblChlorides.Text = "Ref: Brunswick Estuary Modeling Project, HydroQual, Inc., August 1983, Figure 4.1" &
    "1"
        Me.lblChlorides.Visible = False
        '
        'picChlorides
        '
        Me.picChlorides.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.picChlorides.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picChlorides.Image = CType(resources.GetObject("picChlorides.Image"), System.Drawing.Image)
        Me.picChlorides.Location = New System.Drawing.Point(10, 10)
        Me.picChlorides.Name = "picChlorides"
        Me.picChlorides.Size = New System.Drawing.Size(468, 448)
        Me.picChlorides.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picChlorides.TabIndex = 3
        Me.picChlorides.TabStop = False
        Me.picChlorides.Visible = False
        '
        'lblPublished
        '
        Me.lblPublished.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPublished.Location = New System.Drawing.Point(10, 468)
        Me.lblPublished.Name = "lblPublished"
        Me.lblPublished.Size = New System.Drawing.Size(547, 19)
        Me.lblPublished.TabIndex = 0
        Me.lblPublished.Text = "Ref: Brunswick Estuary Modeling Project, HydroQual, Inc., August 1983, Figure 4.9"
        Me.lblPublished.Visible = False
        '
        'picPublished
        '
        Me.picPublished.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.picPublished.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPublished.Image = CType(resources.GetObject("picPublished.Image"), System.Drawing.Image)
        Me.picPublished.Location = New System.Drawing.Point(10, 10)
        Me.picPublished.Name = "picPublished"
        Me.picPublished.Size = New System.Drawing.Size(468, 448)
        Me.picPublished.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPublished.TabIndex = 4
        Me.picPublished.TabStop = False
        Me.picPublished.Visible = False
        '
        'frmDispersion
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(488, 534)
        Me.Controls.Add(Me.picChlorides)
        Me.Controls.Add(Me.lblPublished)
        Me.Controls.Add(Me.picPublished)
        Me.Controls.Add(Me.lblChlorides)
        Me.Controls.Add(Me.btnClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDispersion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dispersion Coefficients"
        CType(Me.picChlorides, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPublished, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
