<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCalculator
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents grpLtBod As GroupBox
    Friend WithEvents lblBODData As Label
    Friend WithEvents dgvBOD As DataGridView
    Friend WithEvents colDay As DataGridViewTextBoxColumn
    Friend WithEvents colBOD As DataGridViewTextBoxColumn
    Friend WithEvents lblLu As Label
    Friend WithEvents txtLu As TextBox
    Friend WithEvents lblK As Label
    Friend WithEvents txtK As TextBox
    Friend WithEvents btnCalcBOD As Button
    Friend WithEvents btnGraphBOD As Button
    Friend WithEvents grpDispersion As GroupBox
    Friend WithEvents lblDispersion As Label
    Friend WithEvents btnDispersion As Button
    Friend WithEvents btnReference As Button
    Friend WithEvents btnClose As Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.grpLtBod = New System.Windows.Forms.GroupBox()
        Me.lblBODData = New System.Windows.Forms.Label()
        Me.dgvBOD = New System.Windows.Forms.DataGridView()
        Me.colDay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBOD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblLu = New System.Windows.Forms.Label()
        Me.txtLu = New System.Windows.Forms.TextBox()
        Me.lblK = New System.Windows.Forms.Label()
        Me.txtK = New System.Windows.Forms.TextBox()
        Me.btnCalcBOD = New System.Windows.Forms.Button()
        Me.btnGraphBOD = New System.Windows.Forms.Button()
        Me.grpDispersion = New System.Windows.Forms.GroupBox()
        Me.lblDispersion = New System.Windows.Forms.Label()
        Me.btnDispersion = New System.Windows.Forms.Button()
        Me.btnReference = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.grpLtBod.SuspendLayout()
        CType(Me.dgvBOD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDispersion.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLtBod
        '
        Me.grpLtBod.Controls.Add(Me.lblBODData)
        Me.grpLtBod.Controls.Add(Me.dgvBOD)
        Me.grpLtBod.Controls.Add(Me.lblLu)
        Me.grpLtBod.Controls.Add(Me.txtLu)
        Me.grpLtBod.Controls.Add(Me.lblK)
        Me.grpLtBod.Controls.Add(Me.txtK)
        Me.grpLtBod.Controls.Add(Me.btnCalcBOD)
        Me.grpLtBod.Controls.Add(Me.btnGraphBOD)
        Me.grpLtBod.Location = New System.Drawing.Point(10, 10)
        Me.grpLtBod.Name = "grpLtBod"
        Me.grpLtBod.Size = New System.Drawing.Size(380, 290)
        Me.grpLtBod.TabIndex = 0
        Me.grpLtBod.TabStop = False
        Me.grpLtBod.Text = "Long-Term BOD: BOD(t) = Lu (1 - exp(-k t))"
        '
        'lblBODData
        '
        Me.lblBODData.Location = New System.Drawing.Point(10, 22)
        Me.lblBODData.Name = "lblBODData"
        Me.lblBODData.Size = New System.Drawing.Size(360, 19)
        Me.lblBODData.TabIndex = 0
        Me.lblBODData.Text = "&Enter each day of the test and the BOD measured on it:"
        '
        'dgvBOD
        '
        Me.dgvBOD.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBOD.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDay, Me.colBOD})
        Me.dgvBOD.Location = New System.Drawing.Point(10, 44)
        Me.dgvBOD.Name = "dgvBOD"
        Me.dgvBOD.RowHeadersWidth = 24
        Me.dgvBOD.Size = New System.Drawing.Size(200, 236)
        Me.dgvBOD.TabIndex = 1
        '
        'colDay
        '
        Me.colDay.HeaderText = "Day"
        Me.colDay.Name = "colDay"
        Me.colDay.Width = 75
        '
        'colBOD
        '
        Me.colBOD.HeaderText = "BOD, mg/L"
        Me.colBOD.Name = "colBOD"
        Me.colBOD.Width = 95
        '
        'lblLu
        '
        Me.lblLu.Location = New System.Drawing.Point(220, 44)
        Me.lblLu.Name = "lblLu"
        Me.lblLu.Size = New System.Drawing.Size(150, 19)
        Me.lblLu.TabIndex = 2
        Me.lblLu.Text = "Ultimate BOD, Lu (mg/L):"
        '
        'txtLu
        '
        Me.txtLu.Location = New System.Drawing.Point(220, 66)
        Me.txtLu.Name = "txtLu"
        Me.txtLu.ReadOnly = True
        Me.txtLu.Size = New System.Drawing.Size(150, 23)
        Me.txtLu.TabIndex = 3
        Me.txtLu.TabStop = False
        '
        'lblK
        '
        Me.lblK.Location = New System.Drawing.Point(220, 98)
        Me.lblK.Name = "lblK"
        Me.lblK.Size = New System.Drawing.Size(150, 19)
        Me.lblK.TabIndex = 4
        Me.lblK.Text = "Rate, k (1/day, base e):"
        '
        'txtK
        '
        Me.txtK.Location = New System.Drawing.Point(220, 120)
        Me.txtK.Name = "txtK"
        Me.txtK.ReadOnly = True
        Me.txtK.Size = New System.Drawing.Size(150, 23)
        Me.txtK.TabIndex = 5
        Me.txtK.TabStop = False
        '
        'btnCalcBOD
        '
        Me.btnCalcBOD.Location = New System.Drawing.Point(220, 220)
        Me.btnCalcBOD.Name = "btnCalcBOD"
        Me.btnCalcBOD.Size = New System.Drawing.Size(150, 27)
        Me.btnCalcBOD.TabIndex = 6
        Me.btnCalcBOD.Text = "&Calculate"
        Me.btnCalcBOD.UseVisualStyleBackColor = True
        '
        'btnGraphBOD
        '
        Me.btnGraphBOD.Enabled = False
        Me.btnGraphBOD.Location = New System.Drawing.Point(220, 253)
        Me.btnGraphBOD.Name = "btnGraphBOD"
        Me.btnGraphBOD.Size = New System.Drawing.Size(150, 27)
        Me.btnGraphBOD.TabIndex = 7
        Me.btnGraphBOD.Text = "&Graph..."
        Me.btnGraphBOD.UseVisualStyleBackColor = True
        '
        'grpDispersion
        '
        Me.grpDispersion.Controls.Add(Me.lblDispersion)
        Me.grpDispersion.Controls.Add(Me.btnDispersion)
        Me.grpDispersion.Controls.Add(Me.btnReference)
        Me.grpDispersion.Location = New System.Drawing.Point(400, 10)
        Me.grpDispersion.Name = "grpDispersion"
        Me.grpDispersion.Size = New System.Drawing.Size(220, 290)
        Me.grpDispersion.TabIndex = 1
        Me.grpDispersion.TabStop = False
        Me.grpDispersion.Text = "Dispersion"
        '
        'lblDispersion
        '
        Me.lblDispersion.Location = New System.Drawing.Point(10, 22)
        Me.lblDispersion.Name = "lblDispersion"
        Me.lblDispersion.Size = New System.Drawing.Size(200, 150)
        Me.lblDispersion.TabIndex = 0
        Me.lblDispersion.Text = "Finds for each section of the open model the dispersion that balances the salini" &
    "ty or chloride along it in the model's own steady-state transport equations, th" &
    "e head sections keeping theirs."
        '
        'btnDispersion
        '
        Me.btnDispersion.Location = New System.Drawing.Point(10, 220)
        Me.btnDispersion.Name = "btnDispersion"
        Me.btnDispersion.Size = New System.Drawing.Size(200, 27)
        Me.btnDispersion.TabIndex = 1
        Me.btnDispersion.Text = "&Dispersion Graph..."
        Me.btnDispersion.UseVisualStyleBackColor = True
        '
        'btnReference
        '
        Me.btnReference.Location = New System.Drawing.Point(10, 253)
        Me.btnReference.Name = "btnReference"
        Me.btnReference.Size = New System.Drawing.Size(200, 27)
        Me.btnReference.TabIndex = 2
        Me.btnReference.Text = "&Reference Coefficients..."
        Me.btnReference.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(531, 310)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(89, 27)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmCalculator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(630, 347)
        Me.Controls.Add(Me.grpLtBod)
        Me.Controls.Add(Me.grpDispersion)
        Me.Controls.Add(Me.btnClose)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalculator"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GaEst Calculator"
        Me.grpLtBod.ResumeLayout(False)
        Me.grpLtBod.PerformLayout()
        CType(Me.dgvBOD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDispersion.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
