Imports System.Text
Imports System.IO
Imports System.ComponentModel
Imports C1.Win.Chart
Imports System.Drawing.Drawing2D
Imports System.Resources
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim ChartElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(3, 155)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(302, 20)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "&Land Use Names and Runoff Coefficients:"
        '
        'tpThetas
        '
        Me.tpThetas.BackColor = System.Drawing.Color.Transparent
        Me.tpThetas.Controls.Add(Me.TableLayoutPanel11)
        Me.tpThetas.Location = New System.Drawing.Point(4, 4)
        Me.tpThetas.Name = "tpThetas"
        Me.tpThetas.Padding = New System.Windows.Forms.Padding(8)
        Me.tpThetas.Size = New System.Drawing.Size(786, 490)
        Me.tpThetas.TabIndex = 2
        Me.tpThetas.Text = "Rate Thetas"
        Me.tpThetas.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 1
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.fgKinetics, 0, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(770, 474)
        Me.TableLayoutPanel11.TabIndex = 0
        '
        'fgKinetics
        '
        Me.fgKinetics.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.fgKinetics.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.ByHeaderCaption
        Me.fgKinetics.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgKinetics.ColumnPickerInfo.ShowToolButton = False
        Me.fgKinetics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgKinetics.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpProvider.SetHelpString(Me.fgKinetics, "In this grid enter the desired rate theta factors that are used to convert kineti" &
        "c rates at 20 C to the computed water temperature being modeled.")
        Me.fgKinetics.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
        Me.fgKinetics.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgKinetics.Location = New System.Drawing.Point(3, 3)
        Me.fgKinetics.Name = "fgKinetics"
        Me.HelpProvider.SetShowHelp(Me.fgKinetics, True)
        Me.fgKinetics.Size = New System.Drawing.Size(764, 468)
        Me.fgKinetics.StyleInfo = resources.GetString("fgKinetics.StyleInfo")
        Me.fgKinetics.TabIndex = 0
        Me.fgKinetics.UseCompatibleTextRendering = False
        '
        'tpScaleFactors
        '
        Me.tpScaleFactors.BackColor = System.Drawing.Color.Transparent
        Me.tpScaleFactors.Controls.Add(Me.TableLayoutPanel12)
        Me.tpScaleFactors.Controls.Add(Me.lblScaleFactorWarning)
        Me.tpScaleFactors.Controls.Add(Me.btnResetAll)
        Me.tpScaleFactors.Location = New System.Drawing.Point(4, 4)
        Me.tpScaleFactors.Name = "tpScaleFactors"
        Me.tpScaleFactors.Padding = New System.Windows.Forms.Padding(8, 8, 8, 44)
        Me.tpScaleFactors.Size = New System.Drawing.Size(786, 490)
        Me.tpScaleFactors.TabIndex = 3
        Me.tpScaleFactors.Text = "Scale Factors"
        Me.tpScaleFactors.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.ColumnCount = 1
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.fgScaleFactors, 0, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(770, 474)
        Me.TableLayoutPanel12.TabIndex = 0
        '
        'fgScaleFactors
        '
        Me.fgScaleFactors.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.fgScaleFactors.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.ByHeaderCaption
        Me.fgScaleFactors.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgScaleFactors.ColumnPickerInfo.ShowToolButton = False
        Me.fgScaleFactors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgScaleFactors.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpProvider.SetHelpString(Me.fgScaleFactors, resources.GetString("fgScaleFactors.HelpString"))
        Me.fgScaleFactors.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
        Me.fgScaleFactors.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgScaleFactors.Location = New System.Drawing.Point(3, 3)
        Me.fgScaleFactors.Name = "fgScaleFactors"
        Me.HelpProvider.SetShowHelp(Me.fgScaleFactors, True)
        Me.fgScaleFactors.Size = New System.Drawing.Size(764, 468)
        Me.fgScaleFactors.StyleInfo = resources.GetString("fgScaleFactors.StyleInfo")
        Me.fgScaleFactors.TabIndex = 0
        Me.fgScaleFactors.UseCompatibleTextRendering = False
        '
        'lblScaleFactorWarning
        '
        Me.lblScaleFactorWarning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblScaleFactorWarning.Location = New System.Drawing.Point(10, 458)
        Me.lblScaleFactorWarning.Name = "lblScaleFactorWarning"
        Me.lblScaleFactorWarning.Size = New System.Drawing.Size(645, 20)
        Me.lblScaleFactorWarning.TabIndex = 1
        Me.lblScaleFactorWarning.Text = "Warning: ?? scale factors have non-default values."
        Me.lblScaleFactorWarning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnResetAll
        '
        Me.btnResetAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResetAll.Location = New System.Drawing.Point(663, 454)
        Me.btnResetAll.Name = "btnResetAll"
        Me.btnResetAll.Size = New System.Drawing.Size(115, 28)
        Me.btnResetAll.TabIndex = 2
        Me.btnResetAll.Text = "R&eset All"
        '
        'tpErrors
        '
        Me.tpErrors.BackColor = System.Drawing.Color.Transparent
        Me.tpErrors.Controls.Add(Me.TableLayoutPanel13)
        Me.tpErrors.Controls.Add(Me.btnReset)
        Me.tpErrors.Location = New System.Drawing.Point(4, 4)
        Me.tpErrors.Name = "tpErrors"
        Me.tpErrors.Padding = New System.Windows.Forms.Padding(0, 0, 0, 36)
        Me.tpErrors.Size = New System.Drawing.Size(786, 490)
        Me.tpErrors.TabIndex = 4
        Me.tpErrors.Text = "Errors/Warnings"
        Me.tpErrors.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 1
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.txtErrorDesc, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.GroupBox3, 0, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.frameOther, 0, 2)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 3
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(786, 490)
        Me.TableLayoutPanel13.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.fgBounds)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 68)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(780, 332)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "&Bounds Checking on Input and Computed Variables:"
        '
        'fgBounds
        '
        Me.fgBounds.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.fgBounds.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.ByHeaderCaption
        Me.fgBounds.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgBounds.ColumnPickerInfo.ShowToolButton = False
        Me.fgBounds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgBounds.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpProvider.SetHelpString(Me.fgBounds, "Errors are determined simply by comparing the computed value for the parameter wi" &
        "th the allowable lower and upper bounds.")
        Me.fgBounds.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
        Me.fgBounds.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgBounds.Location = New System.Drawing.Point(3, 19)
        Me.fgBounds.Name = "fgBounds"
        Me.HelpProvider.SetShowHelp(Me.fgBounds, True)
        Me.fgBounds.Size = New System.Drawing.Size(774, 310)
        Me.fgBounds.StyleInfo = resources.GetString("fgBounds.StyleInfo")
        Me.fgBounds.TabIndex = 0
        Me.fgBounds.UseCompatibleTextRendering = False
        '
        'frameOther
        '
        Me.frameOther.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frameOther.Controls.Add(Me.lstIntegrity)
        Me.frameOther.Location = New System.Drawing.Point(3, 406)
        Me.frameOther.Name = "frameOther"
        Me.frameOther.Size = New System.Drawing.Size(780, 81)
        Me.frameOther.TabIndex = 2
        Me.frameOther.TabStop = False
        Me.frameOther.Text = "&Other Warnings:"
        '
        'tpBranch
        '
        Me.tpBranch.Controls.Add(Me.Label7)
        Me.tpBranch.Controls.Add(Me.cboBranch)
        Me.tpBranch.Controls.Add(Me.TabBranch)
        Me.tpBranch.ImageIndex = 5
        Me.tpBranch.Location = New System.Drawing.Point(4, 39)
        Me.tpBranch.Name = "tpBranch"
        Me.tpBranch.Size = New System.Drawing.Size(828, 536)
        Me.tpBranch.TabIndex = 2
        Me.tpBranch.Text = " Branch/Seg "
        Me.tpBranch.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 15)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "&Branch:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpNetwork
        '
        Me.tpNetwork.Controls.Add(Me.PanelLeft)
        Me.tpNetwork.Controls.Add(Me.Splitter1)
        Me.tpNetwork.Controls.Add(Me.PanelRight)
        Me.tpNetwork.ImageIndex = 1
        Me.tpNetwork.Location = New System.Drawing.Point(4, 39)
        Me.tpNetwork.Name = "tpNetwork"
        Me.tpNetwork.Padding = New System.Windows.Forms.Padding(8)
        Me.tpNetwork.Size = New System.Drawing.Size(828, 536)
        Me.tpNetwork.TabIndex = 3
        Me.tpNetwork.Text = "  Network  "
        Me.tpNetwork.UseVisualStyleBackColor = True
        '
        'PanelLeft
        '
        Me.PanelLeft.Controls.Add(Me.picNetwork)
        Me.PanelLeft.Controls.Add(Me.chkSegmentName)
        Me.PanelLeft.Controls.Add(Me.btnCheck)
        Me.PanelLeft.Controls.Add(Me.picGreen)
        Me.PanelLeft.Controls.Add(Me.vsNetwork)
        Me.PanelLeft.Controls.Add(Me.tbNetwork)
        Me.PanelLeft.Controls.Add(Me.picRed)
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLeft.Location = New System.Drawing.Point(8, 8)
        Me.PanelLeft.Name = "PanelLeft"
        Me.PanelLeft.Size = New System.Drawing.Size(497, 520)
        Me.PanelLeft.TabIndex = 0
        '
        'picNetwork
        '
        Me.picNetwork.BackColor = System.Drawing.SystemColors.Window
        Me.picNetwork.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picNetwork.ContextMenuStrip = Me.ContextMenuNetwork
        Me.picNetwork.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpString(Me.picNetwork, resources.GetString("picNetwork.HelpString"))
        Me.picNetwork.Location = New System.Drawing.Point(0, 28)
        Me.picNetwork.Name = "picNetwork"
        Me.HelpProvider.SetShowHelp(Me.picNetwork, True)
        Me.picNetwork.Size = New System.Drawing.Size(477, 463)
        Me.picNetwork.TabIndex = 5
        Me.picNetwork.TabStop = False
        '
        'ContextMenuNetwork
        '
        Me.ContextMenuNetwork.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNetworkAddBranch, Me.mnuNetworkDeleteBranch, Me.mnuNetworkAppendSegments, Me.mnuSep14, Me.mnuNetworkInsertSegment, Me.mnuNetworkDeleteSegment, Me.mnuSep15, Me.mnuNetworkCopy, Me.mnuNetworkPrint})
        Me.ContextMenuNetwork.Name = "ContextMenuNetwork"
        Me.ContextMenuNetwork.Size = New System.Drawing.Size(220, 170)
        '
        'mnuNetworkAddBranch
        '
        Me.mnuNetworkAddBranch.Name = "mnuNetworkAddBranch"
        Me.mnuNetworkAddBranch.Size = New System.Drawing.Size(219, 22)
        Me.mnuNetworkAddBranch.Text = "&Add Branch..."
        '
        'mnuNetworkDeleteBranch
        '
        Me.mnuNetworkDeleteBranch.Name = "mnuNetworkDeleteBranch"
        Me.mnuNetworkDeleteBranch.Size = New System.Drawing.Size(219, 22)
        Me.mnuNetworkDeleteBranch.Text = "&Delete Branch..."
        '
        'mnuNetworkAppendSegments
        '
        Me.mnuNetworkAppendSegments.Name = "mnuNetworkAppendSegments"
        Me.mnuNetworkAppendSegments.Size = New System.Drawing.Size(219, 22)
        Me.mnuNetworkAppendSegments.Text = "A&ppend Segments..."
        '
        'mnuSep14
        '
        Me.mnuSep14.Name = "mnuSep14"
        Me.mnuSep14.Size = New System.Drawing.Size(216, 6)
        '
        'mnuNetworkInsertSegment
        '
        Me.mnuNetworkInsertSegment.Name = "mnuNetworkInsertSegment"
        Me.mnuNetworkInsertSegment.Size = New System.Drawing.Size(219, 22)
        Me.mnuNetworkInsertSegment.Text = "&Insert Segment..."
        '
        'mnuNetworkDeleteSegment
        '
        Me.mnuNetworkDeleteSegment.Name = "mnuNetworkDeleteSegment"
        Me.mnuNetworkDeleteSegment.Size = New System.Drawing.Size(219, 22)
        Me.mnuNetworkDeleteSegment.Text = "Delete &Segment"
        '
        'mnuSep15
        '
        Me.mnuSep15.Name = "mnuSep15"
        Me.mnuSep15.Size = New System.Drawing.Size(216, 6)
        '
        'mnuNetworkCopy
        '
        Me.mnuNetworkCopy.Name = "mnuNetworkCopy"
        Me.mnuNetworkCopy.Size = New System.Drawing.Size(219, 22)
        Me.mnuNetworkCopy.Text = "Copy Diagram to Clipboard"
        '
        'mnuNetworkPrint
        '
        Me.mnuNetworkPrint.Name = "mnuNetworkPrint"
        Me.mnuNetworkPrint.Size = New System.Drawing.Size(219, 22)
        Me.mnuNetworkPrint.Text = "Print..."
        '
        'picGreen
        '
        Me.picGreen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.picGreen, "This icon tells you at a glance whether your model structure is valid.")
        Me.picGreen.Image = CType(resources.GetObject("picGreen.Image"), System.Drawing.Image)
        Me.picGreen.Location = New System.Drawing.Point(471, 5)
        Me.picGreen.Name = "picGreen"
        Me.HelpProvider.SetShowHelp(Me.picGreen, True)
        Me.picGreen.Size = New System.Drawing.Size(16, 16)
        Me.picGreen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picGreen.TabIndex = 7
        Me.picGreen.TabStop = False
        Me.ToolTip.SetToolTip(Me.picGreen, "Your model structure is correct. Good job!")
        '
        'picRed
        '
        Me.picRed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.picRed, "This icon tells you at a glance whether your model structure is valid.")
        Me.picRed.Image = CType(resources.GetObject("picRed.Image"), System.Drawing.Image)
        Me.picRed.Location = New System.Drawing.Point(471, 5)
        Me.picRed.Name = "picRed"
        Me.HelpProvider.SetShowHelp(Me.picRed, True)
        Me.picRed.Size = New System.Drawing.Size(16, 16)
        Me.picRed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picRed.TabIndex = 8
        Me.picRed.TabStop = False
        Me.ToolTip.SetToolTip(Me.picRed, "One or more errors were found in your model's structure at this time.\nClick ""Check..."" to view det" &
                "ails.")
        Me.picRed.Visible = False
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter1.Location = New System.Drawing.Point(505, 8)
        Me.Splitter1.MinExtra = 50
        Me.Splitter1.MinSize = 50
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(7, 520)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'PanelRight
        '
        Me.PanelRight.Controls.Add(Me.fgSegmentProp)
        Me.PanelRight.Controls.Add(Me.cboSegmentProp)
        Me.PanelRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelRight.Location = New System.Drawing.Point(512, 8)
        Me.PanelRight.Name = "PanelRight"
        Me.PanelRight.Size = New System.Drawing.Size(308, 520)
        Me.PanelRight.TabIndex = 2
        '
        'fgSegmentProp
        '
        Me.fgSegmentProp.AllowDragging = C1.Win.FlexGrid.AllowDraggingEnum.None
        Me.fgSegmentProp.AllowSorting = C1.Win.FlexGrid.AllowSortingEnum.None
        Me.fgSegmentProp.AutoClipboard = True
        Me.fgSegmentProp.ColumnInfo = "2,0,0,0,0,90,Columns:1{Style:""DataType:System.String;TextAlign:LeftCenter;""" &
    ";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgSegmentProp.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.ByHeaderCaption
        Me.fgSegmentProp.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgSegmentProp.ColumnPickerInfo.ShowToolButton = False
        Me.fgSegmentProp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgSegmentProp.ExtendLastCol = True
        Me.fgSegmentProp.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpProvider.SetHelpString(Me.fgSegmentProp, resources.GetString("fgSegmentProp.HelpString"))
        Me.fgSegmentProp.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgSegmentProp.Location = New System.Drawing.Point(0, 23)
        Me.fgSegmentProp.Name = "fgSegmentProp"
        Me.fgSegmentProp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.fgSegmentProp.ShowErrors = True
        Me.HelpProvider.SetShowHelp(Me.fgSegmentProp, True)
        Me.fgSegmentProp.Size = New System.Drawing.Size(308, 497)
        Me.fgSegmentProp.StyleInfo = resources.GetString("fgSegmentProp.StyleInfo")
        Me.fgSegmentProp.TabIndex = 1
        Me.fgSegmentProp.UseCompatibleTextRendering = False
        '
        'tpProfile
        '
        Me.tpProfile.Controls.Add(Me.TableLayoutPanel15)
        Me.tpProfile.ImageIndex = 3
        Me.tpProfile.Location = New System.Drawing.Point(4, 39)
        Me.tpProfile.Name = "tpProfile"
        Me.tpProfile.Size = New System.Drawing.Size(828, 536)
        Me.tpProfile.TabIndex = 4
        Me.tpProfile.Text = "   Profiles   "
        Me.tpProfile.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.ColumnCount = 2
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.chkLegend, 1, 3)
        Me.TableLayoutPanel15.Controls.Add(Me.cboProfileCat, 1, 1)
        Me.TableLayoutPanel15.Controls.Add(Me.cboBranchProfile, 1, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.chkSegmentNumbers, 0, 3)
        Me.TableLayoutPanel15.Controls.Add(Me.Label26, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.Label29, 0, 1)
        Me.TableLayoutPanel15.Controls.Add(Me.pnlProfile, 0, 2)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 4
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(828, 536)
        Me.TableLayoutPanel15.TabIndex = 0
        '
        'Label26
        '
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(27, 7)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(47, 15)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "&Branch:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(21, 36)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(58, 15)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "&Category:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlProfile
        '
        Me.pnlProfile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel15.SetColumnSpan(Me.pnlProfile, 2)
        Me.pnlProfile.Controls.Add(Me.chtProfile)
        Me.pnlProfile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProfile.Location = New System.Drawing.Point(3, 61)
        Me.pnlProfile.Name = "pnlProfile"
        Me.pnlProfile.Size = New System.Drawing.Size(822, 447)
        Me.pnlProfile.TabIndex = 7
        '
        'chtProfile
        '
        Me.chtProfile.AnimationLoad.Direction = C1.Chart.AnimationDirection.Up
        Me.chtProfile.AnimationLoad.Duration = 400
        Me.chtProfile.AnimationLoad.Easing = C1.Chart.Easing.Linear
        Me.chtProfile.AnimationLoad.Type = C1.Chart.AnimationType.All
        Me.chtProfile.AnimationSettings = C1.Chart.AnimationSettings.None
        Me.chtProfile.AnimationUpdate.Duration = 400
        Me.chtProfile.AnimationUpdate.Easing = C1.Chart.Easing.Linear
        Me.chtProfile.AnimationUpdate.Type = C1.Chart.AnimationType.All
        Me.chtProfile.AxisX.AxisLine = True
        Me.chtProfile.AxisX.Chart = Me.chtProfile
        Me.chtProfile.AxisX.DataSource = Nothing
        Me.chtProfile.AxisX.GroupProvider = Nothing
        Me.chtProfile.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.chtProfile.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
        Me.chtProfile.AxisX.GroupVisibilityLevel = 0
        Me.chtProfile.AxisX.LabelMax = False
        Me.chtProfile.AxisX.LabelMin = False
        Me.chtProfile.AxisX.PlotAreaName = Nothing
        Me.chtProfile.AxisX.TimeUnit = C1.Chart.TimeUnits.Automatic
        Me.chtProfile.AxisY.AxisLine = False
        Me.chtProfile.AxisY.Chart = Me.chtProfile
        Me.chtProfile.AxisY.DataSource = Nothing
        Me.chtProfile.AxisY.GroupProvider = Nothing
        Me.chtProfile.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.chtProfile.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
        Me.chtProfile.AxisY.GroupVisibilityLevel = 0
        Me.chtProfile.AxisY.LabelMax = False
        Me.chtProfile.AxisY.LabelMin = False
        Me.chtProfile.AxisY.PlotAreaName = Nothing
        Me.chtProfile.AxisY.TimeUnit = C1.Chart.TimeUnits.Automatic
        Me.chtProfile.BackColor = System.Drawing.SystemColors.Window
        Me.chtProfile.DataLabel.Angle = 0
        Me.chtProfile.DataLabel.Border = False
        Me.chtProfile.DataLabel.ConnectingLine = False
        Me.chtProfile.DataLabel.Content = Nothing
        Me.chtProfile.DataLabel.ContentOptions = C1.Chart.ContentOptions.PointOptions
        Me.chtProfile.DataLabel.MaxAutoLabels = 100
        Me.chtProfile.DataLabel.MaxLines = 0
        Me.chtProfile.DataLabel.MaxWidth = 0
        Me.chtProfile.DataLabel.Offset = 0
        Me.chtProfile.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
        Me.chtProfile.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OverlapDataPoints
        Me.chtProfile.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.chtProfile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chtProfile.Legend.ItemMaxWidth = 0
        Me.chtProfile.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.chtProfile.Legend.Position = C1.Chart.Position.Left
        Me.chtProfile.Legend.Reversed = False
        Me.chtProfile.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.chtProfile.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.chtProfile.Legend.Title = Nothing
        Me.chtProfile.Location = New System.Drawing.Point(0, 0)
        Me.chtProfile.Margin = New System.Windows.Forms.Padding(10)
        Me.chtProfile.Name = "chtProfile"
        ChartElementSize1.SizeType = C1.Chart.ElementSizeType.Pixel
        ChartElementSize1.Value = 70.0R
        Me.chtProfile.Options.ClusterSize = ChartElementSize1
        Me.chtProfile.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.chtProfile.SelectedSeries = Nothing
        Me.chtProfile.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Me.chtProfile.Size = New System.Drawing.Size(818, 443)
        Me.chtProfile.TabIndex = 4
        Me.chtProfile.ToolTip.Content = ""
        '
        'tpProject
        '
        Me.tpProject.Controls.Add(Me.lvFileList)
        Me.tpProject.Controls.Add(Me.Label10)
        Me.tpProject.Controls.Add(Me.tbProjectFiles)
        Me.tpProject.ImageIndex = 4
        Me.tpProject.Location = New System.Drawing.Point(4, 39)
        Me.tpProject.Name = "tpProject"
        Me.tpProject.Size = New System.Drawing.Size(828, 536)
        Me.tpProject.TabIndex = 5
        Me.tpProject.Text = " Other Files "
        Me.tpProject.UseVisualStyleBackColor = True
        '
        'ImageList32
        '
        Me.ImageList32.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList32.ImageStream = CType(resources.GetObject("ImageList32.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList32.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList32.Images.SetKeyName(0, "GaEst.ico")
        Me.ImageList32.Images.SetKeyName(1, "Branch.ico")
        Me.ImageList32.Images.SetKeyName(2, "Web_GlobalAppClass.ico")
        Me.ImageList32.Images.SetKeyName(3, "btnH.ico")
        Me.ImageList32.Images.SetKeyName(4, "CLIP07.ICO")
        Me.ImageList32.Images.SetKeyName(5, "Web_XSLT.ico")
        Me.ImageList32.Images.SetKeyName(6, "performance.ico")
        '
        'ToolbarMain
        '
        Me.ToolbarMain.AllowMerge = False
        Me.ToolbarMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.HelpProvider.SetHelpString(Me.ToolbarMain, "This toolbar provides a quick alternative to selecting commands from the drop-dow" &
        "n menus. The purpose of each button is displayed as a tooltip when the mouse hov" &
        "ers over the button.")
        Me.ToolbarMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsBtnNew, Me.tsBtnOpen, Me.tsBtnOpenLast, Me.tsBtnSave, Me.tsBtnClose, Me.ToolStripSeparator1, Me.tsBtnExcel, Me.tsBtnPreview, Me.tsBtnPrint, Me.tsBtnMult, Me.ToolStripSeparator2, Me.tsBtnRun, Me.tsBtnPartition, Me.ToolStripSeparator3, Me.tsBtnCalc, Me.ToolStripSeparator5, Me.tsBtnHelp, Me.ToolStripSeparator4, Me.cboVersion, Me.lblVersion})
        Me.ToolbarMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolbarMain.Location = New System.Drawing.Point(0, 24)
        Me.ToolbarMain.Name = "ToolbarMain"
        Me.HelpProvider.SetShowHelp(Me.ToolbarMain, True)
        Me.ToolbarMain.Size = New System.Drawing.Size(836, 25)
        Me.ToolbarMain.TabIndex = 1
        Me.ToolbarMain.Text = "ToolStrip1"
        '
        'tsBtnNew
        '
        Me.tsBtnNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnNew.Image = CType(resources.GetObject("tsBtnNew.Image"), System.Drawing.Image)
        Me.tsBtnNew.Name = "tsBtnNew"
        Me.tsBtnNew.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnNew.Text = "New"
        Me.tsBtnNew.ToolTipText = "Build new (or rebuild current) model using a simplified wizard interface"
        '
        'tsBtnOpen
        '
        Me.tsBtnOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnOpen.Image = CType(resources.GetObject("tsBtnOpen.Image"), System.Drawing.Image)
        Me.tsBtnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnOpen.Name = "tsBtnOpen"
        Me.tsBtnOpen.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnOpen.Text = "Open"
        Me.tsBtnOpen.ToolTipText = "Open existing file which may contain one or more model versions and display in ed" &
    "itor"
        '
        'tsBtnOpenLast
        '
        Me.tsBtnOpenLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnOpenLast.Image = CType(resources.GetObject("tsBtnOpenLast.Image"), System.Drawing.Image)
        Me.tsBtnOpenLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnOpenLast.Name = "tsBtnOpenLast"
        Me.tsBtnOpenLast.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnOpenLast.Text = "Last"
        Me.tsBtnOpenLast.ToolTipText = "Open the last project you were working on"
        '
        'tsBtnSave
        '
        Me.tsBtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnSave.Image = CType(resources.GetObject("tsBtnSave.Image"), System.Drawing.Image)
        Me.tsBtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnSave.Name = "tsBtnSave"
        Me.tsBtnSave.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnSave.Text = "Save"
        Me.tsBtnSave.ToolTipText = "Save this project to GaEst Version 3.0 SAG file"
        '
        'tsBtnClose
        '
        Me.tsBtnClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnClose.Image = CType(resources.GetObject("tsBtnClose.Image"), System.Drawing.Image)
        Me.tsBtnClose.ImageTransparentColor = System.Drawing.Color.White
        Me.tsBtnClose.Name = "tsBtnClose"
        Me.tsBtnClose.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnClose.Text = "Close"
        Me.tsBtnClose.ToolTipText = "Close this project and return to startup screen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsBtnExcel
        '
        Me.tsBtnExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnExcel.Image = CType(resources.GetObject("tsBtnExcel.Image"), System.Drawing.Image)
        Me.tsBtnExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnExcel.Name = "tsBtnExcel"
        Me.tsBtnExcel.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnExcel.Text = "Excel"
        Me.tsBtnExcel.ToolTipText = "Send some or all input data to Excel spreadsheet file"
        '
        'tsBtnPreview
        '
        Me.tsBtnPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnPreview.Image = CType(resources.GetObject("tsBtnPreview.Image"), System.Drawing.Image)
        Me.tsBtnPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnPreview.Name = "tsBtnPreview"
        Me.tsBtnPreview.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnPreview.Text = "Preview"
        Me.tsBtnPreview.ToolTipText = "Send some or all input data to print preview"
        '
        'tsBtnPrint
        '
        Me.tsBtnPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnPrint.Image = CType(resources.GetObject("tsBtnPrint.Image"), System.Drawing.Image)
        Me.tsBtnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnPrint.Name = "tsBtnPrint"
        Me.tsBtnPrint.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnPrint.Text = "Print"
        Me.tsBtnPrint.ToolTipText = "Send some or all input data to printer"
        '
        'tsBtnMult
        '
        Me.tsBtnMult.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnMult.Image = CType(resources.GetObject("tsBtnMult.Image"), System.Drawing.Image)
        Me.tsBtnMult.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnMult.Name = "tsBtnMult"
        Me.tsBtnMult.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnMult.Text = "Options"
        Me.tsBtnMult.ToolTipText = "Output one or more formal reports to printer, text file, or Excel"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsBtnRun
        '
        Me.tsBtnRun.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnRun.Image = CType(resources.GetObject("tsBtnRun.Image"), System.Drawing.Image)
        Me.tsBtnRun.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tsBtnRun.Name = "tsBtnRun"
        Me.tsBtnRun.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnRun.Text = "Run"
        Me.tsBtnRun.ToolTipText = "Perform analysis for the currently selected version and display results"
        '
        'tsBtnPartition
        '
        Me.tsBtnPartition.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnPartition.Image = CType(resources.GetObject("tsBtnPartition.Image"), System.Drawing.Image)
        Me.tsBtnPartition.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tsBtnPartition.Name = "tsBtnPartition"
        Me.tsBtnPartition.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnPartition.Text = "Part"
        Me.tsBtnPartition.ToolTipText = "Display comparison of this run and previous run"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsBtnCalc
        '
        Me.tsBtnCalc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnCalc.Image = CType(resources.GetObject("tsBtnCalc.Image"), System.Drawing.Image)
        Me.tsBtnCalc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnCalc.Name = "tsBtnCalc"
        Me.tsBtnCalc.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnCalc.Text = "ToolStripButton1"
        Me.tsBtnCalc.ToolTipText = "Open the GaEst Calculator for selected model characteristics"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'tsBtnHelp
        '
        Me.tsBtnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnHelp.Image = CType(resources.GetObject("tsBtnHelp.Image"), System.Drawing.Image)
        Me.tsBtnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnHelp.Name = "tsBtnHelp"
        Me.tsBtnHelp.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnHelp.Text = "Help"
        Me.tsBtnHelp.ToolTipText = resources.GetString("tsBtnHelp.ToolTipText")
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'cboVersion
        '
        Me.cboVersion.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cboVersion.AutoToolTip = True
        Me.cboVersion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVersion.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cboVersion.Name = "cboVersion"
        Me.cboVersion.Size = New System.Drawing.Size(360, 25)
        '
        'lblVersion
        '
        Me.lblVersion.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(125, 22)
        Me.lblVersion.Text = "Model Version (99/99):"
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'pnlWatermark
        '
        Me.pnlWatermark.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlWatermark.BackColor = System.Drawing.SystemColors.Control
        Me.pnlWatermark.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlWatermark.Controls.Add(Me.PictureBox1)
        Me.pnlWatermark.Location = New System.Drawing.Point(358, 73)
        Me.pnlWatermark.Name = "pnlWatermark"
        Me.pnlWatermark.Size = New System.Drawing.Size(387, 354)
        Me.pnlWatermark.TabIndex = 3
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(388, 351)
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        '
        'MenuMain
        '
        Me.MenuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msFile, Me.msVersion, Me.msModel, Me.msReports, Me.msTools, Me.msHelp})
        Me.MenuMain.Location = New System.Drawing.Point(0, 0)
        Me.MenuMain.Name = "MenuMain"
        Me.MenuMain.Size = New System.Drawing.Size(836, 24)
        Me.MenuMain.TabIndex = 0
        Me.MenuMain.Text = "MenuStrip1"
        '
        'msFile
        '
        Me.msFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msFileOpen, Me.msFileOpenLast, Me.msFileSave, Me.msFileSaveAs, Me.msFileClose, Me.ToolStripMenuItem1, Me.msFileText, Me.msFileExcel, Me.msFileSetup, Me.msFilePreview, Me.msFilePrint, Me.ToolStripMenuItem2, Me.msFileMru, Me.ToolStripMenuItem3, Me.msFileExit})
        Me.msFile.Name = "msFile"
        Me.msFile.Size = New System.Drawing.Size(37, 20)
        Me.msFile.Text = "&File"
        '
        'msFileOpen
        '
        Me.msFileOpen.Image = CType(resources.GetObject("msFileOpen.Image"), System.Drawing.Image)
        Me.msFileOpen.Name = "msFileOpen"
        Me.msFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.msFileOpen.Size = New System.Drawing.Size(207, 22)
        Me.msFileOpen.Text = "&Open Project..."
        Me.msFileOpen.ToolTipText = "Open existing file which may contain one or more model versions and display in ed" &
    "itor"
        '
        'msFileOpenLast
        '
        Me.msFileOpenLast.Image = CType(resources.GetObject("msFileOpenLast.Image"), System.Drawing.Image)
        Me.msFileOpenLast.Name = "msFileOpenLast"
        Me.msFileOpenLast.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.msFileOpenLast.Size = New System.Drawing.Size(207, 22)
        Me.msFileOpenLast.Text = "Open &Last Project"
        Me.msFileOpenLast.ToolTipText = "Open the last project you were working on"
        '
        'msFileSave
        '
        Me.msFileSave.Image = CType(resources.GetObject("msFileSave.Image"), System.Drawing.Image)
        Me.msFileSave.Name = "msFileSave"
        Me.msFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.msFileSave.Size = New System.Drawing.Size(207, 22)
        Me.msFileSave.Text = "&Save Project"
        Me.msFileSave.ToolTipText = "Save this project to GaEst Version 3.0 file"
        '
        'msFileSaveAs
        '
        Me.msFileSaveAs.Image = CType(resources.GetObject("msFileSaveAs.Image"), System.Drawing.Image)
        Me.msFileSaveAs.Name = "msFileSaveAs"
        Me.msFileSaveAs.Size = New System.Drawing.Size(207, 22)
        Me.msFileSaveAs.Text = "Save Project &As..."
        Me.msFileSaveAs.ToolTipText = "Save this project to a different name (or version 2.1 EST file)"
        '
        'msFileClose
        '
        Me.msFileClose.Image = CType(resources.GetObject("msFileClose.Image"), System.Drawing.Image)
        Me.msFileClose.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.msFileClose.Name = "msFileClose"
        Me.msFileClose.Size = New System.Drawing.Size(207, 22)
        Me.msFileClose.Text = "&Close Project"
        Me.msFileClose.ToolTipText = "Close this project and return to startup screen"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(204, 6)
        '
        'msFileText
        '
        Me.msFileText.Image = CType(resources.GetObject("msFileText.Image"), System.Drawing.Image)
        Me.msFileText.Name = "msFileText"
        Me.msFileText.Size = New System.Drawing.Size(207, 22)
        Me.msFileText.Text = "Send to Text &File..."
        Me.msFileText.ToolTipText = "Send some or all input data to tab-delimited text file"
        '
        'msFileExcel
        '
        Me.msFileExcel.Image = CType(resources.GetObject("msFileExcel.Image"), System.Drawing.Image)
        Me.msFileExcel.Name = "msFileExcel"
        Me.msFileExcel.Size = New System.Drawing.Size(207, 22)
        Me.msFileExcel.Text = "Send to &Excel..."
        Me.msFileExcel.ToolTipText = "Send some or all input data to Excel spreadsheet file"
        '
        'msFileSetup
        '
        Me.msFileSetup.Image = CType(resources.GetObject("msFileSetup.Image"), System.Drawing.Image)
        Me.msFileSetup.Name = "msFileSetup"
        Me.msFileSetup.Size = New System.Drawing.Size(207, 22)
        Me.msFileSetup.Text = "Page Se&tup..."
        Me.msFileSetup.ToolTipText = "Setup printer and page size, orientation, margins"
        '
        'msFilePreview
        '
        Me.msFilePreview.Image = CType(resources.GetObject("msFilePreview.Image"), System.Drawing.Image)
        Me.msFilePreview.Name = "msFilePreview"
        Me.msFilePreview.Size = New System.Drawing.Size(207, 22)
        Me.msFilePreview.Text = "Print Pre&view..."
        Me.msFilePreview.ToolTipText = "Send some or all input data to print preview"
        '
        'msFilePrint
        '
        Me.msFilePrint.Image = CType(resources.GetObject("msFilePrint.Image"), System.Drawing.Image)
        Me.msFilePrint.Name = "msFilePrint"
        Me.msFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.msFilePrint.Size = New System.Drawing.Size(207, 22)
        Me.msFilePrint.Text = "&Print..."
        Me.msFilePrint.ToolTipText = "Send some or all input data to printer"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(204, 6)
        '
        'msFileMru
        '
        Me.msFileMru.Image = CType(resources.GetObject("msFileMru.Image"), System.Drawing.Image)
        Me.msFileMru.Name = "msFileMru"
        Me.msFileMru.Size = New System.Drawing.Size(207, 22)
        Me.msFileMru.Text = "&Recent Files"
        Me.msFileMru.ToolTipText = "Open recently used file"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(204, 6)
        '
        'msFileExit
        '
        Me.msFileExit.Image = CType(resources.GetObject("msFileExit.Image"), System.Drawing.Image)
        Me.msFileExit.Name = "msFileExit"
        Me.msFileExit.Size = New System.Drawing.Size(207, 22)
        Me.msFileExit.Text = "E&xit GaEst"
        Me.msFileExit.ToolTipText = "Exit application (if there are unsaved changes, you will be prompted to save your" &
    " changes first)"
        '
        'msVersion
        '
        Me.msVersion.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msVersionNew, Me.msVersionRemove, Me.msVersionOrder, Me.msVersionCompare, Me.ToolStripMenuItem5, Me.msVersionAdd, Me.msVersionSave})
        Me.msVersion.Name = "msVersion"
        Me.msVersion.Size = New System.Drawing.Size(57, 20)
        Me.msVersion.Text = "&Version"
        '
        'msVersionNew
        '
        Me.msVersionNew.Image = CType(resources.GetObject("msVersionNew.Image"), System.Drawing.Image)
        Me.msVersionNew.Name = "msVersionNew"
        Me.msVersionNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.msVersionNew.Size = New System.Drawing.Size(220, 22)
        Me.msVersionNew.Text = "Create &New..."
        Me.msVersionNew.ToolTipText = "Create new version of your model based on an existing version"
    End Sub

End Class
