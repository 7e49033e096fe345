Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents tpProject As System.Windows.Forms.TabPage
    Friend WithEvents txtProjDesc1 As System.Windows.Forms.TextBox
    Friend WithEvents txtProjDesc2 As System.Windows.Forms.TextBox
    Friend WithEvents txtProjDesc4 As System.Windows.Forms.TextBox
    Friend WithEvents txtProjDesc3 As System.Windows.Forms.TextBox
    Friend WithEvents tpBrGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tpTribs As System.Windows.Forms.TabPage
    Friend WithEvents tpRunParameters As System.Windows.Forms.TabPage
    Friend WithEvents tpScaleFactors As System.Windows.Forms.TabPage
    Friend WithEvents fgKinetics As MyFlexGrid
    Friend WithEvents fgScaleFactors As MyFlexGrid
    Friend WithEvents btnResetAll As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider

    Friend WithEvents btnAddBranch As System.Windows.Forms.Button
    Friend WithEvents btnDeleteBranch As System.Windows.Forms.Button
    Friend WithEvents btnInsertSegment As System.Windows.Forms.Button
    Friend WithEvents btnDeleteSegment As System.Windows.Forms.Button
    Friend WithEvents ContextMenuNetwork As ContextMenuStrip
    Friend WithEvents mnuNetworkCopy As ToolStripMenuItem
    Friend WithEvents PanelRight As Panel
    Friend WithEvents fgSegmentProp As MyFlexGrid
    Friend WithEvents cboSegmentProp As ComboBox
    Friend WithEvents Splitter1 As Splitter
    Friend WithEvents PanelLeft As Panel
    Friend WithEvents vsNetwork As VScrollBar
    Friend WithEvents picNetwork As PictureBox
    Friend WithEvents TabMain As TabControl
    Friend WithEvents mnuNetworkAddBranch As ToolStripMenuItem
    Friend WithEvents mnuNetworkDeleteBranch As ToolStripMenuItem
    Friend WithEvents mnuNetworkInsertSegment As ToolStripMenuItem
    Friend WithEvents mnuNetworkDeleteSegment As ToolStripMenuItem
    Friend WithEvents mnuNetworkAppendSegments As ToolStripMenuItem
    Friend WithEvents tbNetwork As ToolStrip
    Friend WithEvents tbBtnAddBranch As ToolStripButton
    Friend WithEvents tbBtnDeleteBranch As ToolStripButton
    Friend WithEvents tbBtnAppendSegments As ToolStripButton
    Friend WithEvents tbBtnInsertSegment As ToolStripButton
    Friend WithEvents tbBtnDeleteSegment As ToolStripButton
    Friend WithEvents tbBtnSep6 As ToolStripSeparator
    Friend WithEvents tbBtnCopyNetwork As ToolStripButton
    Friend WithEvents tbBtnSep5 As ToolStripSeparator
    Friend WithEvents pnlWatermark As Panel
    Friend WithEvents txtProjComments As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents tpDischarges As TabPage
End Class
