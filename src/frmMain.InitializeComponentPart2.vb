Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "INITIALIZE COMPONENT PART 2"

    <DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.txtB.Location = New System.Drawing.Point(182, 44)
        Me.txtB.Name = "txtB"
        Me.HelpProvider.SetShowHelp(Me.txtB, True)
        Me.txtB.Size = New System.Drawing.Size(58, 23)
        Me.txtB.TabIndex = 4
        Me.txtB.Text = "TextBox3"
        Me.optSalCustom.AutoSize = True
        Me.HelpProvider.SetHelpString(Me.optSalCustom, "When selected, DO saturation is computed using the traditional ASCE equation: \n\n" &
                                            "Sat = 14.652 - 0.41022 * t + 0.007991 * t ^ 2.0 - 0.000077774 * t ^ 3.0\n\twhere t is in degrees" &
                                            " Celsius.")
        Me.optSalCustom.Location = New System.Drawing.Point(19, 20)
        Me.optSalCustom.Name = "optSalCustom"
        Me.HelpProvider.SetShowHelp(Me.optSalCustom, True)
        Me.optSalCustom.Size = New System.Drawing.Size(150, 19)
        Me.optSalCustom.TabIndex = 0
        Me.optSalCustom.Text = "S&ite-Specific: Cl=A S^B;"
        Me.optSalAPHA.AutoSize = True
        Me.HelpProvider.SetHelpString(Me.optSalAPHA, resources.GetString("optSalAPHA.HelpString"))
        Me.optSalAPHA.Location = New System.Drawing.Point(19, 79)
        Me.optSalAPHA.Name = "optSalAPHA"
        Me.HelpProvider.SetShowHelp(Me.optSalAPHA, True)
        Me.optSalAPHA.Size = New System.Drawing.Size(157, 19)
        Me.optSalAPHA.TabIndex = 5
        Me.optSalAPHA.Text = "APHA Standard &Methods"
        Me.HelpProvider.SetHelpString(Me.txtA, "Enter the A coefficient for the site-specific formula here.")
        Me.txtA.Location = New System.Drawing.Point(77, 44)
        Me.txtA.Name = "txtA"
        Me.HelpProvider.SetShowHelp(Me.txtA, True)
        Me.txtA.Size = New System.Drawing.Size(57, 23)
        Me.txtA.TabIndex = 2
        Me.txtA.Text = "TextBox3"
        Me.lblB.AutoSize = True
        Me.lblB.Location = New System.Drawing.Point(158, 47)
        Me.lblB.Name = "lblB"
        Me.lblB.Size = New System.Drawing.Size(17, 15)
        Me.lblB.TabIndex = 3
        Me.lblB.Text = "&B:"
        Me.lblB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.grpNH3Crit.Controls.Add(Me.lblCCC)
        Me.grpNH3Crit.Controls.Add(Me.lblCMC)
        Me.grpNH3Crit.Controls.Add(Me.txtCCC)
        Me.grpNH3Crit.Controls.Add(Me.optNH3EPA)
        Me.grpNH3Crit.Controls.Add(Me.txtCMC)
        Me.grpNH3Crit.Controls.Add(Me.optNH3Custom)
        Me.grpNH3Crit.Enabled = False
        Me.HelpProvider.SetHelpString(Me.grpNH3Crit, "This is where you indicate the unionized acute and chronic ammonia criteria. It is" &
                                            " enabled only if you are computing ammonia decay and toxicity.")
        Me.grpNH3Crit.Location = New System.Drawing.Point(394, 313)
        Me.grpNH3Crit.Name = "grpNH3Crit"
        Me.HelpProvider.SetShowHelp(Me.grpNH3Crit, True)
        Me.grpNH3Crit.Size = New System.Drawing.Size(249, 108)
        Me.grpNH3Crit.TabIndex = 5
        Me.grpNH3Crit.TabStop = False
        Me.grpNH3Crit.Text = "Unionized Ammonia Criteria"
        Me.lblCCC.AutoSize = True
        Me.lblCCC.Enabled = False
        Me.HelpProvider.SetHelpString(Me.lblCCC, "Enter the site-specific CCC (Criteria Continuous Concentration) Chronic water qu" &
                                            "ality criteria for unionized ammonia in mg/L.")
        Me.lblCCC.Location = New System.Drawing.Point(138, 48)
        Me.lblCCC.Name = "lblCCC"
        Me.HelpProvider.SetShowHelp(Me.lblCCC, True)
        Me.lblCCC.Size = New System.Drawing.Size(34, 15)
        Me.lblCCC.TabIndex = 3
        Me.lblCCC.Text = "&CCC:"
        Me.lblCCC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCMC.AutoSize = True
        Me.lblCMC.Enabled = False
        Me.HelpProvider.SetHelpString(Me.lblCMC, "Enter the site-specific CMC (Criteria Maximum Concentration) Acute water quality " &
                                            "criteria for unionized ammonia in mg/L.")
        Me.lblCMC.Location = New System.Drawing.Point(32, 48)
        Me.lblCMC.Name = "lblCMC"
        Me.HelpProvider.SetShowHelp(Me.lblCMC, True)
        Me.lblCMC.Size = New System.Drawing.Size(37, 15)
        Me.lblCMC.TabIndex = 1
        Me.lblCMC.Text = "C&MC:"
        Me.lblCMC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.txtCCC.Enabled = False
        Me.HelpProvider.SetHelpString(Me.txtCCC, "Enter the site-specific CCC (Criteria Continuous Concentration) Chronic water qu" &
                                            "ality criteria for unionized ammonia in mg/L.")
        Me.txtCCC.Location = New System.Drawing.Point(182, 46)
        Me.txtCCC.Name = "txtCCC"
        Me.HelpProvider.SetShowHelp(Me.txtCCC, True)
        Me.txtCCC.Size = New System.Drawing.Size(58, 23)
        Me.txtCCC.TabIndex = 4
        Me.txtCCC.Text = "TextBox3"
        Me.optNH3EPA.AutoSize = True
        Me.HelpProvider.SetHelpString(Me.optNH3EPA, "When selected, GaEst will use the numeric criteria found in the EPA publication """ &
                                            "Ambient Water Quality Criteria for Ammonia (Saltwater)-1989""")
        Me.optNH3EPA.Location = New System.Drawing.Point(19, 79)
        Me.optNH3EPA.Name = "optNH3EPA"
        Me.HelpProvider.SetShowHelp(Me.optNH3EPA, True)
        Me.optNH3EPA.Size = New System.Drawing.Size(172, 19)
        Me.optNH3EPA.TabIndex = 5
        Me.optNH3EPA.Text = "EPA &440/5-88-004 April 1989"
        Me.txtCMC.Enabled = False
        Me.HelpProvider.SetHelpString(Me.txtCMC, "Enter the site-specific CMC (Criteria Maximum Concentration) Acute water quality " &
                                            "criteria for unionized ammonia in mg/L.")
        Me.txtCMC.Location = New System.Drawing.Point(77, 46)
        Me.txtCMC.Name = "txtCMC"
        Me.HelpProvider.SetShowHelp(Me.txtCMC, True)
        Me.txtCMC.Size = New System.Drawing.Size(57, 23)
        Me.txtCMC.TabIndex = 2
        Me.txtCMC.Text = "TextBox3"
        Me.optNH3Custom.AutoSize = True
        Me.HelpProvider.SetHelpString(Me.optNH3Custom, "When selected, you can override the acute (CCC) and chronic (CMC) criteria below." &
                                            "")
        Me.optNH3Custom.Location = New System.Drawing.Point(19, 20)
        Me.optNH3Custom.Name = "optNH3Custom"
        Me.HelpProvider.SetShowHelp(Me.optNH3Custom, True)
        Me.optNH3Custom.Size = New System.Drawing.Size(90, 19)
        Me.optNH3Custom.TabIndex = 0
        Me.optNH3Custom.Text = "Site-Speci&fic"
        Me.txtLandUseDesc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLandUseDesc.BackColor = System.Drawing.SystemColors.Info
        Me.HelpProvider.SetHelpString(Me.txtLandUseDesc, "Read this to learn about how GaEst detects and displays errors.")
        Me.txtLandUseDesc.Location = New System.Drawing.Point(3, 3)
        Me.txtLandUseDesc.Multiline = True
        Me.txtLandUseDesc.Name = "txtLandUseDesc"
        Me.txtLandUseDesc.ReadOnly = True
        Me.HelpProvider.SetShowHelp(Me.txtLandUseDesc, True)
        Me.txtLandUseDesc.Size = New System.Drawing.Size(780, 115)
        Me.txtLandUseDesc.TabIndex = 0
        Me.txtLandUseDesc.TabStop = False
        Me.txtLandUseDesc.Text = resources.GetString("txtLandUseDesc.Text")
        Me.btnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.btnReset, "Reset all error bounds and selections to defaults settings.")
        Me.btnReset.Location = New System.Drawing.Point(692, 456)
        Me.btnReset.Name = "btnReset"
        Me.HelpProvider.SetShowHelp(Me.btnReset, True)
        Me.btnReset.Size = New System.Drawing.Size(86, 28)
        Me.btnReset.TabIndex = 1
        Me.btnReset.Text = "R&eset"
        Me.txtErrorDesc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtErrorDesc.BackColor = System.Drawing.SystemColors.Info
        Me.HelpProvider.SetHelpString(Me.txtErrorDesc, "Read this to learn about how GaEst detects and displays errors.")
        Me.txtErrorDesc.Location = New System.Drawing.Point(3, 3)
        Me.txtErrorDesc.Multiline = True
        Me.txtErrorDesc.Name = "txtErrorDesc"
        Me.txtErrorDesc.ReadOnly = True
        Me.HelpProvider.SetShowHelp(Me.txtErrorDesc, True)
        Me.txtErrorDesc.Size = New System.Drawing.Size(780, 59)
        Me.txtErrorDesc.TabIndex = 0
        Me.txtErrorDesc.TabStop = False
        Me.txtErrorDesc.Text = resources.GetString("txtErrorDesc.Text")
        Me.lstIntegrity.CheckOnClick = True
        Me.lstIntegrity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpString(Me.lstIntegrity, "These errors are a little more sophisticated and cannot be determined by a simple " &
                                            "comparison to upper and lower bounds.")
        Me.lstIntegrity.IntegralHeight = False
        Me.lstIntegrity.Items.AddRange(New Object() {"Warn when DO deficit is less than zero (Segment is supersaturated).", "Warn when flow ranges exceeded for Georgia Soil Equation method."})
        Me.lstIntegrity.Location = New System.Drawing.Point(3, 19)
        Me.lstIntegrity.Name = "lstIntegrity"
        Me.HelpProvider.SetShowHelp(Me.lstIntegrity, True)
        Me.lstIntegrity.Size = New System.Drawing.Size(774, 59)
        Me.lstIntegrity.TabIndex = 0
        Me.cboBranch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider.SetHelpString(Me.cboBranch, "This is a list of all branches defined for the system. When you select a differen" &
                                            "t branch, all the settings for that branch are displayed in the tabbed pages bel" &
                                            "ow.")
        Me.cboBranch.Location = New System.Drawing.Point(67, 20)
        Me.cboBranch.Name = "cboBranch"
        Me.HelpProvider.SetShowHelp(Me.cboBranch, True)
        Me.cboBranch.Size = New System.Drawing.Size(750, 23)
        Me.cboBranch.TabIndex = 1
        Me.TabBranch.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabBranch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabBranch.Controls.Add(Me.tpBrGeneral)
        Me.TabBranch.Controls.Add(Me.tpUSBoundary)
        Me.TabBranch.Controls.Add(Me.tpSegments)
        Me.TabBranch.Controls.Add(Me.tpSections)
        Me.TabBranch.Controls.Add(Me.tpTribs)
        Me.TabBranch.Controls.Add(Me.tpCalibration)
        Me.TabBranch.Controls.Add(Me.tpDischarges)
        Me.TabBranch.Controls.Add(Me.tpO2Injection)
        Me.TabBranch.Controls.Add(Me.tpStandards)
        Me.HelpProvider.SetHelpString(Me.TabBranch, resources.GetString("TabBranch.HelpString"))
        Me.TabBranch.Location = New System.Drawing.Point(10, 59)
        Me.TabBranch.Name = "TabBranch"
        Me.TabBranch.SelectedIndex = 0
        Me.HelpProvider.SetShowHelp(Me.TabBranch, True)
        Me.TabBranch.Size = New System.Drawing.Size(807, 463)
        Me.TabBranch.TabIndex = 2
        Me.tpBrGeneral.Controls.Add(Me.TableLayoutPanel5)
        Me.tpBrGeneral.Location = New System.Drawing.Point(4, 4)
        Me.tpBrGeneral.Name = "tpBrGeneral"
        Me.tpBrGeneral.Size = New System.Drawing.Size(799, 435)
        Me.tpBrGeneral.TabIndex = 0
        Me.tpBrGeneral.Text = "Branches"
        Me.tpBrGeneral.UseVisualStyleBackColor = True
        Me.tpBrGeneral.Visible = False
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Panel6, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.fgGeneral, 0, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(799, 435)
        Me.TableLayoutPanel5.TabIndex = 0
        Me.Panel6.AutoSize = True
        Me.Panel6.Controls.Add(Me.btnAddBranch)
        Me.Panel6.Controls.Add(Me.btnDeleteBranch)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(3, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(793, 36)
        Me.Panel6.TabIndex = 0
        Me.HelpProvider.SetHelpString(Me.btnAddBranch, resources.GetString("btnAddBranch.HelpString"))
        Me.btnAddBranch.Location = New System.Drawing.Point(4, 4)
        Me.btnAddBranch.Name = "btnAddBranch"
        Me.HelpProvider.SetShowHelp(Me.btnAddBranch, True)
        Me.btnAddBranch.Size = New System.Drawing.Size(124, 29)
        Me.btnAddBranch.TabIndex = 0
        Me.btnAddBranch.Text = "&Add Branch..."
        Me.HelpProvider.SetHelpString(Me.btnDeleteBranch, resources.GetString("btnDeleteBranch.HelpString"))
        Me.btnDeleteBranch.Location = New System.Drawing.Point(136, 4)
        Me.btnDeleteBranch.Name = "btnDeleteBranch"
        Me.HelpProvider.SetShowHelp(Me.btnDeleteBranch, True)
        Me.btnDeleteBranch.Size = New System.Drawing.Size(124, 29)
        Me.btnDeleteBranch.TabIndex = 1
        Me.btnDeleteBranch.Text = "&Delete Branch..."
        Me.fgGeneral.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgGeneral.AutoClipboard = True
        Me.fgGeneral.ColumnInfo = "0,0,0,0,0,90,Columns:"
        Me.fgGeneral.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.[Shared]
        Me.fgGeneral.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgGeneral.ColumnPickerInfo.ShowToolButton = False
        Me.fgGeneral.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpProvider.SetHelpString(Me.fgGeneral, resources.GetString("fgGeneral.HelpString"))
        Me.fgGeneral.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
        Me.fgGeneral.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgGeneral.Location = New System.Drawing.Point(3, 45)
        Me.fgGeneral.Name = "fgGeneral"
        Me.HelpProvider.SetShowHelp(Me.fgGeneral, True)
        Me.fgGeneral.Size = New System.Drawing.Size(793, 387)
        Me.fgGeneral.StyleInfo = resources.GetString("fgGeneral.StyleInfo")
        Me.fgGeneral.TabIndex = 1
        Me.fgGeneral.UseCompatibleTextRendering = False
        Me.tpUSBoundary.Controls.Add(Me.TableLayoutPanel4)
        Me.tpUSBoundary.Location = New System.Drawing.Point(4, 4)
        Me.tpUSBoundary.Name = "tpUSBoundary"
        Me.tpUSBoundary.Size = New System.Drawing.Size(799, 435)
        Me.tpUSBoundary.TabIndex = 1
        Me.tpUSBoundary.Text = "Boundaries"
        Me.tpUSBoundary.UseVisualStyleBackColor = True
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.fgDSBoundary, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.lblDownstream, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.pnlUpstream, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.fgUSBoundary, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 4
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 98.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(799, 435)
        Me.TableLayoutPanel4.TabIndex = 0
        Me.fgDSBoundary.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgDSBoundary.AutoClipboard = True
        Me.fgDSBoundary.ColumnInfo = resources.GetString("fgDSBoundary.ColumnInfo")
        Me.fgDSBoundary.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.[Shared]
        Me.fgDSBoundary.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgDSBoundary.ColumnPickerInfo.ShowToolButton = False
        Me.fgDSBoundary.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpProvider.SetHelpString(Me.fgDSBoundary, "This grid is used to edit headwater area, flow, and water quality parameters for " &
                                            "each branch.\n\nRight-click on the grid for advanced editing options.")
        Me.fgDSBoundary.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
        Me.fgDSBoundary.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgDSBoundary.Location = New System.Drawing.Point(3, 340)
        Me.fgDSBoundary.Name = "fgDSBoundary"
        Me.HelpProvider.SetShowHelp(Me.fgDSBoundary, True)
        Me.fgDSBoundary.Size = New System.Drawing.Size(793, 92)
        Me.fgDSBoundary.StyleInfo = resources.GetString("fgDSBoundary.StyleInfo")
        Me.fgDSBoundary.TabIndex = 3
        Me.fgDSBoundary.UseCompatibleTextRendering = False
        Me.lblDownstream.AutoSize = True
        Me.lblDownstream.Location = New System.Drawing.Point(3, 322)
        Me.lblDownstream.Name = "lblDownstream"
        Me.lblDownstream.Size = New System.Drawing.Size(243, 15)
        Me.lblDownstream.TabIndex = 2
        Me.lblDownstream.Text = "&Downstream Model Boundary Water Quality:"
        Me.pnlUpstream.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlUpstream.AutoSize = True
        Me.pnlUpstream.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlUpstream.Controls.Add(Me.cboBoundaryCat)
        Me.pnlUpstream.Controls.Add(Me.lblUpstream)
        Me.pnlUpstream.Location = New System.Drawing.Point(3, 3)
        Me.pnlUpstream.Name = "pnlUpstream"
        Me.pnlUpstream.Size = New System.Drawing.Size(793, 26)
        Me.pnlUpstream.TabIndex = 0
        Me.cboBoundaryCat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBoundaryCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider.SetHelpString(Me.cboBoundaryCat, "There are many parameters associated with this tab, which are divided into catego" &
                                            "ries to facilitate editing. Select the category of interest or ""All Categories"" " &
                                            "to display all parameters.")
        Me.cboBoundaryCat.Items.AddRange(New Object() {"Freshwater Flows", "Water Quality"})
        Me.cboBoundaryCat.Location = New System.Drawing.Point(182, 0)
        Me.cboBoundaryCat.MaxDropDownItems = 9
        Me.cboBoundaryCat.Name = "cboBoundaryCat"
        Me.HelpProvider.SetShowHelp(Me.cboBoundaryCat, True)
        Me.cboBoundaryCat.Size = New System.Drawing.Size(611, 23)
        Me.cboBoundaryCat.TabIndex = 1
        Me.lblUpstream.AutoSize = True
        Me.lblUpstream.Location = New System.Drawing.Point(4, 4)
        Me.lblUpstream.Name = "lblUpstream"
        Me.lblUpstream.Size = New System.Drawing.Size(155, 15)
        Me.lblUpstream.TabIndex = 0
        Me.lblUpstream.Text = "&Upstream Branch Boundary:"
        Me.fgUSBoundary.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgUSBoundary.AutoClipboard = True
        Me.fgUSBoundary.ColumnInfo = "0,0,0,0,0,90,Columns:"
        Me.fgUSBoundary.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.[Shared]
        Me.fgUSBoundary.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgUSBoundary.ColumnPickerInfo.ShowToolButton = False
        Me.fgUSBoundary.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpProvider.SetHelpString(Me.fgUSBoundary, resources.GetString("fgUSBoundary.HelpString"))
        Me.fgUSBoundary.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
        Me.fgUSBoundary.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgUSBoundary.Location = New System.Drawing.Point(3, 35)
        Me.fgUSBoundary.Name = "fgUSBoundary"
        Me.HelpProvider.SetShowHelp(Me.fgUSBoundary, True)
        Me.fgUSBoundary.Size = New System.Drawing.Size(793, 284)
        Me.fgUSBoundary.StyleInfo = resources.GetString("fgUSBoundary.StyleInfo")
        Me.fgUSBoundary.TabIndex = 1
        Me.fgUSBoundary.UseCompatibleTextRendering = False
        Me.tpSegments.BackColor = System.Drawing.Color.Transparent
        Me.tpSegments.Controls.Add(Me.TableLayoutPanel6)
        Me.tpSegments.Location = New System.Drawing.Point(4, 4)
        Me.tpSegments.Name = "tpSegments"
        Me.tpSegments.Size = New System.Drawing.Size(799, 435)
        Me.tpSegments.TabIndex = 2
        Me.tpSegments.Text = "Segments"
        Me.tpSegments.UseVisualStyleBackColor = True
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Panel7, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.fgSegments, 0, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(799, 435)
        Me.TableLayoutPanel6.TabIndex = 0
        Me.Panel7.AutoSize = True
        Me.Panel7.Controls.Add(Me.btnInsertSegment)
        Me.Panel7.Controls.Add(Me.Label8)
        Me.Panel7.Controls.Add(Me.btnDeleteSegment)
        Me.Panel7.Controls.Add(Me.cboSegmentCat)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(3, 3)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(793, 36)
        Me.Panel7.TabIndex = 0
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(289, 11)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(58, 15)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "&Category:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cboSegmentCat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSegmentCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider.SetHelpString(Me.cboSegmentCat, "There are many parameters associated with this tab, which are divided into catego" &
                                            "ries to facilitate editing. Select the category of interest or ""All Categories"" " &
                                            "to display all parameters.")
        Me.cboSegmentCat.Items.AddRange(New Object() {"Stream Geometry and Instream Water Quality", "Kinetic Rates at 20°C"})
        Me.cboSegmentCat.Location = New System.Drawing.Point(359, 6)
        Me.cboSegmentCat.MaxDropDownItems = 9
        Me.cboSegmentCat.Name = "cboSegmentCat"
        Me.HelpProvider.SetShowHelp(Me.cboSegmentCat, True)
        Me.cboSegmentCat.Size = New System.Drawing.Size(431, 23)
        Me.cboSegmentCat.TabIndex = 3
        Me.fgSegments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgSegments.AutoClipboard = True
        Me.fgSegments.ColumnInfo = "0,0,0,0,0,90,Columns:"
        Me.fgSegments.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.[Shared]
        Me.fgSegments.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgSegments.ColumnPickerInfo.ShowToolButton = False
        Me.HelpProvider.SetHelpString(Me.fgSegments, resources.GetString("fgSegments.HelpString"))
        Me.fgSegments.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
        Me.fgSegments.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgSegments.Location = New System.Drawing.Point(3, 45)
        Me.fgSegments.Name = "fgSegments"
        Me.HelpProvider.SetShowHelp(Me.fgSegments, True)
        Me.fgSegments.Size = New System.Drawing.Size(793, 387)
        Me.fgSegments.StyleInfo = resources.GetString("fgSegments.StyleInfo")
        Me.fgSegments.TabIndex = 1
        Me.fgSegments.UseCompatibleTextRendering = False
        Me.tpSections.Controls.Add(Me.TableLayoutPanel8)
        Me.tpSections.Location = New System.Drawing.Point(4, 4)
        Me.tpSections.Name = "tpSections"
        Me.tpSections.Size = New System.Drawing.Size(781, 433)
        Me.tpSections.TabIndex = 3
        Me.tpSections.Text = "Sections"
        Me.tpSections.UseVisualStyleBackColor = True
        Me.tpSections.Visible = False
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.fgSections, 0, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(781, 433)
        Me.TableLayoutPanel8.TabIndex = 0
        Me.fgSections.ColumnInfo = "0,0,0,0,0,90,Columns:"
        Me.fgSections.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.[Shared]
        Me.fgSections.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgSections.ColumnPickerInfo.ShowToolButton = False
        Me.fgSections.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgSections.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpProvider.SetHelpString(Me.fgSections, resources.GetString("fgSections.HelpString"))
        Me.fgSections.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
        Me.fgSections.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgSections.Location = New System.Drawing.Point(3, 3)
        Me.fgSections.Name = "fgSections"
        Me.HelpProvider.SetShowHelp(Me.fgSections, True)
        Me.fgSections.Size = New System.Drawing.Size(775, 427)
        Me.fgSections.StyleInfo = resources.GetString("fgSections.StyleInfo")
        Me.fgSections.TabIndex = 0
        Me.fgSections.UseCompatibleTextRendering = False
        Me.tpTribs.Controls.Add(Me.TableLayoutPanel7)
        Me.tpTribs.Location = New System.Drawing.Point(4, 4)
        Me.tpTribs.Name = "tpTribs"
        Me.tpTribs.Size = New System.Drawing.Size(781, 433)
        Me.tpTribs.TabIndex = 4
        Me.tpTribs.Text = "Marsh Loads"
        Me.tpTribs.UseVisualStyleBackColor = True
        Me.tpTribs.Visible = False
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Panel8, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.fgTribs, 0, 1)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(781, 433)
        Me.TableLayoutPanel7.TabIndex = 0
        Me.Panel8.AutoSize = True
        Me.Panel8.Controls.Add(Me.Label22)
        Me.Panel8.Controls.Add(Me.cboTribCat)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(3, 3)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(775, 30)
        Me.Panel8.TabIndex = 0
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(4, 7)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(58, 15)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "&Category:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cboTribCat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTribCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider.SetHelpString(Me.cboTribCat, "There are many parameters associated with this tab, which are divided into catego" &
                                            "ries to facilitate editing. Select the category of interest or ""All Categories"" " &
                                            "to display all parameters.")
        Me.cboTribCat.Items.AddRange(New Object() {"Freshwater Flows", "Water Quality"})
        Me.cboTribCat.Location = New System.Drawing.Point(73, 4)
        Me.cboTribCat.MaxDropDownItems = 9
        Me.cboTribCat.Name = "cboTribCat"
        Me.HelpProvider.SetShowHelp(Me.cboTribCat, True)
        Me.cboTribCat.Size = New System.Drawing.Size(699, 23)
        Me.cboTribCat.TabIndex = 1
        Me.fgTribs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgTribs.ColumnInfo = "0,0,0,0,0,90,Columns:"
        Me.fgTribs.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.[Shared]
        Me.fgTribs.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgTribs.ColumnPickerInfo.ShowToolButton = False
        Me.fgTribs.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpProvider.SetHelpString(Me.fgTribs, "This grid shows tributary Segment information by category. Edit the Segment name " &
                                            "using the 'Segments' tab below.\n\nRight-click on the grid for advanced editing opti" &
                                            "ons.")
        Me.fgTribs.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
        Me.fgTribs.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgTribs.Location = New System.Drawing.Point(3, 39)
        Me.fgTribs.Name = "fgTribs"
        Me.HelpProvider.SetShowHelp(Me.fgTribs, True)
        Me.fgTribs.Size = New System.Drawing.Size(775, 391)
        Me.fgTribs.StyleInfo = resources.GetString("fgTribs.StyleInfo")
        Me.fgTribs.TabIndex = 1
        Me.fgTribs.UseCompatibleTextRendering = False
        Me.tpCalibration.Controls.Add(Me.TableLayoutPanel9)
        Me.tpCalibration.Controls.Add(Me.Label5)
        Me.tpCalibration.Location = New System.Drawing.Point(4, 4)
        Me.tpCalibration.Name = "tpCalibration"
        Me.tpCalibration.Size = New System.Drawing.Size(781, 433)
        Me.tpCalibration.TabIndex = 5
        Me.tpCalibration.Text = "Calibration"
        Me.tpCalibration.UseVisualStyleBackColor = True
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.fgCalibration, 0, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(781, 433)
        Me.TableLayoutPanel9.TabIndex = 0
        Me.fgCalibration.ColumnInfo = "0,0,0,0,0,90,Columns:"
        Me.fgCalibration.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.[Shared]
        Me.fgCalibration.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgCalibration.ColumnPickerInfo.ShowToolButton = False
        Me.fgCalibration.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgCalibration.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpProvider.SetHelpString(Me.fgCalibration, resources.GetString("fgCalibration.HelpString"))
        Me.fgCalibration.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
        Me.fgCalibration.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgCalibration.Location = New System.Drawing.Point(3, 3)
        Me.fgCalibration.Name = "fgCalibration"
        Me.HelpProvider.SetShowHelp(Me.fgCalibration, True)
        Me.fgCalibration.Size = New System.Drawing.Size(775, 427)
        Me.fgCalibration.StyleInfo = resources.GetString("fgCalibration.StyleInfo")
        Me.fgCalibration.TabIndex = 0
        Me.fgCalibration.UseCompatibleTextRendering = False
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 443)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(494, 15)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Note: calibration values are averages over each segment; enter empty cell for mis" &
    "sing values."
        Me.tpDischarges.BackColor = System.Drawing.Color.Transparent
        Me.tpDischarges.Controls.Add(Me.TableLayoutPanel1)
        Me.tpDischarges.Location = New System.Drawing.Point(4, 4)
        Me.tpDischarges.Name = "tpDischarges"
        Me.tpDischarges.Size = New System.Drawing.Size(781, 433)
        Me.tpDischarges.TabIndex = 6
        Me.tpDischarges.Text = "Waste Discharges"
        Me.tpDischarges.UseVisualStyleBackColor = True
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.fgWTFs, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.fgWTFSegments, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(781, 433)
        Me.TableLayoutPanel1.TabIndex = 0
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.btnAddWTF)
        Me.Panel1.Controls.Add(Me.btnDeleteWTF)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(775, 36)
        Me.Panel1.TabIndex = 0
        Me.HelpProvider.SetHelpString(Me.btnAddWTF, resources.GetString("btnAddWTF.HelpString"))
        Me.btnAddWTF.Location = New System.Drawing.Point(4, 4)
        Me.btnAddWTF.Name = "btnAddWTF"
        Me.HelpProvider.SetShowHelp(Me.btnAddWTF, True)
        Me.btnAddWTF.Size = New System.Drawing.Size(124, 29)
        Me.btnAddWTF.TabIndex = 0
        Me.btnAddWTF.Text = "&Add Facility..."
        Me.HelpProvider.SetHelpString(Me.btnDeleteWTF, "Delete the currently selected Segment in the grid below.\n\nYou can also use the '" &
                                            "Network Diagram' tab to graphically delete Segments.")
        Me.btnDeleteWTF.Location = New System.Drawing.Point(136, 4)
        Me.btnDeleteWTF.Name = "btnDeleteWTF"
        Me.HelpProvider.SetShowHelp(Me.btnDeleteWTF, True)
        Me.btnDeleteWTF.Size = New System.Drawing.Size(124, 29)
        Me.btnDeleteWTF.TabIndex = 1
        Me.btnDeleteWTF.Text = "&Delete Facility..."
        Me.fgWTFs.ColumnInfo = resources.GetString("fgWTFs.ColumnInfo")
        Me.fgWTFs.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.[Shared]
        Me.fgWTFs.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgWTFs.ColumnPickerInfo.ShowToolButton = False
        Me.fgWTFs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgWTFs.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpProvider.SetHelpString(Me.fgWTFs, resources.GetString("fgWTFs.HelpString"))
        Me.fgWTFs.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgWTFs.Location = New System.Drawing.Point(3, 45)
        Me.fgWTFs.Name = "fgWTFs"
        Me.HelpProvider.SetShowHelp(Me.fgWTFs, True)
        Me.fgWTFs.Size = New System.Drawing.Size(775, 95)
        Me.fgWTFs.StyleInfo = resources.GetString("fgWTFs.StyleInfo")
        Me.fgWTFs.TabIndex = 1
        Me.fgWTFs.UseCompatibleTextRendering = False
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point)
        Me.Label3.Location = New System.Drawing.Point(3, 143)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(775, 25)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Distribution of Discharge from Selected Waste Treatment Facility:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.fgWTFSegments.ColumnInfo = resources.GetString("fgWTFSegments.ColumnInfo")
        Me.fgWTFSegments.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.[Shared]
        Me.fgWTFSegments.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgWTFSegments.ColumnPickerInfo.ShowToolButton = False
        Me.fgWTFSegments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgWTFSegments.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpProvider.SetHelpString(Me.fgWTFSegments, resources.GetString("fgWTFSegments.HelpString"))
        Me.fgWTFSegments.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
        Me.fgWTFSegments.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgWTFSegments.Location = New System.Drawing.Point(3, 171)
        Me.fgWTFSegments.Name = "fgWTFSegments"
        Me.HelpProvider.SetShowHelp(Me.fgWTFSegments, True)
        Me.fgWTFSegments.Size = New System.Drawing.Size(775, 229)
        Me.fgWTFSegments.StyleInfo = resources.GetString("fgWTFSegments.StyleInfo")
        Me.fgWTFSegments.TabIndex = 3
        Me.fgWTFSegments.UseCompatibleTextRendering = False
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.AutoSize = True
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.Controls.Add(Me.picWTFBad)
        Me.Panel2.Controls.Add(Me.picWTFGood)
        Me.Panel2.Controls.Add(Me.lblSumWTF)
        Me.Panel2.Location = New System.Drawing.Point(3, 406)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(775, 23)
        Me.Panel2.TabIndex = 4
        Me.HelpProvider.SetHelpString(Me.picWTFBad, "This icon tells you at a glance whether your model structure is valid.")
        Me.picWTFBad.Image = CType(resources.GetObject("picWTFBad.Image"), System.Drawing.Image)
        Me.picWTFBad.Location = New System.Drawing.Point(4, 4)
        Me.picWTFBad.Name = "picWTFBad"
        Me.HelpProvider.SetShowHelp(Me.picWTFBad, True)
        Me.picWTFBad.Size = New System.Drawing.Size(16, 16)
        Me.picWTFBad.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picWTFBad.TabIndex = 9
        Me.picWTFBad.TabStop = False
        Me.ToolTip.SetToolTip(Me.picWTFBad, "The percentages in the segment distribution to not total to 100; please check you" &
                                            " input.")
        Me.picWTFBad.Visible = False
        Me.HelpProvider.SetHelpString(Me.picWTFGood, "This icon tells you at a glance whether your model structure is valid.")
        Me.picWTFGood.Image = CType(resources.GetObject("picWTFGood.Image"), System.Drawing.Image)
        Me.picWTFGood.Location = New System.Drawing.Point(4, 4)
        Me.picWTFGood.Name = "picWTFGood"
        Me.HelpProvider.SetShowHelp(Me.picWTFGood, True)
        Me.picWTFGood.Size = New System.Drawing.Size(16, 16)
        Me.picWTFGood.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picWTFGood.TabIndex = 10
        Me.picWTFGood.TabStop = False
        Me.ToolTip.SetToolTip(Me.picWTFGood, "Your model structure is correct. Good job!")
        Me.lblSumWTF.AutoSize = True
        Me.lblSumWTF.Location = New System.Drawing.Point(30, 4)
        Me.lblSumWTF.Name = "lblSumWTF"
        Me.lblSumWTF.Size = New System.Drawing.Size(219, 15)
        Me.lblSumWTF.TabIndex = 0
        Me.lblSumWTF.Text = "Sum of all percentages entered above = "
        Me.tpO2Injection.BackColor = System.Drawing.Color.Transparent
        Me.tpO2Injection.Controls.Add(Me.TableLayoutPanel2)
        Me.tpO2Injection.Location = New System.Drawing.Point(4, 4)
        Me.tpO2Injection.Name = "tpO2Injection"
        Me.tpO2Injection.Size = New System.Drawing.Size(781, 433)
        Me.tpO2Injection.TabIndex = 7
        Me.tpO2Injection.Text = "O2 Injection"
        Me.tpO2Injection.UseVisualStyleBackColor = True
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel4, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.fgO2Segments, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.fgO2, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
    End Sub

#End Region

End Class
