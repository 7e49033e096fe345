<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPrintOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.frameWhat = New System.Windows.Forms.GroupBox()
        Me.optThisGrid = New System.Windows.Forms.RadioButton()
        Me.optThisTab = New System.Windows.Forms.RadioButton()
        Me.optAllTabs = New System.Windows.Forms.RadioButton()
        Me.chkAllGraphs = New System.Windows.Forms.CheckBox()
        Me.frameSendTo = New System.Windows.Forms.GroupBox()
        Me.optPreview = New System.Windows.Forms.RadioButton()
        Me.optPrint = New System.Windows.Forms.RadioButton()
        Me.optFile = New System.Windows.Forms.RadioButton()
        Me.optExcel = New System.Windows.Forms.RadioButton()
        Me.btnPageSetup = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.frameWhat.SuspendLayout()
        Me.frameSendTo.SuspendLayout()
        Me.SuspendLayout()
        '
        'frameWhat
        '
        Me.frameWhat.Controls.Add(Me.optThisGrid)
        Me.frameWhat.Controls.Add(Me.optThisTab)
        Me.frameWhat.Controls.Add(Me.optAllTabs)
        Me.frameWhat.Controls.Add(Me.chkAllGraphs)
        Me.frameWhat.Location = New System.Drawing.Point(10, 10)
        Me.frameWhat.Name = "frameWhat"
        Me.frameWhat.Size = New System.Drawing.Size(290, 150)
        Me.frameWhat.TabIndex = 0
        Me.frameWhat.TabStop = False
        Me.frameWhat.Text = "Output:"
        '
        'optThisGrid
        '
        Me.optThisGrid.Location = New System.Drawing.Point(10, 22)
        Me.optThisGrid.Name = "optThisGrid"
        Me.optThisGrid.Size = New System.Drawing.Size(270, 22)
        Me.optThisGrid.TabIndex = 0
        Me.optThisGrid.Text = "Only the &grid or graph shown"
        '
        'optThisTab
        '
        Me.optThisTab.Location = New System.Drawing.Point(10, 48)
        Me.optThisTab.Name = "optThisTab"
        Me.optThisTab.Size = New System.Drawing.Size(270, 22)
        Me.optThisTab.TabIndex = 1
        Me.optThisTab.Text = "This &tab, all categories"
        '
        'optAllTabs
        '
        Me.optAllTabs.Location = New System.Drawing.Point(10, 74)
        Me.optAllTabs.Name = "optAllTabs"
        Me.optAllTabs.Size = New System.Drawing.Size(270, 22)
        Me.optAllTabs.TabIndex = 2
        Me.optAllTabs.Text = "&All tabs"
        '
        'chkAllGraphs
        '
        Me.chkAllGraphs.Location = New System.Drawing.Point(30, 100)
        Me.chkAllGraphs.Name = "chkAllGraphs"
        Me.chkAllGraphs.Size = New System.Drawing.Size(250, 40)
        Me.chkAllGraphs.TabIndex = 3
        Me.chkAllGraphs.Text = "Include all &graphs (each category of each graph tab)"
        '
        'frameSendTo
        '
        Me.frameSendTo.Controls.Add(Me.optPreview)
        Me.frameSendTo.Controls.Add(Me.optPrint)
        Me.frameSendTo.Controls.Add(Me.optFile)
        Me.frameSendTo.Controls.Add(Me.optExcel)
        Me.frameSendTo.Location = New System.Drawing.Point(310, 10)
        Me.frameSendTo.Name = "frameSendTo"
        Me.frameSendTo.Size = New System.Drawing.Size(130, 150)
        Me.frameSendTo.TabIndex = 1
        Me.frameSendTo.TabStop = False
        Me.frameSendTo.Text = "Send to:"
        '
        'optPreview
        '
        Me.optPreview.Location = New System.Drawing.Point(10, 22)
        Me.optPreview.Name = "optPreview"
        Me.optPreview.Size = New System.Drawing.Size(110, 22)
        Me.optPreview.TabIndex = 0
        Me.optPreview.Text = "Print Pre&view"
        '
        'optPrint
        '
        Me.optPrint.Location = New System.Drawing.Point(10, 48)
        Me.optPrint.Name = "optPrint"
        Me.optPrint.Size = New System.Drawing.Size(110, 22)
        Me.optPrint.TabIndex = 1
        Me.optPrint.Text = "P&rinter"
        '
        'optFile
        '
        Me.optFile.Location = New System.Drawing.Point(10, 74)
        Me.optFile.Name = "optFile"
        Me.optFile.Size = New System.Drawing.Size(110, 22)
        Me.optFile.TabIndex = 2
        Me.optFile.Text = "Te&xt File"
        '
        'optExcel
        '
        Me.optExcel.Location = New System.Drawing.Point(10, 100)
        Me.optExcel.Name = "optExcel"
        Me.optExcel.Size = New System.Drawing.Size(110, 22)
        Me.optExcel.TabIndex = 3
        Me.optExcel.Text = "&Excel"
        '
        'btnPageSetup
        '
        Me.btnPageSetup.Location = New System.Drawing.Point(10, 172)
        Me.btnPageSetup.Name = "btnPageSetup"
        Me.btnPageSetup.Size = New System.Drawing.Size(105, 30)
        Me.btnPageSetup.TabIndex = 2
        Me.btnPageSetup.Text = "Page Se&tup..."
        Me.btnPageSetup.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(258, 172)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(86, 30)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(354, 172)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 30)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmPrintOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(450, 212)
        Me.Controls.Add(Me.frameWhat)
        Me.Controls.Add(Me.frameSendTo)
        Me.Controls.Add(Me.btnPageSetup)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Output Options"
        Me.frameWhat.ResumeLayout(False)
        Me.frameSendTo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents frameWhat As System.Windows.Forms.GroupBox
    Friend WithEvents optThisGrid As System.Windows.Forms.RadioButton
    Friend WithEvents optThisTab As System.Windows.Forms.RadioButton
    Friend WithEvents optAllTabs As System.Windows.Forms.RadioButton
    Friend WithEvents chkAllGraphs As System.Windows.Forms.CheckBox
    Friend WithEvents frameSendTo As System.Windows.Forms.GroupBox
    Friend WithEvents optPreview As System.Windows.Forms.RadioButton
    Friend WithEvents optPrint As System.Windows.Forms.RadioButton
    Friend WithEvents optFile As System.Windows.Forms.RadioButton
    Friend WithEvents optExcel As System.Windows.Forms.RadioButton
    Friend WithEvents btnPageSetup As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
