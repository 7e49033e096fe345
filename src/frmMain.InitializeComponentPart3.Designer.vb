Partial Class frmMain
    Inherits System.Windows.Forms.Form

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponentPart3()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
    Dim gS1 As C1.Chart.ElementSize = New C1.Chart.ElementSize
    TableLayoutPanel2.RowStyles.Add(New RowStyle())
    TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 70.0!))
    TableLayoutPanel2.RowStyles.Add(New RowStyle())
    TableLayoutPanel2.Size = New Size(781, 433)
    TableLayoutPanel2.TabIndex = 0
    '
    'Panel3
    '
    Panel3.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
    Panel3.AutoSize = True
    Panel3.Controls.Add(Me.btnAddO2)
    Panel3.Controls.Add(Me.btnDeleteO2)
    Panel3.Location = New System.Drawing.Point(3, 3)
    Panel3.Name = "Panel3"
    Panel3.Size = New Size(775, 36)
    Panel3.TabIndex = 0
    '
    'btnAddO2
    '
    Me.HelpProvider.SetHelpString(Me.btnAddO2, resources.GetString("btnAddO2.HelpString"))
    Me.btnAddO2.Location = New System.Drawing.Point(4, 4)
    Me.btnAddO2.Name = "btnAddO2"
    Me.HelpProvider.SetShowHelp(Me.btnAddO2, True)
    Me.btnAddO2.Size = New Size(124, 29)
    Me.btnAddO2.TabIndex = 0
    Me.btnAddO2.Text = "&Add Facility..."
    Me.btnAddO2.UseVisualStyleBackColor = True
    '
    'btnDeleteO2
    '
    Me.HelpProvider.SetHelpString(Me.btnDeleteO2, "Delete the currently selected Segment in the grid below.\n\nYou ca" & _
            "n also use the 'Network Diagram' tab to graphically delete Segments.")
    Me.btnDeleteO2.Location = New System.Drawing.Point(136, 4)
    Me.btnDeleteO2.Name = "btnDeleteO2"
    Me.HelpProvider.SetShowHelp(Me.btnDeleteO2, True)
    Me.btnDeleteO2.Size = New Size(124, 29)
    Me.btnDeleteO2.TabIndex = 1
    Me.btnDeleteO2.Text = "&Delete Facility..."
    '
    'Panel4
    '
    Panel4.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
    Panel4.AutoSize = True
    Panel4.Controls.Add(Me.picO2Bad)
    Panel4.Controls.Add(Me.lblSumO2)
    Panel4.Controls.Add(Me.picO2Good)
    Panel4.Location = New System.Drawing.Point(3, 406)
    Panel4.Name = "Panel4"
    Panel4.Size = New Size(775, 23)
    Panel4.TabIndex = 4
    '
    'picO2Bad
    '
    Me.HelpProvider.SetHelpString(Me.picO2Bad, "This icon tells you at a glance whether your model structure is valid.")
    Me.picO2Bad.Image = CType(resources.GetObject("picO2Bad.Image"), Image)
    Me.picO2Bad.Location = New System.Drawing.Point(4, 4)
    Me.picO2Bad.Name = "picO2Bad"
    Me.HelpProvider.SetShowHelp(Me.picO2Bad, True)
    Me.picO2Bad.Size = New Size(16, 16)
    Me.picO2Bad.SizeMode = PictureBoxSizeMode.AutoSize
    Me.picO2Bad.TabIndex = 11
    Me.picO2Bad.TabStop = False
    Me.ToolTip.SetToolTip(Me.picO2Bad, "The percentages in the segment distribution to not total to 100; please check yo" & _
            "ur input.")
    Me.picO2Bad.Visible = False
    '
    'lblSumO2
    '
    Me.lblSumO2.AutoSize = True
    Me.lblSumO2.Location = New System.Drawing.Point(30, 7)
    Me.lblSumO2.Name = "lblSumO2"
    Me.lblSumO2.Size = New Size(219, 15)
    Me.lblSumO2.TabIndex = 0
    Me.lblSumO2.Text = "Sum of all percentages entered above = "
    '
    'picO2Good
    '
    Me.HelpProvider.SetHelpString(Me.picO2Good, "This icon tells you at a glance whether your model structure is valid.")
    Me.picO2Good.Image = CType(resources.GetObject("picO2Good.Image"), Image)
    Me.picO2Good.Location = New System.Drawing.Point(4, 4)
    Me.picO2Good.Name = "picO2Good"
    Me.HelpProvider.SetShowHelp(Me.picO2Good, True)
    Me.picO2Good.Size = New Size(16, 16)
    Me.picO2Good.SizeMode = PictureBoxSizeMode.AutoSize
    Me.picO2Good.TabIndex = 12
    Me.picO2Good.TabStop = False
    Me.ToolTip.SetToolTip(Me.picO2Good, "Your model structure is correct. Good job!")
    '
    'fgO2Segments
    '
    fgO2Segments.ColumnInfo = resources.GetString("fgO2Segments.ColumnInfo")
    Me.fgO2Segments.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.ContainsString
    Me.fgO2Segments.ColumnPickerInfo.ShowColumnMenuItem = False
    Me.fgO2Segments.ColumnPickerInfo.ShowToolButton = False
    fgO2Segments.Dock = DockStyle.Fill
    fgO2Segments.Font = New Drawing.Font("Segoe UI", 9.0!, FontStyle.Regular, GraphicsUnit.Point)
    Me.HelpProvider.SetHelpString(Me.fgO2Segments, resources.GetString("fgO2Segments.HelpString"))
    Me.fgO2Segments.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
    Me.fgO2Segments.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
    Me.fgO2Segments.Location = New Drawing.Point(3, 171)
    Me.fgO2Segments.Name = "fgO2Segments"
    Me.HelpProvider.SetShowHelp(Me.fgO2Segments, True)
    Me.fgO2Segments.Size = New Size(775, 229)
    fgO2Segments.StyleInfo = resources.GetString("fgO2Segments.StyleInfo")
    Me.fgO2Segments.TabIndex = 3
    Me.fgO2Segments.UseCompatibleTextRendering = False
    '
    'fgO2
    '
    fgO2.ColumnInfo = resources.GetString("fgO2.ColumnInfo")
    Me.fgO2.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.ContainsString
    Me.fgO2.ColumnPickerInfo.ShowColumnMenuItem = False
    Me.fgO2.ColumnPickerInfo.ShowToolButton = False
    fgO2.Dock = DockStyle.Fill
    fgO2.Font = New Drawing.Font("Segoe UI", 9.0!, FontStyle.Regular, GraphicsUnit.Point)
    Me.HelpProvider.SetHelpString(Me.fgO2, resources.GetString("fgO2.HelpString"))
    Me.fgO2.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
    Me.fgO2.Location = New Drawing.Point(3, 45)
    Me.fgO2.Name = "fgO2"
    Me.HelpProvider.SetShowHelp(Me.fgO2, True)
    Me.fgO2.Size = New Size(775, 95)
    fgO2.StyleInfo = resources.GetString("fgO2.StyleInfo")
    Me.fgO2.TabIndex = 1
    Me.fgO2.UseCompatibleTextRendering = False
    '
    'Label6
    '
    Label6.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
    Label6.BorderStyle = BorderStyle.Fixed3D
    Label6.Font = New Drawing.Font("Segoe UI", 8.25!, FontStyle.Underline, GraphicsUnit.Point)
    Label6.Location = New Drawing.Point(3, 143)
    Label6.Name = "Label6"
    Label6.Size = New Size(775, 25)
    Label6.TabIndex = 2
    Label6.Text = "Distribution of Discharge from Selected Oxygen Injection Facility:"
    Label6.TextAlign = ContentAlignment.MiddleCenter
    '
    'tpStandards
    '
    tpStandards.Controls.Add(Me.TableLayoutPanel3)
    tpStandards.Controls.Add(Me.btnImportStd)
    tpStandards.Location = New Drawing.Point(4, 4)
    tpStandards.Name = "tpStandards"
    tpStandards.Padding = New Padding(0, 0, 0, 32)
    tpStandards.Size = New Size(781, 433)
    tpStandards.TabIndex = 8
    tpStandards.Text = "Standards"
    tpStandards.UseVisualStyleBackColor = True
    '
    'TableLayoutPanel3
    '
    Me.TableLayoutPanel3.ColumnCount = 1
    Me.TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
    Me.TableLayoutPanel3.Controls.Add(Me.Panel5, 0, 2)
    Me.TableLayoutPanel3.Controls.Add(Me.lblDOStandardsMethod, 0, 1)
    Me.TableLayoutPanel3.Controls.Add(Me.fgStandards, 0, 0)
    Me.TableLayoutPanel3.Dock = DockStyle.Fill
    Me.TableLayoutPanel3.Location = New Drawing.Point(0, 0)
    Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
    Me.TableLayoutPanel3.RowCount = 3
    Me.TableLayoutPanel3.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
    Me.TableLayoutPanel3.RowStyles.Add(New RowStyle())
    Me.TableLayoutPanel3.RowStyles.Add(New RowStyle())
    Me.TableLayoutPanel3.Size = New Size(781, 433)
    Me.TableLayoutPanel3.TabIndex = 0
    '
    'Panel5
    '
    Panel5.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
    Panel5.AutoSize = True
    Panel5.AutoSizeMode = AutoSizeMode.GrowAndShrink
    Panel5.Controls.Add(Me.lblNotes)
    Panel5.Controls.Add(Me.txtNotes)
    Panel5.Location = New Drawing.Point(3, 404)
    Panel5.Name = "Panel5"
    Panel5.Size = New Size(775, 26)
    Panel5.TabIndex = 2
    '
    'lblNotes
    '
    Me.lblNotes.AutoSize = True
    Me.lblNotes.Location = New Drawing.Point(0, 5)
    Me.lblNotes.Name = "lblNotes"
    Me.lblNotes.Size = New Size(107, 15)
    Me.lblNotes.TabIndex = 0
    Me.lblNotes.Text = "&DO Std. Comment:"
    '
    'txtNotes
    '
    Me.txtNotes.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
    Me.HelpProvider.SetHelpString(Me.txtNotes, resources.GetString("txtNotes.HelpString"))
    Me.txtNotes.Location = New Drawing.Point(121, 0)
    Me.txtNotes.Name = "txtNotes"
    Me.HelpProvider.SetShowHelp(Me.txtNotes, True)
    Me.txtNotes.Size = New Size(651, 23)
    Me.txtNotes.TabIndex = 1
    '
    'lblDOStandardsMethod
    '
    Me.lblDOStandardsMethod.AutoSize = True
    Me.lblDOStandardsMethod.Location = New Drawing.Point(3, 386)
    Me.lblDOStandardsMethod.Name = "lblDOStandardsMethod"
    Me.lblDOStandardsMethod.Size = New Size(127, 15)
    Me.lblDOStandardsMethod.TabIndex = 1
    Me.lblDOStandardsMethod.Text = "DO Standards Method:"
    Me.lblDOStandardsMethod.TextAlign = ContentAlignment.MiddleLeft
    '
    'fgStandards
    '
    Me.fgStandards.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom) _
                Or AnchorStyles.Left) _
                Or AnchorStyles.Right, AnchorStyles)
    fgStandards.ColumnInfo = "0,0,0,0,0,90,Columns:"
    Me.fgStandards.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.ContainsString
    Me.fgStandards.ColumnPickerInfo.ShowColumnMenuItem = False
    Me.fgStandards.ColumnPickerInfo.ShowToolButton = False
    fgStandards.Font = New Drawing.Font("Segoe UI", 9.0!, FontStyle.Regular, GraphicsUnit.Point)
    Me.HelpProvider.SetHelpString(Me.fgStandards, resources.GetString("fgStandards.HelpString"))
    Me.fgStandards.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
    Me.fgStandards.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
    Me.fgStandards.Location = New Drawing.Point(3, 3)
    Me.fgStandards.Name = "fgStandards"
    Me.HelpProvider.SetShowHelp(Me.fgStandards, True)
    Me.fgStandards.Size = New Size(775, 380)
    fgStandards.StyleInfo = resources.GetString("fgStandards.StyleInfo")
    Me.fgStandards.TabIndex = 0
    Me.fgStandards.UseCompatibleTextRendering = False
    '
    'btnImportStd
    '
    Me.btnImportStd.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
    Me.HelpProvider.SetHelpString(Me.btnImportStd, resources.GetString("btnImportStd.HelpString"))
    Me.btnImportStd.Location = New Drawing.Point(634, 405)
    Me.btnImportStd.Name = "btnImportStd"
    Me.HelpProvider.SetShowHelp(Me.btnImportStd, True)
    Me.btnImportStd.Size = New Size(144, 25)
    Me.btnImportStd.TabIndex = 1
    Me.btnImportStd.Text = "&Import Natural DO..."
    '
    'chkSegmentNumbers
    '
    Me.chkSegmentNumbers.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
    Me.chkSegmentNumbers.AutoSize = True
    Me.HelpProvider.SetHelpString(Me.chkSegmentNumbers, "Check this to display Segment numbers next to the computed data points.")
    Me.chkSegmentNumbers.Location = New Drawing.Point(3, 514)
    Me.chkSegmentNumbers.Name = "chkSegmentNumbers"
    Me.HelpProvider.SetShowHelp(Me.chkSegmentNumbers, True)
    Me.chkSegmentNumbers.Size = New Size(95, 19)
    Me.chkSegmentNumbers.TabIndex = 5
    Me.chkSegmentNumbers.Text = "&Segment No."
    Me.ToolTip.SetToolTip(Me.chkSegmentNumbers, "Display Segment numbers next to data points")
    '
    'chkLegend
    '
    Me.chkLegend.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
    Me.chkLegend.AutoSize = True
    Me.HelpProvider.SetHelpString(Me.chkLegend, "Check this box to display a legend on the chart above.")
    Me.chkLegend.Location = New Drawing.Point(728, 514)
    Me.chkLegend.Name = "chkLegend"
    Me.HelpProvider.SetShowHelp(Me.chkLegend, True)
    Me.chkLegend.Size = New Size(97, 19)
    Me.chkLegend.TabIndex = 6
    Me.chkLegend.Text = "Show &Legend"
    Me.ToolTip.SetToolTip(Me.chkLegend, "Display Segment numbers next to data points")
    '
    'cboProfileCat
    '
    Me.cboProfileCat.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
    Me.cboProfileCat.DropDownStyle = ComboBoxStyle.DropDownList
    Me.HelpProvider.SetHelpString(Me.cboProfileCat, "There are many parameters that you can graph. Select the one you want to display i" & _
            "n the graph below.")
    Me.cboProfileCat.Location = New Drawing.Point(104, 32)
    Me.cboProfileCat.MaxDropDownItems = 9
    Me.cboProfileCat.Name = "cboProfileCat"
    Me.HelpProvider.SetShowHelp(Me.cboProfileCat, True)
    Me.cboProfileCat.Size = New Size(721, 23)
    Me.cboProfileCat.TabIndex = 3
    '
    'cboBranchProfile
    '
    Me.cboBranchProfile.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
    Me.cboBranchProfile.DropDownStyle = ComboBoxStyle.DropDownList
    Me.HelpProvider.SetHelpString(Me.cboBranchProfile, "This is a list of all branches defined for the system. When you select a differen" & _
            "t branch, all the settings for that branch are displayed in the tabbed pages bel" & _
            "ow.")
    Me.cboBranchProfile.Location = New Drawing.Point(104, 3)
    Me.cboBranchProfile.Name = "cboBranchProfile"
    Me.HelpProvider.SetShowHelp(Me.cboBranchProfile, True)
    Me.cboBranchProfile.Size = New Size(721, 23)
    Me.cboBranchProfile.TabIndex = 1
    '
    'chkSegmentName
    '
    Me.chkSegmentName.Dock = DockStyle.Bottom
    Me.HelpProvider.SetHelpString(Me.chkSegmentName, "Check this to display Segment numbers next to the computed data points.")
    Me.chkSegmentName.Location = New Drawing.Point(0, 491)
    Me.chkSegmentName.Name = "chkSegmentName"
    Me.HelpProvider.SetShowHelp(Me.chkSegmentName, True)
    Me.chkSegmentName.Size = New Size(477, 29)
    Me.chkSegmentName.TabIndex = 2
    Me.chkSegmentName.Text = "&Segment Names"
    Me.ToolTip.SetToolTip(Me.chkSegmentName, "Display Segment numbers next to data points")
    '
    'btnCheck
    '
    Me.btnCheck.Anchor = AnchorStyles.Top Or AnchorStyles.Right
    Me.btnCheck.AutoSize = True
    Me.HelpProvider.SetHelpString(Me.btnCheck, "Click this to have GaEst check the validity of your model's structure.")
    Me.btnCheck.Location = New Drawing.Point(399, 0)
    Me.btnCheck.Name = "btnCheck"
    Me.HelpProvider.SetShowHelp(Me.btnCheck, True)
    Me.btnCheck.Size = New Size(67, 25)
    Me.btnCheck.TabIndex = 1
    Me.btnCheck.Text = "&Check..."
    Me.ToolTip.SetToolTip(Me.btnCheck, "Check validity of model structure")
    '
    'vsNetwork
    '
    Me.vsNetwork.Dock = DockStyle.Right
    Me.HelpProvider.SetHelpString(Me.vsNetwork, "Scroll the network diagram using this scrollbar.")
    Me.vsNetwork.Location = New Drawing.Point(477, 28)
    Me.vsNetwork.Name = "vsNetwork"
    Me.HelpProvider.SetShowHelp(Me.vsNetwork, True)
    Me.vsNetwork.Size = New Size(20, 492)
    Me.vsNetwork.TabIndex = 3
    '
    'tbNetwork
    '
    Me.tbNetwork.GripStyle = ToolStripGripStyle.Hidden
    Me.HelpProvider.SetHelpString(Me.tbNetwork, resources.GetString("tbNetwork.HelpString"))
    Me.tbNetwork.ImageList = Me.ImageList
    Me.tbNetwork.Items.AddRange(New ToolStripItem() {Me.tbBtnAddBranch, Me.tbBtnDeleteBranch, Me.tbBtnAppendSegments, Me.tbBtnSep5, Me.tbBtnInsertSegment, Me.tbBtnDeleteSegment, Me.tbBtnSep6, Me.tbBtnCopyNetwork})
    Me.tbNetwork.Location = New Drawing.Point(0, 0)
    Me.tbNetwork.Name = "tbNetwork"
    Me.tbNetwork.Padding = New Padding(0, 0, 1, 5)
    Me.HelpProvider.SetShowHelp(Me.tbNetwork, True)
    Me.tbNetwork.Size = New Size(497, 28)
    Me.tbNetwork.TabIndex = 0
    '
    'tbBtnAddBranch
    '
    Me.tbBtnAddBranch.ImageIndex = 16
    Me.tbBtnAddBranch.Name = "tbBtnAddBranch"
    Me.tbBtnAddBranch.Size = New Drawing.Size(23, 20)
    Me.tbBtnAddBranch.Tag = "Add Branch"
    Me.tbBtnAddBranch.ToolTipText = "Add Branch"
    '
    'tbBtnDeleteBranch
    '
    Me.tbBtnDeleteBranch.ImageIndex = 19
    Me.tbBtnDeleteBranch.Name = "tbBtnDeleteBranch"
    Me.tbBtnDeleteBranch.Size = New Drawing.Size(23, 20)
    Me.tbBtnDeleteBranch.Tag = "Delete Branch"
    Me.tbBtnDeleteBranch.ToolTipText = "Delete Branch"
    '
    'tbBtnAppendSegments
    '
    Me.tbBtnAppendSegments.ImageIndex = 18
    Me.tbBtnAppendSegments.Name = "tbBtnAppendSegments"
    Me.tbBtnAppendSegments.Size = New Drawing.Size(23, 20)
    Me.tbBtnAppendSegments.Tag = "Append Segments"
    Me.tbBtnAppendSegments.ToolTipText = "Append Segments"
    '
    'tbBtnSep5
    '
    Me.tbBtnSep5.Name = "tbBtnSep5"
    Me.tbBtnSep5.Size = New Drawing.Size(6, 23)
    '
    'tbBtnInsertSegment
    '
    Me.tbBtnInsertSegment.ImageIndex = 17
    Me.tbBtnInsertSegment.Name = "tbBtnInsertSegment"
    Me.tbBtnInsertSegment.Size = New Drawing.Size(23, 20)
    Me.tbBtnInsertSegment.Tag = "Insert Segment"
    Me.tbBtnInsertSegment.ToolTipText = "Insert Segment"
    '
    'tbBtnDeleteSegment
    '
    Me.tbBtnDeleteSegment.ImageIndex = 20
    Me.tbBtnDeleteSegment.Name = "tbBtnDeleteSegment"
    Me.tbBtnDeleteSegment.Size = New Drawing.Size(23, 20)
    Me.tbBtnDeleteSegment.Tag = "Delete Segment"
    Me.tbBtnDeleteSegment.ToolTipText = "Delete Segment"
    '
    'tbBtnSep6
    '
    Me.tbBtnSep6.Name = "tbBtnSep6"
    Me.tbBtnSep6.Size = New Drawing.Size(6, 23)
    '
    'tbBtnCopyNetwork
    '
    Me.tbBtnCopyNetwork.ImageIndex = 5
    Me.tbBtnCopyNetwork.Name = "tbBtnCopyNetwork"
    Me.tbBtnCopyNetwork.Size = New Drawing.Size(23, 20)
    Me.tbBtnCopyNetwork.Tag = "Copy"
    Me.tbBtnCopyNetwork.ToolTipText = "Copy Network to Clipboard"
    '
    'cboSegmentProp
    '
    Me.cboSegmentProp.Dock = DockStyle.Top
    Me.cboSegmentProp.DropDownStyle = ComboBoxStyle.DropDownList
    Me.HelpProvider.SetHelpString(Me.cboSegmentProp, resources.GetString("cboSegmentProp.HelpString"))
    Me.cboSegmentProp.ItemHeight = 15
    Me.cboSegmentProp.Location = New Drawing.Point(0, 0)
    Me.cboSegmentProp.Name = "cboSegmentProp"
    Me.HelpProvider.SetShowHelp(Me.cboSegmentProp, True)
    Me.cboSegmentProp.Size = New Size(308, 23)
    Me.cboSegmentProp.TabIndex = 0
    '
    'lvFileList
    '
    Me.lvFileList.AllowDrop = True
    Me.lvFileList.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
    Me.lvFileList.ContextMenuStrip = Me.ContextMenuOtherFiles
    Me.HelpProvider.SetHelpString(Me.lvFileList, resources.GetString("lvFileList.HelpString"))
    Me.lvFileList.LargeImageList = Me.ilLargeIcons
    Me.lvFileList.Location = New Drawing.Point(10, 77)
    Me.lvFileList.Name = "lvFileList"
    Me.HelpProvider.SetShowHelp(Me.lvFileList, True)
    Me.lvFileList.Size = New Size(807, 437)
    Me.lvFileList.SmallImageList = Me.ilSmallIcons
    Me.lvFileList.TabIndex = 2
    Me.lvFileList.UseCompatibleStateImageBehavior = False
    '
    'ContextMenuOtherFiles
    '
    Me.ContextMenuOtherFiles.Items.AddRange(New ToolStripItem() {Me.mnuOtherOpen, Me.mnuSep16, Me.mnuOtherAdd, Me.mnuOtherRemove})
    Me.ContextMenuOtherFiles.Name = "ContextMenuOtherFiles"
    Me.ContextMenuOtherFiles.Size = New Drawing.Size(176, 76)
    '
    'mnuOtherOpen
    '
    Me.mnuOtherOpen.Font = New Drawing.Font("Segoe UI", 9.0!, FontStyle.Bold, GraphicsUnit.Point)
    Me.mnuOtherOpen.Name = "mnuOtherOpen"
    Me.mnuOtherOpen.Size = New Drawing.Size(175, 22)
    Me.mnuOtherOpen.Text = "&Open File..."
    '
    'mnuSep16
    '
    Me.mnuSep16.Name = "mnuSep16"
    Me.mnuSep16.Size = New Drawing.Size(172, 6)
    '
    'mnuOtherAdd
    '
    Me.mnuOtherAdd.Name = "mnuOtherAdd"
    Me.mnuOtherAdd.ShortcutKeys = CType((Keys.Control Or Keys.Insert), Keys)
    Me.mnuOtherAdd.Size = New Drawing.Size(175, 22)
    Me.mnuOtherAdd.Text = "&Add File..."
    '
    'mnuOtherRemove
    '
    Me.mnuOtherRemove.Name = "mnuOtherRemove"
    Me.mnuOtherRemove.ShortcutKeys = CType(Keys.Delete, Keys)
    Me.mnuOtherRemove.Size = New Drawing.Size(175, 22)
    Me.mnuOtherRemove.Text = "&Remove File"
    '
    'ilLargeIcons
    '
    Me.ilLargeIcons.ColorDepth = ColorDepth.Depth8Bit
    Me.ilLargeIcons.ImageSize = New Drawing.Size(32, 32)
    Me.ilLargeIcons.TransparentColor = Drawing.Color.Transparent
    '
    'ilSmallIcons
    '
    Me.ilSmallIcons.ColorDepth = ColorDepth.Depth8Bit
    Me.ilSmallIcons.ImageSize = New Drawing.Size(16, 16)
    Me.ilSmallIcons.TransparentColor = Drawing.Color.Transparent
    '
    'Label10
    '
    Label10.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
    Label10.BackColor = SystemColors.Info
    Me.HelpProvider.SetHelpString(Label10, "These are instructions on how to use the 'Other Project Files' tab.")
    Label10.Location = New Drawing.Point(10, 10)
    Label10.Name = "Label10"
    Me.HelpProvider.SetShowHelp(Label10, True)
    Label10.Size = New Size(807, 39)
    Label10.TabIndex = 0
    Label10.Text = "Drag and drop your favorite files from Windows Explorer to the list below (or brow" & _
        "se by clicking the Open icon); double-click on the file to launch the associated " & _
        "application and load the file."
    Label10.TextAlign = ContentAlignment.MiddleLeft
    '
    'tbProjectFiles
    '
    Me.tbProjectFiles.Dock = DockStyle.None
    Me.tbProjectFiles.GripStyle = ToolStripGripStyle.Hidden
    Me.HelpProvider.SetHelpString(Me.tbProjectFiles, resources.GetString("tbProjectFiles.HelpString"))
    Me.tbProjectFiles.ImageList = Me.ImageList
    Me.tbProjectFiles.Items.AddRange(New ToolStripItem() {Me.tbBtnProjAdd, Me.tbBtnProjRemove, Me.tbBtnProjSep1, Me.tbBtnProjOpen, Me.tbBtnProjSep2, Me.tbBtnProjLgIcons, Me.tbBtnProjSmIcons, Me.tbBtnProjList})
    Me.tbProjectFiles.LayoutStyle = ToolStripLayoutStyle.HorizontalStackWithOverflow
    Me.tbProjectFiles.Location = New Drawing.Point(10, 49)
    Me.tbProjectFiles.Name = "tbProjectFiles"
    Me.HelpProvider.SetShowHelp(Me.tbProjectFiles, True)
    Me.tbProjectFiles.Size = New Size(153, 25)
    Me.tbProjectFiles.TabIndex = 1
    '
    'tbBtnProjAdd
    '
    Me.tbBtnProjAdd.ImageIndex = 1
    Me.tbBtnProjAdd.Name = "tbBtnProjAdd"
    Me.tbBtnProjAdd.Size = New Drawing.Size(23, 22)
    Me.tbBtnProjAdd.Tag = "Add"
    Me.tbBtnProjAdd.ToolTipText = "Add file to list (also drag and drop)"
    '
    'tbBtnProjRemove
    '
    Me.tbBtnProjRemove.ImageIndex = 3
    Me.tbBtnProjRemove.Name = "tbBtnProjRemove"
    Me.tbBtnProjRemove.Size = New Drawing.Size(23, 22)
    Me.tbBtnProjRemove.Tag = "Remove"
    Me.tbBtnProjRemove.ToolTipText = "Remove file from list (will not delete file)"
    '
    'tbBtnProjSep1
    '
    Me.tbBtnProjSep1.Name = "tbBtnProjSep1"
    Me.tbBtnProjSep1.Size = New Drawing.Size(6, 25)
    '
    'tbBtnProjOpen
    '
    Me.tbBtnProjOpen.ImageIndex = 7
    Me.tbBtnProjOpen.Name = "tbBtnProjOpen"
    Me.tbBtnProjOpen.Size = New Drawing.Size(23, 22)
    Me.tbBtnProjOpen.Tag = "Open"
    Me.tbBtnProjOpen.ToolTipText = "Open selected file using associated application (also double-click)"
    '
    'tbBtnProjSep2
    '
    Me.tbBtnProjSep2.Name = "tbBtnProjSep2"
    Me.tbBtnProjSep2.Size = New Drawing.Size(6, 25)
    '
    'tbBtnProjLgIcons
    '
    Me.tbBtnProjLgIcons.ImageIndex = 11
    Me.tbBtnProjLgIcons.Name = "tbBtnProjLgIcons"
    Me.tbBtnProjLgIcons.Size = New Drawing.Size(23, 22)
    Me.tbBtnProjLgIcons.Tag = "LgIcons"
    Me.tbBtnProjLgIcons.ToolTipText = "Display as large icons"
    '
    'tbBtnProjSmIcons
    '
    Me.tbBtnProjSmIcons.ImageIndex = 12
    Me.tbBtnProjSmIcons.Name = "tbBtnProjSmIcons"
    Me.tbBtnProjSmIcons.Size = New Drawing.Size(23, 22)
    Me.tbBtnProjSmIcons.Tag = "SmIcons"
    Me.tbBtnProjSmIcons.ToolTipText = "Display as small icons"
    '
    'tbBtnProjList
    '
    Me.tbBtnProjList.ImageIndex = 13
    Me.tbBtnProjList.Name = "tbBtnProjList"
    Me.tbBtnProjList.Size = New Drawing.Size(23, 22)
    Me.tbBtnProjList.Tag = "List"
    Me.tbBtnProjList.ToolTipText = "Display as list"
    '
    'TabMain
    '
    Me.TabMain.Controls.Add(Me.tpGeneral)
    Me.TabMain.Controls.Add(Me.tpModelSettings)
    Me.TabMain.Controls.Add(Me.tpBranch)
    Me.TabMain.Controls.Add(Me.tpNetwork)
    Me.TabMain.Controls.Add(Me.tpProfile)
    Me.TabMain.Controls.Add(Me.tpProject)
    Me.TabMain.Dock = DockStyle.Fill
    Me.HelpProvider.SetHelpString(Me.TabMain, resources.GetString("TabMain.HelpString"))
    Me.TabMain.HotTrack = True
    Me.TabMain.ImageList = Me.ImageList32
    Me.TabMain.ItemSize = New Drawing.Size(130, 35)
    Me.TabMain.Location = New Drawing.Point(0, 49)
    Me.TabMain.Name = "TabMain"
    Me.TabMain.SelectedIndex = 0
    Me.HelpProvider.SetShowHelp(Me.TabMain, True)
    Me.TabMain.Size = New Size(836, 579)
    Me.TabMain.TabIndex = 2
    '
    'tpGeneral
    '
    Me.tpGeneral.Controls.Add(Me.TableLayoutPanel14)
    Me.tpGeneral.Controls.Add(Me.ProgressBar)
    Me.tpGeneral.Controls.Add(Me.chtGrid)
    Me.tpGeneral.ForeColor = SystemColors.ControlText
    Me.tpGeneral.ImageIndex = 0
    Me.tpGeneral.Location = New Drawing.Point(4, 39)
    Me.tpGeneral.Name = "tpGeneral"
    Me.tpGeneral.Size = New Size(828, 536)
    Me.tpGeneral.TabIndex = 0
    Me.tpGeneral.Text = " Description "
    Me.tpGeneral.UseVisualStyleBackColor = True
    '
    'TableLayoutPanel14
    '
    Me.TableLayoutPanel14.ColumnCount = 1
    Me.TableLayoutPanel14.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
    Me.TableLayoutPanel14.Controls.Add(Me.Panel10, 0, 1)
    Me.TableLayoutPanel14.Controls.Add(Me.GroupBox1, 0, 0)
    Me.TableLayoutPanel14.Dock = DockStyle.Fill
    Me.TableLayoutPanel14.Location = New Drawing.Point(0, 0)
    Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
    Me.TableLayoutPanel14.RowCount = 2
    Me.TableLayoutPanel14.RowStyles.Add(New RowStyle())
    Me.TableLayoutPanel14.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
    Me.TableLayoutPanel14.Size = New Size(828, 536)
    Me.TableLayoutPanel14.TabIndex = 0
    '
    'Panel10
    '
    Panel10.Controls.Add(Me.Label28)
    Panel10.Controls.Add(Me.txtProjComments)
    Panel10.Dock = DockStyle.Fill
    Panel10.Location = New Drawing.Point(3, 206)
    Panel10.Name = "Panel10"
    Panel10.Size = New Size(822, 327)
    Panel10.TabIndex = 1
    '
    'Label28
    '
    Me.Label28.Location = New Drawing.Point(10, 4)
    Me.Label28.Name = "Label28"
    Me.Label28.Size = New Size(96, 39)
    Me.Label28.TabIndex = 0
    Me.Label28.Text = "&Additional Comments:"
    Me.Label28.TextAlign = ContentAlignment.MiddleLeft
    '
    'GroupBox1
    '
    GroupBox1.Controls.Add(Me.txtProjDesc1)
    GroupBox1.Controls.Add(Me.Label2)
    GroupBox1.Controls.Add(Me.txtProjName)
    GroupBox1.Controls.Add(Me.Label1)
    GroupBox1.Controls.Add(Me.txtProjDesc2)
    GroupBox1.Controls.Add(Me.txtProjDesc4)
    GroupBox1.Controls.Add(Me.txtProjDesc3)
    GroupBox1.Dock = DockStyle.Fill
    GroupBox1.Location = New Drawing.Point(3, 3)
    GroupBox1.Name = "GroupBox1"
    GroupBox1.Size = New Size(822, 197)
    GroupBox1.TabIndex = 0
    GroupBox1.TabStop = False
    GroupBox1.Text = "Model Name and Description"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New Drawing.Point(10, 73)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New Size(70, 15)
    Me.Label2.TabIndex = 2
    Me.Label2.Text = "&Description:"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New Drawing.Point(10, 33)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New Size(79, 15)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "Model &Name:"
    Me.Label1.TextAlign = ContentAlignment.MiddleLeft
    '
    'ProgressBar
    '
    Me.ProgressBar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
    ProgressBar.Location = New Drawing.Point(480, 505)
    ProgressBar.Name = "ProgressBar"
    Me.ProgressBar.Size = New Size(317, 20)
    Me.ProgressBar.TabIndex = 2
    Me.ProgressBar.Value = 50
    Me.ProgressBar.Visible = False
    '
    'chtGrid
    '
    Me.chtGrid.AnimationLoad.Direction = C1.Chart.AnimationDirection.Y
    Me.chtGrid.AnimationLoad.Duration = 400
    Me.chtGrid.AnimationLoad.Easing = C1.Chart.Easing.Linear
    Me.chtGrid.AnimationLoad.Type = C1.Chart.AnimationType.All
    Me.chtGrid.AnimationSettings = C1.Chart.AnimationSettings.None
    Me.chtGrid.AnimationUpdate.Duration = 400
    Me.chtGrid.AnimationUpdate.Easing = C1.Chart.Easing.Linear
    Me.chtGrid.AnimationUpdate.Type = C1.Chart.AnimationType.All
    Me.chtGrid.AxisX.AxisLine = True
    Me.chtGrid.AxisX.Chart = Me.chtGrid
    Me.chtGrid.AxisX.DataSource = Nothing
    Me.chtGrid.AxisX.GroupProvider = Nothing
    Me.chtGrid.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
    Me.chtGrid.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
    Me.chtGrid.AxisX.GroupVisibilityLevel = 0
    Me.chtGrid.AxisX.LabelMax = False
    Me.chtGrid.AxisX.LabelMin = False
    Me.chtGrid.AxisX.PlotAreaName = Nothing
    Me.chtGrid.AxisX.TimeUnit = C1.Chart.TimeUnits.Day
    Me.chtGrid.AxisY.AxisLine = False
    Me.chtGrid.AxisY.Chart = Me.chtGrid
    Me.chtGrid.AxisY.DataSource = Nothing
    Me.chtGrid.AxisY.GroupProvider = Nothing
    Me.chtGrid.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
    Me.chtGrid.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
    Me.chtGrid.AxisY.GroupVisibilityLevel = 0
    Me.chtGrid.AxisY.LabelMax = False
    Me.chtGrid.AxisY.LabelMin = False
    Me.chtGrid.AxisY.PlotAreaName = Nothing
    Me.chtGrid.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
    Me.chtGrid.BackColor = SystemColors.Window
    Me.chtGrid.ContextMenuStrip = Me.ContextMenuCht
    Me.chtGrid.DataLabel.Angle = 0
    Me.chtGrid.DataLabel.Border = False
    Me.chtGrid.DataLabel.ConnectingLine = False
    Me.chtGrid.DataLabel.Content = Nothing
    Me.chtGrid.DataLabel.ContentOptions = C1.Chart.ContentOptions.WordWrap
    Me.chtGrid.DataLabel.MaxAutoLabels = 100
    Me.chtGrid.DataLabel.MaxLines = 0
    Me.chtGrid.DataLabel.MaxWidth = 0
    Me.chtGrid.DataLabel.Offset = 0
    Me.chtGrid.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Hide
    Me.chtGrid.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OverlapDataPoints
    Me.chtGrid.DataLabel.Position = C1.Chart.LabelPosition.None
    Me.chtGrid.Font = New Drawing.Font("Segoe UI", 8.25!, FontStyle.Regular, GraphicsUnit.Point)
    Me.chtGrid.Legend.ItemMaxWidth = 0
    Me.chtGrid.Legend.Orientation = C1.Chart.Orientation.Auto
    Me.chtGrid.Legend.Position = C1.Chart.Position.Auto
    Me.chtGrid.Legend.Reversed = False
    Me.chtGrid.Legend.ScrollBars = C1.Chart.LegendScrollBars.Auto
    Me.chtGrid.Legend.TextWrapping = C1.Chart.TextWrapping.Auto
    Me.chtGrid.Legend.Title = Nothing
    Me.chtGrid.Location = New Drawing.Point(19, 305)
    Me.chtGrid.Margin = New Padding(10)
    Me.chtGrid.Name = "chtGrid"
    gS1.SizeType = C1.Chart.ElementSizeType.Percentage
    gS1.Value = 70.0R
    Me.chtGrid.Options.ClusterSize = gS1
    Me.chtGrid.PlotMargin = New Padding(0)
    Me.chtGrid.SelectedSeries = Nothing
    Me.chtGrid.SelectionStyle.StrokeColor = Drawing.Color.Red
    Me.chtGrid.Size = New Size(163, 128)
    Me.chtGrid.TabIndex = 1
    Me.chtGrid.ToolTip.Content = ""
    Me.chtGrid.Visible = False
    '
    'ContextMenuCht
    '
    Me.ContextMenuCht.Items.AddRange(New ToolStripItem() {Me.mnuReturn, Me.mnuSep17, Me.mnuCopy, Me.mnuPrint})
    Me.ContextMenuCht.Name = "ContextMenuCht"
    Me.ContextMenuCht.Size = New Drawing.Size(202, 76)
    '
    'mnuReturn
    '
    Me.mnuReturn.Font = New Drawing.Font("Segoe UI", 9.0!, FontStyle.Bold, GraphicsUnit.Point)
    Me.mnuReturn.Name = "mnuReturn"
    Me.mnuReturn.Size = New Drawing.Size(201, 22)
    Me.mnuReturn.Text = "&Return to Spreadsheet"
    '
    'mnuSep17
    '
    Me.mnuSep17.Name = "mnuSep17"
    Me.mnuSep17.Size = New Drawing.Size(198, 6)
    '
    'mnuCopy
    '
    Me.mnuCopy.Name = "mnuCopy"
    Me.mnuCopy.Size = New Drawing.Size(201, 22)
    Me.mnuCopy.Text = "&Copy"
    '
    'mnuPrint
    '
    Me.mnuPrint.Name = "mnuPrint"
    Me.mnuPrint.Size = New Drawing.Size(201, 22)
    Me.mnuPrint.Text = "&Print..."
    '
    'tpModelSettings
    '
    Me.tpModelSettings.Controls.Add(Me.TabModel)
    Me.tpModelSettings.ImageIndex = 2
    Me.tpModelSettings.Location = New Drawing.Point(4, 39)
    Me.tpModelSettings.Name = "tpModelSettings"
    Me.tpModelSettings.Padding = New Padding(8)
    Me.tpModelSettings.Size = New Size(828, 536)
    Me.tpModelSettings.TabIndex = 1
    Me.tpModelSettings.Text = "   Settings   "
    Me.tpModelSettings.UseVisualStyleBackColor = True
    '
    'TabModel
    '
    Me.TabModel.Alignment = TabAlignment.Bottom
    Me.TabModel.Controls.Add(Me.tpRunParameters)
    Me.TabModel.Controls.Add(Me.tpLandUse)
    Me.TabModel.Controls.Add(Me.tpThetas)
    Me.TabModel.Controls.Add(Me.tpScaleFactors)
    Me.TabModel.Controls.Add(Me.tpErrors)
    Me.TabModel.Dock = DockStyle.Fill
    Me.TabModel.Location = New Drawing.Point(8, 8)
    Me.TabModel.Name = "TabModel"
    Me.TabModel.SelectedIndex = 0
    Me.TabModel.Size = New Size(812, 520)
    Me.TabModel.TabIndex = 0
    '
    'tpRunParameters
    '
    Me.tpRunParameters.BackColor = Color.Transparent
    Me.tpRunParameters.Controls.Add(Me.pnlParameters)
    Me.tpRunParameters.Location = New Drawing.Point(4, 4)
    Me.tpRunParameters.Name = "tpRunParameters"
    Me.tpRunParameters.Size = New Size(804, 492)
    Me.tpRunParameters.TabIndex = 0
    Me.tpRunParameters.Text = "Run Parameters"
    Me.tpRunParameters.UseVisualStyleBackColor = True
    '
    'pnlParameters
    '
    Me.pnlParameters.Anchor = AnchorStyles.None
    Me.pnlParameters.Controls.Add(Me.txtDSRMile)
    Me.pnlParameters.Controls.Add(Me.Label21)
    Me.pnlParameters.Controls.Add(Me.GroupBox2)
    Me.pnlParameters.Controls.Add(Me.GroupBox16)
    Me.pnlParameters.Controls.Add(Me.GroupBox15)
    Me.pnlParameters.Controls.Add(Me.GroupBox13)
    Me.pnlParameters.Controls.Add(Me.grpSalConv)
    Me.pnlParameters.Controls.Add(Me.grpNH3Crit)
    Me.pnlParameters.Location = New Drawing.Point(56, 25)
    Me.pnlParameters.Name = "pnlParameters"
    Me.pnlParameters.Size = New Size(691, 462)
    Me.pnlParameters.TabIndex = 0
    '
    'Label21
    '
    Me.Label21.AutoSize = True
    Me.Label21.Location = New Drawing.Point(407, 427)
    Me.Label21.Name = "Label21"
    Me.Label21.Size = New Size(132, 15)
    Me.Label21.TabIndex = 6
    Me.Label21.Text = "Do&wnstream River Mile:"
    Me.Label21.TextAlign = ContentAlignment.MiddleRight
    '
    'GroupBox2
    '
    GroupBox2.Controls.Add(Me.chkLimitAlpha)
    GroupBox2.Controls.Add(Me.lblSubst1Name)
    GroupBox2.Controls.Add(Me.txtSubst1Name)
    GroupBox2.Controls.Add(Me.chkSOD)
    GroupBox2.Controls.Add(Me.chkPR)
    GroupBox2.Controls.Add(Me.chkNH3)
    GroupBox2.Controls.Add(Me.chkSubst1)
    GroupBox2.Controls.Add(Me.chkChloride)
    GroupBox2.Controls.Add(Me.chkCBOD2)
    GroupBox2.Location = New Drawing.Point(48, 10)
    GroupBox2.Name = "GroupBox2"
    GroupBox2.Size = New Size(336, 263)
    GroupBox2.TabIndex = 0
    GroupBox2.TabStop = False
    GroupBox2.Text = "Program Switches"
    '
    'lblSubst1Name
    '
    Me.lblSubst1Name.AutoSize = True
    Me.lblSubst1Name.Location = New Drawing.Point(54, 197)
    Me.lblSubst1Name.Name = "lblSubst1Name"
    Me.lblSubst1Name.Size = New Size(42, 15)
    Me.lblSubst1Name.TabIndex = 6
    Me.lblSubst1Name.Text = "N&ame:"
    Me.lblSubst1Name.TextAlign = ContentAlignment.MiddleRight
    '
    'tpLandUse
    '
    Me.tpLandUse.BackColor = Color.Transparent
    Me.tpLandUse.Controls.Add(Me.TableLayoutPanel10)
    Me.tpLandUse.Location = New Drawing.Point(4, 4)
    Me.tpLandUse.Name = "tpLandUse"
    Me.tpLandUse.Size = New Size(786, 490)
    Me.tpLandUse.TabIndex = 1
    Me.tpLandUse.Text = "Land Use"
    Me.tpLandUse.UseVisualStyleBackColor = True
    '
    'TableLayoutPanel10
    '
    Me.TableLayoutPanel10.ColumnCount = 1
    Me.TableLayoutPanel10.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
    Me.TableLayoutPanel10.Controls.Add(Me.fgLandUse, 0, 3)
    Me.TableLayoutPanel10.Controls.Add(Me.txtLandUseDesc, 0, 0)
    Me.TableLayoutPanel10.Controls.Add(Me.Panel9, 0, 1)
    Me.TableLayoutPanel10.Controls.Add(Me.Label20, 0, 2)
    Me.TableLayoutPanel10.Dock = DockStyle.Fill
    Me.TableLayoutPanel10.Location = New Drawing.Point(0, 0)
    Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
    Me.TableLayoutPanel10.RowCount = 4
    Me.TableLayoutPanel10.RowStyles.Add(New RowStyle(SizeType.Absolute, 123.0!))
    Me.TableLayoutPanel10.RowStyles.Add(New RowStyle())
    Me.TableLayoutPanel10.RowStyles.Add(New RowStyle())
    Me.TableLayoutPanel10.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
    Me.TableLayoutPanel10.Size = New Size(786, 490)
    Me.TableLayoutPanel10.TabIndex = 0
    '
    'fgLandUse
    '
    Me.fgLandUse.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom) _
                Or AnchorStyles.Left) _
                Or AnchorStyles.Right, AnchorStyles)
    fgLandUse.ColumnInfo = "10,1,0,0,0,90,Columns:"
    Me.fgLandUse.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.ContainsString
    Me.fgLandUse.ColumnPickerInfo.ShowColumnMenuItem = False
    Me.fgLandUse.ColumnPickerInfo.ShowToolButton = False
    fgLandUse.Font = New Drawing.Font("Segoe UI", 9.0!, FontStyle.Regular, GraphicsUnit.Point)
    Me.fgLandUse.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
    Me.fgLandUse.Location = New Drawing.Point(3, 178)
    Me.fgLandUse.Name = "fgLandUse"
    Me.fgLandUse.Size = New Size(780, 309)
    fgLandUse.StyleInfo = resources.GetString("fgLandUse.StyleInfo")
    Me.fgLandUse.TabIndex = 3
    Me.fgLandUse.UseCompatibleTextRendering = False
    '
    'Panel9
    '
    Panel9.AutoSize = True
    Panel9.Controls.Add(Me.txtRainfallIntensity)
    Panel9.Controls.Add(Me.Label9)
    Panel9.Dock = DockStyle.Fill
    Panel9.Location = New Drawing.Point(3, 126)
    Panel9.Name = "Panel9"
    Panel9.Size = New Size(780, 26)
    Panel9.TabIndex = 1
    '
    'txtRainfallIntensity
    '
    Me.txtRainfallIntensity.Location = New Drawing.Point(292, 0)
    Me.txtRainfallIntensity.Name = "txtRainfallIntensity"
    Me.txtRainfallIntensity.Size = New Size(76, 23)
    Me.txtRainfallIntensity.TabIndex = 0
    '
    'Label9
    '
    Me.Label9.AutoSize = True
    Me.Label9.Location = New Drawing.Point(4, 4)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New Size(262, 15)
    Me.Label9.TabIndex = 1
    Me.Label9.Text = "&Rainfall Intensity over Averaging Period (in/day):"
  End Sub

End Class
