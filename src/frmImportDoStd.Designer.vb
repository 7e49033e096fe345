<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportDoStd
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

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFilename As System.Windows.Forms.TextBox
    Friend WithEvents optImportFromDOStandardFile As System.Windows.Forms.RadioButton
    Friend WithEvents optImportFromOtherModelversion As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstVersion As System.Windows.Forms.ListBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtFilename = New System.Windows.Forms.TextBox()
        Me.optImportFromDOStandardFile = New System.Windows.Forms.RadioButton()
        Me.optImportFromOtherModelversion = New System.Windows.Forms.RadioButton()
        Me.lstVersion = New System.Windows.Forms.ListBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(351, 223)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(89, 27)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(446, 223)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(89, 27)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnBrowse.Enabled = False
        Me.btnBrowse.Location = New System.Drawing.Point(457, 190)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(67, 27)
        Me.btnBrowse.TabIndex = 4
        Me.btnBrowse.Text = "&Browse"
        '
        'txtFilename
        '
        Me.txtFilename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilename.Enabled = False
        Me.txtFilename.Location = New System.Drawing.Point(39, 194)
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.Size = New System.Drawing.Size(401, 23)
        Me.txtFilename.TabIndex = 3
        '
        'optImportFromDOStandardFile
        '
        Me.optImportFromDOStandardFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optImportFromDOStandardFile.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.optImportFromDOStandardFile, 2)
        Me.optImportFromDOStandardFile.Location = New System.Drawing.Point(3, 165)
        Me.optImportFromDOStandardFile.Name = "optImportFromDOStandardFile"
        Me.optImportFromDOStandardFile.Size = New System.Drawing.Size(169, 19)
        Me.optImportFromDOStandardFile.TabIndex = 2
        Me.optImportFromDOStandardFile.Text = "Import from &natural DO file"
        '
        'optImportFromOtherModelversion
        '
        Me.optImportFromOtherModelversion.AutoSize = True
        Me.optImportFromOtherModelversion.Checked = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.optImportFromOtherModelversion, 2)
        Me.optImportFromOtherModelversion.Location = New System.Drawing.Point(3, 3)
        Me.optImportFromOtherModelversion.Name = "optImportFromOtherModelversion"
        Me.optImportFromOtherModelversion.Size = New System.Drawing.Size(199, 19)
        Me.optImportFromOtherModelversion.TabIndex = 0
        Me.optImportFromOtherModelversion.TabStop = True
        Me.optImportFromOtherModelversion.Text = "Import from other model &version"
        '
        'lstVersion
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.lstVersion, 2)
        Me.lstVersion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstVersion.IntegralHeight = False
        Me.lstVersion.ItemHeight = 15
        Me.lstVersion.Location = New System.Drawing.Point(39, 28)
        Me.lstVersion.Name = "lstVersion"
        Me.lstVersion.Size = New System.Drawing.Size(496, 131)
        Me.lstVersion.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.optImportFromOtherModelversion, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnBrowse, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.optImportFromDOStandardFile, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtFilename, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lstVersion, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(538, 253)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'frmImportDoStd
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(538, 253)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportDoStd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import DO Standards"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
