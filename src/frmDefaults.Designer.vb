<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDefaults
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
        Me.pnlVersions = New System.Windows.Forms.Panel()
        Me.lblVersion1 = New System.Windows.Forms.Label()
        Me.cboVersion1 = New System.Windows.Forms.ComboBox()
        Me.lblVersion2 = New System.Windows.Forms.Label()
        Me.cboVersion2 = New System.Windows.Forms.ComboBox()
        Me.fgDefaults = New MyFlexGrid()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.pnlVersions.SuspendLayout()
        CType(Me.fgDefaults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInstructions
        '
        Me.lblInstructions.BackColor = System.Drawing.SystemColors.Info
        Me.lblInstructions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInstructions.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblInstructions.Location = New System.Drawing.Point(0, 0)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(584, 48)
        Me.lblInstructions.TabIndex = 0
        Me.lblInstructions.Text = "These are the model's default settings. Edit the values in the right-hand column; Boolean settings take Yes or No, and choices take one of the descriptions shown."
        Me.lblInstructions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlVersions
        '
        Me.pnlVersions.Controls.Add(Me.lblVersion1)
        Me.pnlVersions.Controls.Add(Me.cboVersion1)
        Me.pnlVersions.Controls.Add(Me.lblVersion2)
        Me.pnlVersions.Controls.Add(Me.cboVersion2)
        Me.pnlVersions.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlVersions.Location = New System.Drawing.Point(0, 48)
        Me.pnlVersions.Name = "pnlVersions"
        Me.pnlVersions.Size = New System.Drawing.Size(584, 38)
        Me.pnlVersions.TabIndex = 1
        '
        'lblVersion1
        '
        Me.lblVersion1.AutoSize = True
        Me.lblVersion1.Location = New System.Drawing.Point(8, 11)
        Me.lblVersion1.Name = "lblVersion1"
        Me.lblVersion1.Size = New System.Drawing.Size(56, 15)
        Me.lblVersion1.TabIndex = 0
        Me.lblVersion1.Text = "Version &1:"
        '
        'cboVersion1
        '
        Me.cboVersion1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider1.SetHelpString(Me.cboVersion1, "The first model version to compare.")
        Me.cboVersion1.Location = New System.Drawing.Point(74, 7)
        Me.cboVersion1.Name = "cboVersion1"
        Me.HelpProvider1.SetShowHelp(Me.cboVersion1, True)
        Me.cboVersion1.Size = New System.Drawing.Size(210, 23)
        Me.cboVersion1.TabIndex = 1
        '
        'lblVersion2
        '
        Me.lblVersion2.AutoSize = True
        Me.lblVersion2.Location = New System.Drawing.Point(296, 11)
        Me.lblVersion2.Name = "lblVersion2"
        Me.lblVersion2.Size = New System.Drawing.Size(56, 15)
        Me.lblVersion2.TabIndex = 2
        Me.lblVersion2.Text = "Version &2:"
        '
        'cboVersion2
        '
        Me.cboVersion2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider1.SetHelpString(Me.cboVersion2, "The second model version to compare.")
        Me.cboVersion2.Location = New System.Drawing.Point(362, 7)
        Me.cboVersion2.Name = "cboVersion2"
        Me.HelpProvider1.SetShowHelp(Me.cboVersion2, True)
        Me.cboVersion2.Size = New System.Drawing.Size(210, 23)
        Me.cboVersion2.TabIndex = 3
        '
        'fgDefaults
        '
        Me.fgDefaults.AllowDragging = C1.Win.FlexGrid.AllowDraggingEnum.None
        Me.fgDefaults.AllowSorting = C1.Win.FlexGrid.AllowSortingEnum.None
        Me.fgDefaults.ColumnInfo = "2,0,0,0,0,90,Columns:"
        Me.fgDefaults.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.None
        Me.fgDefaults.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgDefaults.ColumnPickerInfo.ShowToolButton = False
        Me.fgDefaults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgDefaults.ExtendLastCol = True
        Me.HelpProvider1.SetHelpString(Me.fgDefaults, "The model settings, grouped by category.")
        Me.fgDefaults.KeyActionEnter = C1.Win.FlexGrid.KeyActionEnum.MoveDown
        Me.fgDefaults.Location = New System.Drawing.Point(0, 86)
        Me.fgDefaults.Name = "fgDefaults"
        Me.fgDefaults.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.fgDefaults, True)
        Me.fgDefaults.ShowSortPosition = C1.Win.FlexGrid.ShowSortPositionEnum.None
        Me.fgDefaults.Size = New System.Drawing.Size(584, 436)
        Me.fgDefaults.TabIndex = 2
        Me.fgDefaults.UseCompatibleTextRendering = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnOK)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 522)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(584, 45)
        Me.pnlButtons.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(371, 8)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 29)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(476, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 29)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmDefaults
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(584, 567)
        Me.Controls.Add(Me.fgDefaults)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.pnlVersions)
        Me.Controls.Add(Me.lblInstructions)
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 300)
        Me.Name = "frmDefaults"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Model Defaults"
        Me.pnlVersions.ResumeLayout(False)
        Me.pnlVersions.PerformLayout()
        CType(Me.fgDefaults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents pnlVersions As System.Windows.Forms.Panel
    Friend WithEvents lblVersion1 As System.Windows.Forms.Label
    Friend WithEvents cboVersion1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblVersion2 As System.Windows.Forms.Label
    Friend WithEvents cboVersion2 As System.Windows.Forms.ComboBox
    Friend WithEvents fgDefaults As MyFlexGrid
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
