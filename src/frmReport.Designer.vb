Imports C1.Win.Chart
Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents msFileClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msReportCalculated As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msReportWastewater As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msReportO2Inj As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msReportProcessed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msReportDecayRates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msReportReaeration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msReportDOSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msReportAmmonia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msReportCustom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msReportMultiple As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msReportOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msHelpWhatsThis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsBtnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsBtnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnMult As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsBtnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents msReportResTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusBarPanelText As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusBarPanelProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkCalData As System.Windows.Forms.CheckBox
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents chkStdData As System.Windows.Forms.CheckBox
    Friend WithEvents chkReachNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents chkLegend As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private components As System.ComponentModel.IContainer
    Friend WithEvents cboCategoryTable As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents fgSummary As MyFlexGrid
    Friend WithEvents fgDetails As MyFlexGrid
    Friend WithEvents cboCategoryGraph As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents chtGrid As FlexChart

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
