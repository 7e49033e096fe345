Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        msVersionRemove.Image = CType(resources.GetObject("msVersionRemove.Image"), System.Drawing.Image)
        msVersionRemove.Name = "msVersionRemove"
        msVersionRemove.Size = New System.Drawing.Size(220, 22)
        msVersionRemove.Text = "&Remove..."
        msVersionRemove.ToolTipText = "Permanently remove one of your model versions"
        msVersionOrder.Image = CType(resources.GetObject("msVersionOrder.Image"), System.Drawing.Image)
        msVersionOrder.Name = "msVersionOrder"
        msVersionOrder.Size = New System.Drawing.Size(220, 22)
        msVersionOrder.Text = "Change &Order..."
        msVersionOrder.ToolTipText = "Change the order of the versions in the version list"
        msVersionCompare.Image = CType(resources.GetObject("msVersionCompare.Image"), System.Drawing.Image)
        msVersionCompare.Name = "msVersionCompare"
        msVersionCompare.Size = New System.Drawing.Size(220, 22)
        msVersionCompare.Text = "&Compare..."
        msVersionCompare.ToolTipText = "Compare the model settings of two versions"
        ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        ToolStripMenuItem5.Size = New System.Drawing.Size(217, 6)
        msVersionAdd.Image = CType(resources.GetObject("msVersionAdd.Image"), System.Drawing.Image)
        msVersionAdd.Name = "msVersionAdd"
        msVersionAdd.Size = New System.Drawing.Size(220, 22)
        msVersionAdd.Text = "&Add from Other GaEst File..."
        msVersionAdd.ToolTipText = "Add another version of your model by loading it from a separate GaEst file"
        msVersionSave.Image = CType(resources.GetObject("msVersionSave.Image"), System.Drawing.Image)
        msVersionSave.Name = "msVersionSave"
        msVersionSave.Size = New System.Drawing.Size(220, 22)
        msVersionSave.Text = "&Save to New GaEst File..."
        msVersionSave.ToolTipText = "Save one or more versions to a separate GaEst file"
        msModel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {msModelBuild, msModelJoin, ToolStripMenuItem6, msModelRun, msModelPartition})
        msModel.Name = "msModel"
        msModel.Size = New System.Drawing.Size(53, 20)
        msModel.Text = "&Model"
        msModelBuild.Image = CType(resources.GetObject("msModelBuild.Image"), System.Drawing.Image)
        msModelBuild.Name = "msModelBuild"
        msModelBuild.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        msModelBuild.Size = New System.Drawing.Size(231, 22)
        msModelBuild.Text = "&Build New Model..."
        msModelBuild.ToolTipText = "Build new (or rebuild current) model using a simplified wizard interface"
        msModelJoin.Image = CType(resources.GetObject("msModelJoin.Image"), System.Drawing.Image)
        msModelJoin.Name = "msModelJoin"
        msModelJoin.Size = New System.Drawing.Size(231, 22)
        msModelJoin.Text = "&Join Models..."
        msModelJoin.ToolTipText = "Join a second (upstream) model to this one"
        ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        ToolStripMenuItem6.Size = New System.Drawing.Size(228, 6)
        msModelRun.Image = CType(resources.GetObject("msModelRun.Image"), System.Drawing.Image)
        msModelRun.ImageTransparentColor = System.Drawing.Color.Silver
        msModelRun.Name = "msModelRun"
        msModelRun.ShortcutKeys = System.Windows.Forms.Keys.F5
        msModelRun.Size = New System.Drawing.Size(231, 22)
        msModelRun.Text = "&Run GaEst Analysis..."
        msModelRun.ToolTipText = "Perform Dosag analysis for the currently selected version and display results"
        msModelPartition.Image = CType(resources.GetObject("msModelPartition.Image"), System.Drawing.Image)
        msModelPartition.ImageTransparentColor = System.Drawing.Color.Silver
        msModelPartition.Name = "msModelPartition"
        msModelPartition.ShortcutKeys = System.Windows.Forms.Keys.F6
        msModelPartition.Size = New System.Drawing.Size(231, 22)
        msModelPartition.Text = "Display Current &Partition..."
        msModelPartition.ToolTipText = "Display comparison of this run and previous run"
        msReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {msReportsGeneral, msReportsBranch, msReportsGeometry, msReportsWaterQuality, msReportsDecay, msReportsMarshFlows, msReportsMarshLoads, msReportsWTFs, msReportsO2Inj, msReportsAll, ToolStripMenuItem8, msReportsMultiple, ToolStripMenuItem9, msReportsOptions})
        msReports.Name = "msReports"
        msReports.Size = New System.Drawing.Size(59, 20)
        msReports.Text = "&Reports"
        msReportsGeneral.Name = "msReportsGeneral"
        msReportsGeneral.Size = New System.Drawing.Size(239, 22)
        msReportsGeneral.Text = "G&eneral Settings"
        msReportsGeneral.ToolTipText = "Print the ""General Settings"" report"
        msReportsBranch.Name = "msReportsBranch"
        msReportsBranch.Size = New System.Drawing.Size(239, 22)
        msReportsBranch.Text = "&Branches && Boundaries"
        msReportsBranch.ToolTipText = "Print the ""Branch/Headwater Data"" report"
        msReportsGeometry.Name = "msReportsGeometry"
        msReportsGeometry.Size = New System.Drawing.Size(239, 22)
        msReportsGeometry.Text = "Estuary &Geometry"
        msReportsGeometry.ToolTipText = "Print the ""Model Reach Structure"" report"
        msReportsWaterQuality.Name = "msReportsWaterQuality"
        msReportsWaterQuality.Size = New System.Drawing.Size(239, 22)
        msReportsWaterQuality.Text = "&Instream Water Quality && Rates"
        msReportsWaterQuality.ToolTipText = "Print the ""Stream Geometry"" report"
        msReportsDecay.Name = "msReportsDecay"
        msReportsDecay.Size = New System.Drawing.Size(239, 22)
        msReportsDecay.Text = "&Decay Rates at 20°C"
        msReportsDecay.ToolTipText = "Print ""Decay Rate"" report"
        msReportsMarshFlows.Name = "msReportsMarshFlows"
        msReportsMarshFlows.Size = New System.Drawing.Size(239, 22)
        msReportsMarshFlows.Text = "&Marsh Flows"
        msReportsMarshFlows.ToolTipText = "Print ""Stream Flow & Velocity"" report"
        msReportsMarshLoads.Name = "msReportsMarshLoads"
        msReportsMarshLoads.Size = New System.Drawing.Size(239, 22)
        msReportsMarshLoads.Text = "Marsh &Loadings"
        msReportsMarshLoads.ToolTipText = "Print the ""Water Quality Input"" report"
        msReportsWTFs.Name = "msReportsWTFs"
        msReportsWTFs.Size = New System.Drawing.Size(239, 22)
        msReportsWTFs.Text = "&Waste Treatment Facilities"
        msReportsWTFs.ToolTipText = "Print the ""Intakes & Discharges"" report"
        msReportsO2Inj.Name = "msReportsO2Inj"
        msReportsO2Inj.Size = New System.Drawing.Size(239, 22)
        msReportsO2Inj.Text = "&Oxygen Injection Facilities"
        msReportsO2Inj.ToolTipText = "Print the ""Reaeration, SOD, Net P/R"" report"
        msReportsAll.Name = "msReportsAll"
        msReportsAll.Size = New System.Drawing.Size(239, 22)
        msReportsAll.Text = "&All Input Data"
        msReportsAll.ToolTipText = "Print the ""All Input Data"" report which includes all input variables"
        ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        ToolStripMenuItem8.Size = New System.Drawing.Size(236, 6)
        msReportsMultiple.Image = CType(resources.GetObject("msReportsMultiple.Image"), System.Drawing.Image)
        msReportsMultiple.Name = "msReportsMultiple"
        msReportsMultiple.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        msReportsMultiple.Size = New System.Drawing.Size(239, 22)
        msReportsMultiple.Text = "&Multiple Reports..."
        msReportsMultiple.ToolTipText = "Output one or more formal reports to printer, text file, or Excel"
        ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        ToolStripMenuItem9.Size = New System.Drawing.Size(236, 6)
        msReportsOptions.Image = CType(resources.GetObject("msReportsOptions.Image"), System.Drawing.Image)
        msReportsOptions.Name = "msReportsOptions"
        msReportsOptions.Size = New System.Drawing.Size(239, 22)
        msReportsOptions.Text = "Report &Options..."
        msReportsOptions.ToolTipText = "Specify report headers and other report options"
        msTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {msToolsCalculator, ToolStripSeparator6, msToolsInterpolate, msToolsResTime, ToolStripSeparator7, msToolsHAR03})
        msTools.Name = "msTools"
        msTools.Size = New System.Drawing.Size(46, 20)
        msTools.Text = "&Tools"
        msToolsCalculator.Image = CType(resources.GetObject("msToolsCalculator.Image"), System.Drawing.Image)
        msToolsCalculator.Name = "msToolsCalculator"
        msToolsCalculator.Size = New System.Drawing.Size(193, 22)
        msToolsCalculator.Text = "&Calculator..."
        msToolsCalculator.ToolTipText = "Open the GaEst Calculator for selected model characteristics"
        ToolStripSeparator6.Name = "ToolStripSeparator6"
        ToolStripSeparator6.Size = New System.Drawing.Size(190, 6)
        msToolsInterpolate.Image = CType(resources.GetObject("msToolsInterpolate.Image"), System.Drawing.Image)
        msToolsInterpolate.Name = "msToolsInterpolate"
        msToolsInterpolate.Size = New System.Drawing.Size(193, 22)
        msToolsInterpolate.Text = "&Enhance Model Grid..."
        msToolsInterpolate.ToolTipText = "Improve your model by adding interpolated segments"
        msToolsResTime.Image = CType(resources.GetObject("msToolsResTime.Image"), System.Drawing.Image)
        msToolsResTime.Name = "msToolsResTime"
        msToolsResTime.Size = New System.Drawing.Size(193, 22)
        msToolsResTime.Text = "&Residence Time..."
        msToolsResTime.ToolTipText = "Compute the residence time of your model"
        ToolStripSeparator7.Name = "ToolStripSeparator7"
        ToolStripSeparator7.Size = New System.Drawing.Size(190, 6)
        msToolsHAR03.Image = CType(resources.GetObject("msToolsHAR03.Image"), System.Drawing.Image)
        msToolsHAR03.Name = "msToolsHAR03"
        msToolsHAR03.Size = New System.Drawing.Size(193, 22)
        msToolsHAR03.Text = "Create &HAR03 Model..."
        msToolsHAR03.ToolTipText = "Save current model as HAR03 model"
        msHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {msHelpWhatsThis, ToolStripMenuItem10, msHelpIntroduction, msHelpProcedures, msHelpBrunswick, msHelpO2Dynamics, msHelpEPA1999, ToolStripMenuItem11, msHelpTechSupport, msHelpVersionHistory, msHelpConfigure, msHelpUpdates, msHelpAbout})
        msHelp.Name = "msHelp"
        msHelp.Size = New System.Drawing.Size(44, 20)
        msHelp.Text = "&Help"
        msHelpWhatsThis.Image = CType(resources.GetObject("msHelpWhatsThis.Image"), System.Drawing.Image)
        msHelpWhatsThis.ImageTransparentColor = System.Drawing.Color.Fuchsia
        msHelpWhatsThis.Name = "msHelpWhatsThis"
        msHelpWhatsThis.Size = New System.Drawing.Size(284, 22)
        msHelpWhatsThis.Text = "Enable Context-Sensitive &Help             F1"
        msHelpWhatsThis.ToolTipText = resources.GetString("msHelpWhatsThis.ToolTipText")
        ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        ToolStripMenuItem10.Size = New System.Drawing.Size(281, 6)
        msHelpIntroduction.Name = "msHelpIntroduction"
        msHelpIntroduction.Size = New System.Drawing.Size(284, 22)
        msHelpIntroduction.Text = "&GaEst v4.0 Background"
        msHelpIntroduction.ToolTipText = "Display the PDF document"
        msHelpProcedures.Name = "msHelpProcedures"
        msHelpProcedures.Size = New System.Drawing.Size(284, 22)
        msHelpProcedures.Text = "&HydroQual Estuary Manual"
        msHelpProcedures.ToolTipText = "Display the PDF document"
        msHelpBrunswick.Name = "msHelpBrunswick"
        msHelpBrunswick.Size = New System.Drawing.Size(284, 22)
        msHelpBrunswick.Text = "&Brunswick Modeling Report"
        msHelpBrunswick.ToolTipText = "Display the PDF document"
        msHelpO2Dynamics.Name = "msHelpO2Dynamics"
        msHelpO2Dynamics.Size = New System.Drawing.Size(284, 22)
        msHelpO2Dynamics.Text = "&Oxygen Dynamics Paper by RB3"
        msHelpO2Dynamics.ToolTipText = "Display the PDF document"
        msHelpEPA1999.Name = "msHelpEPA1999"
        msHelpEPA1999.Size = New System.Drawing.Size(284, 22)
        msHelpEPA1999.Text = "&EPA 1989 Ammonia Criteria"
        msHelpEPA1999.ToolTipText = "Display the PDF document"
        ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        ToolStripMenuItem11.Size = New System.Drawing.Size(281, 6)
        msHelpTechSupport.Image = CType(resources.GetObject("msHelpTechSupport.Image"), System.Drawing.Image)
        msHelpTechSupport.Name = "msHelpTechSupport"
        msHelpTechSupport.Size = New System.Drawing.Size(284, 22)
        msHelpTechSupport.Text = "&Technical Support..."
        msHelpTechSupport.ToolTipText = "Get information about technical support"
        msHelpVersionHistory.Image = CType(resources.GetObject("msHelpVersionHistory.Image"), System.Drawing.Image)
        msHelpVersionHistory.Name = "msHelpVersionHistory"
        msHelpVersionHistory.Size = New System.Drawing.Size(284, 22)
        msHelpVersionHistory.Text = "&Version History..."
        msHelpVersionHistory.ToolTipText = "Display detailed information about changes made to each program release"
        msHelpConfigure.Image = CType(resources.GetObject("msHelpConfigure.Image"), System.Drawing.Image)
        msHelpConfigure.Name = "msHelpConfigure"
        msHelpConfigure.Size = New System.Drawing.Size(284, 22)
        msHelpConfigure.Text = "C&onfigure Updates..."
        msHelpConfigure.ToolTipText = "Configure update manager"
        msHelpUpdates.Image = CType(resources.GetObject("msHelpUpdates.Image"), System.Drawing.Image)
        msHelpUpdates.Name = "msHelpUpdates"
        msHelpUpdates.Size = New System.Drawing.Size(284, 22)
        msHelpUpdates.Text = "Check for &Updates"
        msHelpUpdates.ToolTipText = "Check web site for new version of program"
        msHelpAbout.Image = CType(resources.GetObject("msHelpAbout.Image"), System.Drawing.Image)
        msHelpAbout.Name = "msHelpAbout"
        msHelpAbout.Size = New System.Drawing.Size(284, 22)
        msHelpAbout.Text = "&About GaEst..."
        msHelpAbout.ToolTipText = "Display information about this application"
        AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        BackColor = System.Drawing.SystemColors.Control
        ClientSize = New System.Drawing.Size(836, 650)
        Controls.Add(TabMain)
        Controls.Add(StatusBar1)
        Controls.Add(pnlWatermark)
        Controls.Add(ToolbarMain)
        Controls.Add(MenuMain)
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        KeyPreview = True
        MinimumSize = New System.Drawing.Size(834, 689)
        Name = "frmMain"
        StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Text = "Georgia Estuary Editor"
        StatusBar1.ResumeLayout(False)
        StatusBar1.PerformLayout()
        GroupBox16.ResumeLayout(False)
        GroupBox16.PerformLayout()
        GroupBox15.ResumeLayout(False)
        GroupBox15.PerformLayout()
        GroupBox13.ResumeLayout(False)
        GroupBox13.PerformLayout()
        grpSalConv.ResumeLayout(False)
        grpSalConv.PerformLayout()
        grpNH3Crit.ResumeLayout(False)
        grpNH3Crit.PerformLayout()
        TabBranch.ResumeLayout(False)
        tpBrGeneral.ResumeLayout(False)
        TableLayoutPanel5.ResumeLayout(False)
        TableLayoutPanel5.PerformLayout()
        Panel6.ResumeLayout(False)
        CType(fgGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        tpUSBoundary.ResumeLayout(False)
        TableLayoutPanel4.ResumeLayout(False)
        TableLayoutPanel4.PerformLayout()
        CType(fgDSBoundary, System.ComponentModel.ISupportInitialize).EndInit()
        pnlUpstream.ResumeLayout(False)
        pnlUpstream.PerformLayout()
        CType(fgUSBoundary, System.ComponentModel.ISupportInitialize).EndInit()
        tpSegments.ResumeLayout(False)
        TableLayoutPanel6.ResumeLayout(False)
        TableLayoutPanel6.PerformLayout()
        Panel7.ResumeLayout(False)
        Panel7.PerformLayout()
        CType(fgSegments, System.ComponentModel.ISupportInitialize).EndInit()
        tpSections.ResumeLayout(False)
        TableLayoutPanel8.ResumeLayout(False)
        CType(fgSections, System.ComponentModel.ISupportInitialize).EndInit()
        tpTribs.ResumeLayout(False)
        TableLayoutPanel7.ResumeLayout(False)
        TableLayoutPanel7.PerformLayout()
        Panel8.ResumeLayout(False)
        Panel8.PerformLayout()
        CType(fgTribs, System.ComponentModel.ISupportInitialize).EndInit()
        tpCalibration.ResumeLayout(False)
        tpCalibration.PerformLayout()
        TableLayoutPanel9.ResumeLayout(False)
        CType(fgCalibration, System.ComponentModel.ISupportInitialize).EndInit()
        tpDischarges.ResumeLayout(False)
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        Panel1.ResumeLayout(False)
        CType(fgWTFs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(fgWTFSegments, System.ComponentModel.ISupportInitialize).EndInit()
        Panel2.ResumeLayout(False)
        Panel2.PerformLayout()
        CType(picWTFBad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(picWTFGood, System.ComponentModel.ISupportInitialize).EndInit()
        tpO2Injection.ResumeLayout(False)
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        Panel3.ResumeLayout(False)
        Panel4.ResumeLayout(False)
        Panel4.PerformLayout()
        CType(picO2Bad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(picO2Good, System.ComponentModel.ISupportInitialize).EndInit()
        CType(fgO2Segments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(fgO2, System.ComponentModel.ISupportInitialize).EndInit()
        tpStandards.ResumeLayout(False)
        TableLayoutPanel3.ResumeLayout(False)
        TableLayoutPanel3.PerformLayout()
        Panel5.ResumeLayout(False)
        Panel5.PerformLayout()
        CType(fgStandards, System.ComponentModel.ISupportInitialize).EndInit()
        tbNetwork.ResumeLayout(False)
        tbNetwork.PerformLayout()
        ContextMenuOtherFiles.ResumeLayout(False)
        tbProjectFiles.ResumeLayout(False)
        tbProjectFiles.PerformLayout()
        TabMain.ResumeLayout(False)
        tpGeneral.ResumeLayout(False)
        TableLayoutPanel14.ResumeLayout(False)
        Panel10.ResumeLayout(False)
        Panel10.PerformLayout()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        CType(chtGrid, System.ComponentModel.ISupportInitialize).EndInit()
        ContextMenuCht.ResumeLayout(False)
        tpModelSettings.ResumeLayout(False)
        TabModel.ResumeLayout(False)
        tpRunParameters.ResumeLayout(False)
        pnlParameters.ResumeLayout(False)
        pnlParameters.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        tpLandUse.ResumeLayout(False)
        TableLayoutPanel10.ResumeLayout(False)
        TableLayoutPanel10.PerformLayout()
        CType(fgLandUse, System.ComponentModel.ISupportInitialize).EndInit()
        Panel9.ResumeLayout(False)
        Panel9.PerformLayout()
        tpThetas.ResumeLayout(False)
        TableLayoutPanel11.ResumeLayout(False)
        CType(fgKinetics, System.ComponentModel.ISupportInitialize).EndInit()
        tpScaleFactors.ResumeLayout(False)
        TableLayoutPanel12.ResumeLayout(False)
        CType(fgScaleFactors, System.ComponentModel.ISupportInitialize).EndInit()
        tpErrors.ResumeLayout(False)
        TableLayoutPanel13.ResumeLayout(False)
        TableLayoutPanel13.PerformLayout()
        GroupBox3.ResumeLayout(False)
        CType(fgBounds, System.ComponentModel.ISupportInitialize).EndInit()
        frameOther.ResumeLayout(False)
        tpBranch.ResumeLayout(False)
        tpBranch.PerformLayout()
        tpNetwork.ResumeLayout(False)
        PanelLeft.ResumeLayout(False)
        PanelLeft.PerformLayout()
        CType(picNetwork, System.ComponentModel.ISupportInitialize).EndInit()
        ContextMenuNetwork.ResumeLayout(False)
        CType(picGreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(picRed, System.ComponentModel.ISupportInitialize).EndInit()
        PanelRight.ResumeLayout(False)
        CType(fgSegmentProp, System.ComponentModel.ISupportInitialize).EndInit()
        tpProfile.ResumeLayout(False)
        TableLayoutPanel15.ResumeLayout(False)
        TableLayoutPanel15.PerformLayout()
        pnlProfile.ResumeLayout(False)
        CType(chtProfile, System.ComponentModel.ISupportInitialize).EndInit()
        tpProject.ResumeLayout(False)
        tpProject.PerformLayout()
        ToolbarMain.ResumeLayout(False)
        ToolbarMain.PerformLayout()
        CType(ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        pnlWatermark.ResumeLayout(False)
        CType(PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        MenuMain.ResumeLayout(False)
        MenuMain.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
