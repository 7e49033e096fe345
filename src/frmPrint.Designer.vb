<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPrint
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
        Me.components = New System.ComponentModel.Container()
        Me.fgPrint = New GaEst.MyFlexGrid()
        Me.pdReport = New System.Drawing.Printing.PrintDocument()
        CType(Me.fgPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fgPrint
        '
        Me.fgPrint.AllowEditing = False
        Me.fgPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgPrint.Location = New System.Drawing.Point(0, 0)
        Me.fgPrint.Name = "fgPrint"
        Me.fgPrint.Size = New System.Drawing.Size(624, 441)
        Me.fgPrint.TabIndex = 0
        '
        'pdReport
        '
        Me.pdReport.DocumentName = "GaEst Report"
        '
        'frmPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 441)
        Me.Controls.Add(Me.fgPrint)
        Me.Name = "frmPrint"
        Me.ShowInTaskbar = False
        Me.Text = "GaEst Report"
        CType(Me.fgPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents fgPrint As GaEst.MyFlexGrid
    Friend WithEvents pdReport As System.Drawing.Printing.PrintDocument
End Class
