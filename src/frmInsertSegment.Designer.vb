<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInsertSegment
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

    Friend WithEvents lblNumSegments As System.Windows.Forms.Label
    Friend WithEvents txtNumSegments As System.Windows.Forms.TextBox
    Friend WithEvents optBefore As System.Windows.Forms.RadioButton
    Friend WithEvents optAfter As System.Windows.Forms.RadioButton
    Friend WithEvents lstSegment As System.Windows.Forms.ListBox
    Friend WithEvents lblSegmentName As System.Windows.Forms.Label
    Friend WithEvents txtSegmentName As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblNumSegments = New System.Windows.Forms.Label()
        Me.txtNumSegments = New System.Windows.Forms.TextBox()
        Me.optBefore = New System.Windows.Forms.RadioButton()
        Me.optAfter = New System.Windows.Forms.RadioButton()
        Me.lstSegment = New System.Windows.Forms.ListBox()
        Me.lblSegmentName = New System.Windows.Forms.Label()
        Me.txtSegmentName = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblNumSegments
        '
        Me.lblNumSegments.AutoSize = True
        Me.lblNumSegments.Location = New System.Drawing.Point(10, 14)
        Me.lblNumSegments.Name = "lblNumSegments"
        Me.lblNumSegments.Size = New System.Drawing.Size(175, 15)
        Me.lblNumSegments.TabIndex = 0
        Me.lblNumSegments.Text = "&Number of Segments to insert:"
        '
        'txtNumSegments
        '
        Me.txtNumSegments.Location = New System.Drawing.Point(200, 11)
        Me.txtNumSegments.Name = "txtNumSegments"
        Me.txtNumSegments.Size = New System.Drawing.Size(60, 23)
        Me.txtNumSegments.TabIndex = 1
        Me.txtNumSegments.Text = "1"
        '
        'optBefore
        '
        Me.optBefore.AutoSize = True
        Me.optBefore.Checked = True
        Me.optBefore.Location = New System.Drawing.Point(10, 44)
        Me.optBefore.Name = "optBefore"
        Me.optBefore.Size = New System.Drawing.Size(114, 19)
        Me.optBefore.TabIndex = 2
        Me.optBefore.TabStop = True
        Me.optBefore.Text = "&Before Segment:"
        '
        'optAfter
        '
        Me.optAfter.AutoSize = True
        Me.optAfter.Location = New System.Drawing.Point(10, 69)
        Me.optAfter.Name = "optAfter"
        Me.optAfter.Size = New System.Drawing.Size(105, 19)
        Me.optAfter.TabIndex = 3
        Me.optAfter.Text = "&After Segment:"
        '
        'lstSegment
        '
        Me.lstSegment.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSegment.HorizontalScrollbar = True
        Me.lstSegment.IntegralHeight = False
        Me.lstSegment.ItemHeight = 15
        Me.lstSegment.Location = New System.Drawing.Point(200, 44)
        Me.lstSegment.Name = "lstSegment"
        Me.lstSegment.Size = New System.Drawing.Size(254, 139)
        Me.lstSegment.TabIndex = 4
        '
        'lblSegmentName
        '
        Me.lblSegmentName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSegmentName.AutoSize = True
        Me.lblSegmentName.Location = New System.Drawing.Point(10, 196)
        Me.lblSegmentName.Name = "lblSegmentName"
        Me.lblSegmentName.Size = New System.Drawing.Size(165, 15)
        Me.lblSegmentName.TabIndex = 5
        Me.lblSegmentName.Text = "Upstream &Section Name:"
        '
        'txtSegmentName
        '
        Me.txtSegmentName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSegmentName.Location = New System.Drawing.Point(200, 193)
        Me.txtSegmentName.Name = "txtSegmentName"
        Me.txtSegmentName.Size = New System.Drawing.Size(254, 23)
        Me.txtSegmentName.TabIndex = 6
        Me.txtSegmentName.Text = "New Section"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(270, 228)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(89, 27)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(365, 228)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(89, 27)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'frmInsertSegment
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(464, 265)
        Me.Controls.Add(Me.lblNumSegments)
        Me.Controls.Add(Me.txtNumSegments)
        Me.Controls.Add(Me.optBefore)
        Me.Controls.Add(Me.optAfter)
        Me.Controls.Add(Me.lstSegment)
        Me.Controls.Add(Me.lblSegmentName)
        Me.Controls.Add(Me.txtSegmentName)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInsertSegment"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Insert Segment"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
