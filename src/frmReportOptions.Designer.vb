<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmReportOptions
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
        Me.frameHeadings = New System.Windows.Forms.GroupBox()
        Me.chkLinked = New System.Windows.Forms.CheckBox()
        Me.txtHeading1 = New System.Windows.Forms.TextBox()
        Me.txtHeading2 = New System.Windows.Forms.TextBox()
        Me.txtHeading3 = New System.Windows.Forms.TextBox()
        Me.txtHeading4 = New System.Windows.Forms.TextBox()
        Me.chkHeader = New System.Windows.Forms.CheckBox()
        Me.chkFooter = New System.Windows.Forms.CheckBox()
        Me.frameSendTo = New System.Windows.Forms.GroupBox()
        Me.optPreview = New System.Windows.Forms.RadioButton()
        Me.optPrint = New System.Windows.Forms.RadioButton()
        Me.optFile = New System.Windows.Forms.RadioButton()
        Me.optExcel = New System.Windows.Forms.RadioButton()
        Me.btnPageSetup = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.frameHeadings.SuspendLayout()
        Me.frameSendTo.SuspendLayout()
        Me.SuspendLayout()
        '
        'frameHeadings
        '
        Me.frameHeadings.Controls.Add(Me.chkLinked)
        Me.frameHeadings.Controls.Add(Me.txtHeading1)
        Me.frameHeadings.Controls.Add(Me.txtHeading2)
        Me.frameHeadings.Controls.Add(Me.txtHeading3)
        Me.frameHeadings.Controls.Add(Me.txtHeading4)
        Me.frameHeadings.Location = New System.Drawing.Point(10, 10)
        Me.frameHeadings.Name = "frameHeadings"
        Me.frameHeadings.Size = New System.Drawing.Size(430, 160)
        Me.frameHeadings.TabIndex = 0
        Me.frameHeadings.TabStop = False
        Me.frameHeadings.Text = "Report &Headings:"
        '
        'chkLinked
        '
        Me.chkLinked.Location = New System.Drawing.Point(10, 20)
        Me.chkLinked.Name = "chkLinked"
        Me.chkLinked.Size = New System.Drawing.Size(410, 22)
        Me.chkLinked.TabIndex = 0
        Me.chkLinked.Text = "&Link the headings to the model description"
        '
        'txtHeading1
        '
        Me.txtHeading1.Location = New System.Drawing.Point(10, 48)
        Me.txtHeading1.Name = "txtHeading1"
        Me.txtHeading1.Size = New System.Drawing.Size(410, 23)
        Me.txtHeading1.TabIndex = 1
        '
        'txtHeading2
        '
        Me.txtHeading2.Location = New System.Drawing.Point(10, 75)
        Me.txtHeading2.Name = "txtHeading2"
        Me.txtHeading2.Size = New System.Drawing.Size(410, 23)
        Me.txtHeading2.TabIndex = 2
        '
        'txtHeading3
        '
        Me.txtHeading3.Location = New System.Drawing.Point(10, 102)
        Me.txtHeading3.Name = "txtHeading3"
        Me.txtHeading3.Size = New System.Drawing.Size(410, 23)
        Me.txtHeading3.TabIndex = 3
        '
        'txtHeading4
        '
        Me.txtHeading4.Location = New System.Drawing.Point(10, 129)
        Me.txtHeading4.Name = "txtHeading4"
        Me.txtHeading4.Size = New System.Drawing.Size(410, 23)
        Me.txtHeading4.TabIndex = 4
        '
        'chkHeader
        '
        Me.chkHeader.Location = New System.Drawing.Point(20, 180)
        Me.chkHeader.Name = "chkHeader"
        Me.chkHeader.Size = New System.Drawing.Size(280, 22)
        Me.chkHeader.TabIndex = 1
        Me.chkHeader.Text = "Print the heading lines at the &top"
        '
        'chkFooter
        '
        Me.chkFooter.Location = New System.Drawing.Point(20, 206)
        Me.chkFooter.Name = "chkFooter"
        Me.chkFooter.Size = New System.Drawing.Size(280, 40)
        Me.chkFooter.TabIndex = 2
        Me.chkFooter.Text = "Print the &footnotes (scale factors, rate thetas and notes)"
        '
        'frameSendTo
        '
        Me.frameSendTo.Controls.Add(Me.optPreview)
        Me.frameSendTo.Controls.Add(Me.optPrint)
        Me.frameSendTo.Controls.Add(Me.optFile)
        Me.frameSendTo.Controls.Add(Me.optExcel)
        Me.frameSendTo.Location = New System.Drawing.Point(310, 176)
        Me.frameSendTo.Name = "frameSendTo"
        Me.frameSendTo.Size = New System.Drawing.Size(130, 130)
        Me.frameSendTo.TabIndex = 3
        Me.frameSendTo.TabStop = False
        Me.frameSendTo.Text = "Send reports to:"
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
        Me.btnPageSetup.Location = New System.Drawing.Point(10, 318)
        Me.btnPageSetup.Name = "btnPageSetup"
        Me.btnPageSetup.Size = New System.Drawing.Size(105, 30)
        Me.btnPageSetup.TabIndex = 4
        Me.btnPageSetup.Text = "Page Se&tup..."
        Me.btnPageSetup.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(258, 318)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(86, 30)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(354, 318)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 30)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmReportOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(450, 358)
        Me.Controls.Add(Me.frameHeadings)
        Me.Controls.Add(Me.chkHeader)
        Me.Controls.Add(Me.chkFooter)
        Me.Controls.Add(Me.frameSendTo)
        Me.Controls.Add(Me.btnPageSetup)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReportOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Report Options"
        Me.frameHeadings.ResumeLayout(False)
        Me.frameHeadings.PerformLayout()
        Me.frameSendTo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents frameHeadings As System.Windows.Forms.GroupBox
    Friend WithEvents chkLinked As System.Windows.Forms.CheckBox
    Friend WithEvents txtHeading1 As System.Windows.Forms.TextBox
    Friend WithEvents txtHeading2 As System.Windows.Forms.TextBox
    Friend WithEvents txtHeading3 As System.Windows.Forms.TextBox
    Friend WithEvents txtHeading4 As System.Windows.Forms.TextBox
    Friend WithEvents chkHeader As System.Windows.Forms.CheckBox
    Friend WithEvents chkFooter As System.Windows.Forms.CheckBox
    Friend WithEvents frameSendTo As System.Windows.Forms.GroupBox
    Friend WithEvents optPreview As System.Windows.Forms.RadioButton
    Friend WithEvents optPrint As System.Windows.Forms.RadioButton
    Friend WithEvents optFile As System.Windows.Forms.RadioButton
    Friend WithEvents optExcel As System.Windows.Forms.RadioButton
    Friend WithEvents btnPageSetup As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
