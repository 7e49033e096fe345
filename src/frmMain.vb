Imports System.IO
Imports GaEst.GeneralProjectSettings
Imports Microsoft.VisualBasic.Interaction
Imports Microsoft.VisualBasic.Strings
Imports System.ComponentModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is assigned here, so the field is Nothing until a collection is created for it, and
    ''' code that reads it first must allow for that.
    ''' </summary>
    Dim colfrmReport As Collection
    ''' <summary>
    ''' A class-level Dim is Private to this form. The flag starts False, so saving is not skipped
    ''' until something sets it.
    ''' </summary>
    Dim SkipSave As Boolean
    ''' <summary>
    ''' Set from the errors form's suppress box; once True, later runs skip that form.
    ''' </summary>
    Dim SuppressErrorList As Boolean

    ''' <summary>
    ''' Most recently used file list
    ''' </summary>
    ''' <remarks></remarks>
    Private mru As clsMruStripMenu

    ''' <summary>
    ''' Starts as Nothing, not an empty string, until it is assigned.
    ''' </summary>
    Dim UpdateLocation As String
    ''' <summary>
    ''' Starts False until it is assigned.
    ''' </summary>
    Dim AutoUpdates As Boolean

    ''' <summary>
    ''' From here on, Friend makes each control reachable from any code in the assembly, not only
    ''' from this form. WithEvents lets methods bind to control events with Handles, and replacing a
    ''' field's value rebinds those handlers to the new control.
    ''' </summary>
    Friend WithEvents msHelpConfigure As ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripStatusLabel repaints only when the UI thread processes messages, so text set here
    ''' during a long loop on that thread stays unseen until the loop lets the thread handle
    ''' messages again.
    ''' </summary>
    Friend WithEvents StatusBarPanelText As ToolStripStatusLabel
    ''' <summary>
    ''' Assigning a Value outside the range from Minimum to Maximum throws
    ''' ArgumentOutOfRangeException, so a step count must be scaled or clamped before it is set.
    ''' With the default range of 0 to 100, step 30 of 60 becomes 30 * 100 / 60 = 50.
    ''' </summary>
    Friend WithEvents StatusBarPanelProgress As ToolStripProgressBar
    ''' <summary>
    ''' A Panel clips its child controls to its own bounds, and setting its Visible to False hides
    ''' every child with it.
    ''' </summary>
    Friend WithEvents pnlProfile As Panel
    ''' <summary>
    ''' Declared with a plain Dim rather than WithEvents, so Handles clauses cannot bind to this
    ''' layer's events; any handler must be attached with AddHandler. The field is Nothing until a
    ''' layer is assigned to it.
    ''' </summary>
    Dim lyrProfile As C1.Win.Chart.Annotation.AnnotationLayer
    ''' <summary>
    ''' Private, unlike the controls below, so other classes in the assembly cannot reach it.
    ''' Disposing an IContainer disposes each component added to it, which is how non-visual
    ''' components can be released along with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents StatusBar1 As StatusStrip
    ''' <summary>
    ''' This field shares its type's name. Inside this class the bare name in an expression means
    ''' this field, while in an As clause or after New it still means the type. ShowDialog returns
    ''' DialogResult.OK only when the user confirms, so FileName should be read only after checking
    ''' that result.
    ''' </summary>
    Friend WithEvents OpenFileDialog As OpenFileDialog
    Friend WithEvents SaveFileDialog As SaveFileDialog
    Friend WithEvents PrintDialog As PrintDialog
    ''' <summary>
    ''' ShowDialog throws ArgumentException unless at least one of Document, PageSettings or
    ''' PrinterSettings has been set before it is called.
    ''' </summary>
    Friend WithEvents PageSetupDialog As PageSetupDialog
    ''' <summary>
    ''' Print raises BeginPrint, then raises PrintPage again for as long as the handler sets
    ''' HasMorePages to True, then raises EndPrint. Each PrintPage call gets fresh event arguments,
    ''' so the position reached in the output must be kept in a field. For three pages the handler
    ''' sets True, True, then False.
    ''' </summary>
    Friend WithEvents PrintDocument As Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Every image in an ImageList is stored at the list's ImageSize, so an image added at any
    ''' other size is scaled to fit it.
    ''' </summary>
    Friend WithEvents ImageList As ImageList
    ''' <summary>
    ''' Help text set for a control through this provider appears when the user presses F1 while
    ''' that control has focus.
    ''' </summary>
    Friend WithEvents HelpProvider As HelpProvider
    ''' <summary>
    ''' One ToolTip serves many controls. Calling SetToolTip on a control that already has a tip
    ''' replaces its text rather than adding a second tip.
    ''' </summary>
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents TabPage8 As TabPage
    Friend WithEvents TabPage9 As TabPage
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label23 As Label
    ''' <summary>
    ''' With the default AutoCheck, checking a radio button clears only the other radio buttons in
    ''' the same parent container. Which GroupBox or Panel holds each button therefore decides which
    ''' options exclude one another.
    ''' </summary>
    Friend WithEvents RadioButton9 As RadioButton
    Friend WithEvents RadioButton10 As RadioButton
    Friend WithEvents RadioButton11 As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents txtProjName As TextBox
    ''' <summary>
    ''' SelectedIndex is -1 while nothing is selected. Assigning SelectedIndex in code raises
    ''' SelectedIndexChanged just as a user's choice does, so its handler also runs while the list
    ''' is being refilled or reset.
    ''' </summary>
    Friend WithEvents cboBranch As ComboBox
    Friend WithEvents fgTribs As MyFlexGrid
    Friend WithEvents tbProjectFiles As ToolStrip
    Friend WithEvents tbBtnProjAdd As ToolStripButton
    Friend WithEvents tbBtnProjRemove As ToolStripButton
    Friend WithEvents tbBtnProjSep1 As ToolStripSeparator
    Friend WithEvents tbBtnProjOpen As ToolStripButton
    Friend WithEvents tbBtnProjSep2 As ToolStripSeparator
    Friend WithEvents tbBtnProjList As ToolStripButton
    Friend WithEvents ilSmallIcons As ImageList
    ''' <summary>
    ''' A ListView draws item icons from SmallImageList in the SmallIcon, List and Details views and
    ''' from LargeImageList in the LargeIcon view. Both are looked up by the same ImageIndex, so an
    ''' index must be valid in both lists for the icon to survive a change of view.
    ''' </summary>
    Friend WithEvents lvFileList As ListView
    Friend WithEvents ilLargeIcons As ImageList
    Friend WithEvents tbBtnProjLgIcons As ToolStripButton
    Friend WithEvents tbBtnProjSmIcons As ToolStripButton
    Friend WithEvents tpGeneral As TabPage
    Friend WithEvents tpNetwork As TabPage
    Friend WithEvents tpBranch As TabPage
    Friend WithEvents fgGeneral As MyFlexGrid
    Friend WithEvents lblScaleFactorWarning As Label
    ''' <summary>
    ''' The Selecting event can be cancelled to keep the current page, while SelectedIndexChanged
    ''' fires only after the switch has happened. SelectedIndex is -1 when the control has no pages.
    ''' </summary>
    Friend WithEvents TabBranch As TabControl
    Friend WithEvents TabModel As TabControl
    Friend WithEvents tpThetas As TabPage
    Friend WithEvents chtGrid As C1.Win.Chart.FlexChart
    ''' <summary>
    ''' A ContextMenuStrip opens on right-click only for a control whose ContextMenuStrip property
    ''' refers to it. When one menu is shared by several controls, SourceControl tells which control
    ''' opened it, so the items below act on the right one.
    ''' </summary>
    Friend WithEvents ContextMenuCht As ContextMenuStrip
    Friend WithEvents mnuCopy As ToolStripMenuItem
    Friend WithEvents mnuPrint As ToolStripMenuItem
    Friend WithEvents mnuReturn As ToolStripMenuItem
    Friend WithEvents ContextMenuOtherFiles As ContextMenuStrip
    Friend WithEvents mnuOtherOpen As ToolStripMenuItem
    Friend WithEvents mnuOtherAdd As ToolStripMenuItem
    Friend WithEvents mnuOtherRemove As ToolStripMenuItem
    Friend WithEvents ProgressBar As ProgressBar
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents tpCalibration As TabPage
    Friend WithEvents tpStandards As TabPage
    Friend WithEvents Label5 As Label
    Friend WithEvents fgCalibration As MyFlexGrid
    Friend WithEvents fgStandards As MyFlexGrid
    Friend WithEvents tpErrors As TabPage
    Friend WithEvents fgBounds As MyFlexGrid
    Friend WithEvents frameOther As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    ''' <summary>
    ''' ItemCheck is raised before the check state changes, so a handler must read e.NewValue,
    ''' because CheckedItems still holds the old state during the event. With the default
    ''' CheckOnClick of False, the first click on an item only selects it and a second click toggles
    ''' it.
    ''' </summary>
    Friend WithEvents lstIntegrity As CheckedListBox
    Friend WithEvents picRed As PictureBox
    Friend WithEvents picGreen As PictureBox
    Friend WithEvents btnCheck As Button
    Friend WithEvents btnReset As Button
    Friend WithEvents tpModelSettings As TabPage
    Friend WithEvents tpProfile As TabPage
    Friend WithEvents Label26 As Label
    Friend WithEvents cboBranchProfile As ComboBox
    Friend WithEvents Label29 As Label
    Friend WithEvents cboProfileCat As ComboBox
    Friend WithEvents chtProfile As C1.Win.Chart.FlexChart
    Friend WithEvents chkLegend As CheckBox
    Friend WithEvents mnuNetworkPrint As ToolStripMenuItem
    Friend WithEvents mnuSep17 As ToolStripSeparator
    Friend WithEvents mnuSep14 As ToolStripSeparator
    Friend WithEvents mnuSep15 As ToolStripSeparator
    Friend WithEvents mnuSep16 As ToolStripSeparator
    Friend WithEvents btnImportStd As Button
    Friend WithEvents lblNotes As Label
    Friend WithEvents txtNotes As TextBox
    Friend WithEvents chkSegmentNumbers As CheckBox
    Friend WithEvents tpSections As TabPage
    Friend WithEvents fgSections As MyFlexGrid
    Friend WithEvents tpSegments As TabPage
    Friend WithEvents fgSegments As MyFlexGrid
    Friend WithEvents fgWTFs As MyFlexGrid
    Friend WithEvents fgWTFSegments As MyFlexGrid
    Friend WithEvents btnAddWTF As Button
    Friend WithEvents btnDeleteWTF As Button
    Friend WithEvents tpUSBoundary As TabPage
    Friend WithEvents fgUSBoundary As MyFlexGrid
    Friend WithEvents Label3 As Label
    Friend WithEvents chkSegmentName As CheckBox
    Friend WithEvents pnlParameters As Panel
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents lblSubst1Name As Label
    Friend WithEvents txtSubst1Name As TextBox
    Friend WithEvents chkSOD As CheckBox
    Friend WithEvents chkPR As CheckBox
    Friend WithEvents chkNH3 As CheckBox
    Friend WithEvents chkSubst1 As CheckBox
    Friend WithEvents chkCBOD2 As CheckBox
    Friend WithEvents GroupBox16 As GroupBox
    Friend WithEvents Label4 As Label
    ''' <summary>
    ''' Text is always a String, so a number typed here must be parsed. Double.TryParse returns
    ''' False for text such as "abc" and leaves its output at 0, which a caller must not mistake for
    ''' an entered zero. Parsing follows the current culture, so "1,5" reads as 1.5 where the comma
    ''' is the decimal separator.
    ''' </summary>
    Friend WithEvents txtMinDO As TextBox
    ''' <summary>
    ''' Radio buttons can all start unchecked. Exactly one of this group stays checked only after
    ''' one has been set and only while all of them share one parent.
    ''' </summary>
    Friend WithEvents optStdNone As RadioButton
    Friend WithEvents optStdFixed As RadioButton
    Friend WithEvents optStdUser As RadioButton
    Friend WithEvents optStdNatural As RadioButton
    Friend WithEvents lblPctNat As Label
    Friend WithEvents txtPctNat As TextBox
    Friend WithEvents optStdCoastal As RadioButton
    Friend WithEvents GroupBox15 As GroupBox
    Friend WithEvents optDOASCE As RadioButton
    Friend WithEvents optDOAPHA As RadioButton
    Friend WithEvents GroupBox13 As GroupBox
    Friend WithEvents optDOChloride As RadioButton
    Friend WithEvents optDOSalinity As RadioButton
    Friend WithEvents optSalCustom As RadioButton
    Friend WithEvents optSalAPHA As RadioButton
    Friend WithEvents Label8 As Label
    Friend WithEvents cboSegmentCat As ComboBox
    Friend WithEvents lblUpstream As Label
    Friend WithEvents lblDownstream As Label
    Friend WithEvents pnlUpstream As Panel
    Friend WithEvents fgDSBoundary As MyFlexGrid
    Friend WithEvents txtDSRMile As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents tpO2Injection As TabPage
    Friend WithEvents Label6 As Label
    Friend WithEvents btnAddO2 As Button
    Friend WithEvents btnDeleteO2 As Button
    Friend WithEvents fgO2Segments As MyFlexGrid
    Friend WithEvents fgO2 As MyFlexGrid
    Friend WithEvents tpLandUse As TabPage
    Friend WithEvents fgLandUse As MyFlexGrid
    Friend WithEvents txtErrorDesc As TextBox
    Friend WithEvents txtLandUseDesc As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtRainfallIntensity As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents cboTribCat As ComboBox
    Friend WithEvents picWTFBad As PictureBox
    Friend WithEvents picWTFGood As PictureBox
    Friend WithEvents picO2Bad As PictureBox
    Friend WithEvents picO2Good As PictureBox
    Friend WithEvents cboBoundaryCat As ComboBox
    Friend WithEvents lblSumWTF As Label
    Friend WithEvents lblSumO2 As Label
    Friend WithEvents txtB As TextBox
    Friend WithEvents txtA As TextBox
    Friend WithEvents lblA As Label
    Friend WithEvents lblB As Label
    Friend WithEvents chkChloride As CheckBox
    Friend WithEvents grpSalConv As GroupBox
    Friend WithEvents lblDOStandardsMethod As Label
    Friend WithEvents lblCMC As Label
    Friend WithEvents txtCCC As TextBox
    Friend WithEvents optNH3Custom As RadioButton
    Friend WithEvents optNH3EPA As RadioButton
    Friend WithEvents txtCMC As TextBox
    Friend WithEvents lblCCC As Label
    Friend WithEvents grpNH3Crit As GroupBox
    Friend WithEvents chkLimitAlpha As CheckBox
    ''' <summary>
    ''' A child's cell is chosen with Controls.Add(control, column, row) or SetCellPosition, and
    ''' each cell holds one control unless a span is set. On resize, Percent columns share whatever
    ''' Absolute and AutoSize columns leave: in a 400-pixel panel with one Absolute 100 column and
    ''' two Percent 50 columns, each Percent column gets 150.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents Panel9 As Panel
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents Panel10 As Panel
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    ''' <summary>
    ''' The toolbar buttons that follow and the menu items with similar names are separate objects.
    ''' Setting Enabled or Checked on one leaves the other unchanged, so both must be updated
    ''' together.
    ''' </summary>
    Friend WithEvents ToolbarMain As ToolStrip
    Friend WithEvents tsBtnNew As ToolStripButton
    Friend WithEvents tsBtnOpen As ToolStripButton
    Friend WithEvents tsBtnOpenLast As ToolStripButton
    Friend WithEvents tsBtnSave As ToolStripButton
    Friend WithEvents tsBtnClose As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsBtnExcel As ToolStripButton
    Friend WithEvents tsBtnPreview As ToolStripButton
    Friend WithEvents tsBtnPrint As ToolStripButton
    Friend WithEvents tsBtnMult As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tsBtnRun As ToolStripButton
    Friend WithEvents tsBtnPartition As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents tsBtnHelp As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents lblVersion As ToolStripLabel
    ''' <summary>
    ''' A ToolStripComboBox wraps an ordinary ComboBox, reachable through its ComboBox property. Its
    ''' SelectedIndex is -1 while nothing is chosen, and it raises SelectedIndexChanged when the
    ''' index is set in code.
    ''' </summary>
    Friend WithEvents cboVersion As ToolStripComboBox
    Friend WithEvents MenuMain As MenuStrip
    Friend WithEvents msFile As ToolStripMenuItem
    ''' <summary>
    ''' A menu item's ShortcutKeys raise its Click only while the item is Enabled, so disabling the
    ''' item also turns off its shortcut.
    ''' </summary>
    Friend WithEvents msFileOpen As ToolStripMenuItem
    Friend WithEvents msFileOpenLast As ToolStripMenuItem
    Friend WithEvents msFileSave As ToolStripMenuItem
    Friend WithEvents msFileSaveAs As ToolStripMenuItem
    Friend WithEvents msFileClose As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents msFileText As ToolStripMenuItem
    Friend WithEvents msFileExcel As ToolStripMenuItem
    Friend WithEvents msFileSetup As ToolStripMenuItem
    Friend WithEvents msFilePreview As ToolStripMenuItem
    Friend WithEvents msFilePrint As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    ''' <summary>
    ''' Entries under this item live in its DropDownItems collection, and adding or removing entries
    ''' there changes the submenu the next time it opens.
    ''' </summary>
    Friend WithEvents msFileMru As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents msFileExit As ToolStripMenuItem
    Friend WithEvents msVersion As ToolStripMenuItem
    Friend WithEvents msVersionNew As ToolStripMenuItem
    Friend WithEvents msVersionRemove As ToolStripMenuItem
    Friend WithEvents msVersionOrder As ToolStripMenuItem
    Friend WithEvents msVersionCompare As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripSeparator
    Friend WithEvents msVersionAdd As ToolStripMenuItem
    Friend WithEvents msVersionSave As ToolStripMenuItem
    Friend WithEvents msModel As ToolStripMenuItem
    Friend WithEvents msModelBuild As ToolStripMenuItem
    Friend WithEvents msModelJoin As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As ToolStripSeparator
    Friend WithEvents msModelRun As ToolStripMenuItem
    Friend WithEvents msModelPartition As ToolStripMenuItem
    Friend WithEvents msReports As ToolStripMenuItem
    Friend WithEvents msReportsGeneral As ToolStripMenuItem
    Friend WithEvents msReportsBranch As ToolStripMenuItem
    Friend WithEvents msReportsGeometry As ToolStripMenuItem
    Friend WithEvents msReportsWaterQuality As ToolStripMenuItem
    Friend WithEvents msReportsMarshFlows As ToolStripMenuItem
    Friend WithEvents msReportsMarshLoads As ToolStripMenuItem
    Friend WithEvents msReportsWTFs As ToolStripMenuItem
    Friend WithEvents msReportsDecay As ToolStripMenuItem
    Friend WithEvents msReportsO2Inj As ToolStripMenuItem
    Friend WithEvents msReportsAll As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As ToolStripSeparator
    Friend WithEvents msReportsMultiple As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As ToolStripSeparator
    Friend WithEvents msReportsOptions As ToolStripMenuItem
    Friend WithEvents msHelp As ToolStripMenuItem
    Friend WithEvents msHelpWhatsThis As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As ToolStripSeparator
    Friend WithEvents msHelpIntroduction As ToolStripMenuItem
    Friend WithEvents msHelpProcedures As ToolStripMenuItem
    Friend WithEvents msHelpEPA1999 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As ToolStripSeparator
    Friend WithEvents msHelpTechSupport As ToolStripMenuItem
    Friend WithEvents msHelpVersionHistory As ToolStripMenuItem
    Friend WithEvents msHelpUpdates As ToolStripMenuItem
    Friend WithEvents msHelpAbout As ToolStripMenuItem
    Friend WithEvents ImageList32 As ImageList
    Friend WithEvents tsBtnCalc As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents msTools As ToolStripMenuItem
    Friend WithEvents msToolsCalculator As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents msToolsInterpolate As ToolStripMenuItem
    Friend WithEvents msToolsResTime As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents msToolsHAR03 As ToolStripMenuItem
    Friend WithEvents msHelpBrunswick As ToolStripMenuItem
    Friend WithEvents msHelpO2Dynamics As ToolStripMenuItem
    ''' <summary>
    ''' Starts at 0, which is also the index of the first item in a combo box. Until it is assigned,
    ''' a value of 0 cannot tell "first branch selected" apart from "nothing selected yet".
    ''' </summary>
    Dim LastSelectedIndex_Branch As Integer

End Class
