<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCalcDispersion
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents txtDesriptionDispersion As TextBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents grpPopulateGraphWithTheseData As GroupBox
    Friend WithEvents optCalibrationChloride As RadioButton
    Friend WithEvents optCalibrationSalinity As RadioButton
    Friend WithEvents optComputedChloride As RadioButton
    Friend WithEvents optComputedSalinity As RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalcDispersion))
        Me.txtDesriptionDispersion = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpPopulateGraphWithTheseData = New System.Windows.Forms.GroupBox()
        Me.optComputedSalinity = New System.Windows.Forms.RadioButton()
        Me.optComputedChloride = New System.Windows.Forms.RadioButton()
        Me.optCalibrationSalinity = New System.Windows.Forms.RadioButton()
        Me.optCalibrationChloride = New System.Windows.Forms.RadioButton()
        Me.grpPopulateGraphWithTheseData.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDesriptionDispersion
        '
        Me.txtDesriptionDispersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesriptionDispersion.BackColor = System.Drawing.SystemColors.Info
        Me.txtDesriptionDispersion.Location = New System.Drawing.Point(10, 10)
        Me.txtDesriptionDispersion.Multiline = True
        Me.txtDesriptionDispersion.Name = "txtDesriptionDispersion"
        Me.txtDesriptionDispersion.ReadOnly = True
        Me.txtDesriptionDispersion.Size = New System.Drawing.Size(292, 118)
        Me.txtDesriptionDispersion.TabIndex = 0
        Me.txtDesriptionDispersion.TabStop = False
        Me.txtDesriptionDispersion.Text = resources.GetString("txtDesriptionDispersion.Text")
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(119, 304)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(89, 27)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(215, 304)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(89, 27)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'grpPopulateGraphWithTheseData
        '
        Me.grpPopulateGraphWithTheseData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPopulateGraphWithTheseData.Controls.Add(Me.optComputedSalinity)
        Me.grpPopulateGraphWithTheseData.Controls.Add(Me.optComputedChloride)
        Me.grpPopulateGraphWithTheseData.Controls.Add(Me.optCalibrationSalinity)
        Me.grpPopulateGraphWithTheseData.Controls.Add(Me.optCalibrationChloride)
        Me.grpPopulateGraphWithTheseData.Location = New System.Drawing.Point(10, 138)
        Me.grpPopulateGraphWithTheseData.Name = "grpPopulateGraphWithTheseData"
        Me.grpPopulateGraphWithTheseData.Size = New System.Drawing.Size(294, 157)
        Me.grpPopulateGraphWithTheseData.TabIndex = 1
        Me.grpPopulateGraphWithTheseData.TabStop = False
        Me.grpPopulateGraphWithTheseData.Text = "Populate Graph with These Data:"
        '
        'optComputedSalinity
        '
        Me.optComputedSalinity.AutoSize = True
        Me.optComputedSalinity.Location = New System.Drawing.Point(12, 118)
        Me.optComputedSalinity.Name = "optComputedSalinity"
        Me.optComputedSalinity.Size = New System.Drawing.Size(123, 19)
        Me.optComputedSalinity.TabIndex = 3
        Me.optComputedSalinity.Text = "Computed S&alinity"
        Me.optComputedSalinity.UseVisualStyleBackColor = True
        '
        'optComputedChloride
        '
        Me.optComputedChloride.AutoSize = True
        Me.optComputedChloride.Location = New System.Drawing.Point(12, 89)
        Me.optComputedChloride.Name = "optComputedChloride"
        Me.optComputedChloride.Size = New System.Drawing.Size(130, 19)
        Me.optComputedChloride.TabIndex = 2
        Me.optComputedChloride.Text = "Computed C&hloride"
        Me.optComputedChloride.UseVisualStyleBackColor = True
        '
        'optCalibrationSalinity
        '
        Me.optCalibrationSalinity.AutoSize = True
        Me.optCalibrationSalinity.Location = New System.Drawing.Point(12, 59)
        Me.optCalibrationSalinity.Name = "optCalibrationSalinity"
        Me.optCalibrationSalinity.Size = New System.Drawing.Size(124, 19)
        Me.optCalibrationSalinity.TabIndex = 1
        Me.optCalibrationSalinity.Text = "Calibration &Salinity"
        Me.optCalibrationSalinity.UseVisualStyleBackColor = True
        '
        'optCalibrationChloride
        '
        Me.optCalibrationChloride.AutoSize = True
        Me.optCalibrationChloride.Location = New System.Drawing.Point(12, 30)
        Me.optCalibrationChloride.Name = "optCalibrationChloride"
        Me.optCalibrationChloride.Size = New System.Drawing.Size(131, 19)
        Me.optCalibrationChloride.TabIndex = 0
        Me.optCalibrationChloride.Text = "Calibration Chloride"
        Me.optCalibrationChloride.UseVisualStyleBackColor = True
        '
        'frmCalcDispersion
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(314, 336)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpPopulateGraphWithTheseData)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtDesriptionDispersion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalcDispersion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Display Dispersion Graph"
        Me.grpPopulateGraphWithTheseData.ResumeLayout(False)
        Me.grpPopulateGraphWithTheseData.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
