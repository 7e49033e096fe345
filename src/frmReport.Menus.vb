' Handles the report form's menu, toolbar and chart-option events, and fills the calibration and
' partition difference tables. Toolbar buttons raise the matching menu item's click, so both share
' one path into Output, report building, saving or help. Graph-style buttons and legend boxes
' redraw one chart through DrawGraph, keyed by enumChart. FillTableDiff walks the segments of each
' selected branch and compares one parameter, either computed against field calibration or current
' against another version. It writes a row per segment and then average, maximum and RMS rows.
' With Option Strict Off, the Object results of Choose and IIf can be assigned to Single, enum and
' typed variables without casts.
Option Strict Off
Option Explicit On

Imports C1.Win.Chart
Imports C1.Util.Localization
Imports C1.Win.Chart.Layers

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Collects every display, labeling and axis-range choice for drawing a graph into one value
    ''' that can be passed around whole.
    ''' </summary>
    Friend Structure GraphOptionsStruct
        Dim Display_computed As Boolean ' determines whether computed series will be displayed
        Dim Display_calibration As Boolean ' determines whether calibration series will be displayed
        Dim Display_DO_standards As Boolean ' determines whether to display DO standards series
        Dim Label_computed_number As Boolean ' use number labels on computed series
        Dim Label_calibration_number As Boolean ' use number labels on calibration series
        Dim Label_DOStd_number As Boolean ' use number labels on DO standards series
        Dim Label_computed_name As Boolean ' use name labels on computed series
        Dim Label_calibration_name As Boolean ' use name labels on calibration series
        Dim Label_DOStd_name As Boolean ' use name labels on DO standards series
        Dim Label_sections As Boolean ' use names for section labels
        Dim Label_wtfs As Boolean ' label waste treatment facility symbols
        Dim Display_flyovers As Boolean ' display flyover map identification text
        Dim Computed_symbols As Boolean ' displays computed symbols in appropriate locations
        Dim Colored_background As Boolean ' displays graph background in color
        Dim Monochrome_plots As Boolean ' tells whether computed series will be black and calibration series will be gray
        Dim AutoX As Boolean ' determines whether maximum and minimum X values are automatically chosen
        Dim MinX As Single ' minimum X value on Plot graph
        Dim MaxX As Single ' maximum X value on Plot graph
        Dim AutoY As Boolean ' determines whether maximum and minimum Y values are automatically chosen
        Dim MinY As Single ' minimum Y value on Plot graph
        Dim MaxY As Single ' maximum Y value on Plot graph
        Dim Footnote As String ' description of series displayed
    End Structure

    ''' <summary>
    ''' Names which of the form's three charts DrawGraph should redraw; each event handler below
    ''' passes one of these.
    ''' </summary>
    Public Enum enumChart
        chtData
        chtCalibration
        chtPartition
    End Enum

    ''' <summary>
    ''' Fills the calibration grid (IsCalibration True) or the partition grid (False) with one row
    ''' per segment, followed by three summary rows.
    ''' </summary>
    Private Sub FillTableDiff(ByVal IsCalibration As Boolean)
        Dim I, NumBranches, M, N, K, J, Seg2 As Integer
        Dim sumDeviation, avgDeviation, maxDeviation, rmsDeviation As Single
        Dim ProjectData1, ProjectData2 As clsProject.structProject
        Dim Parameter1, Parameter2 As Single
        Dim UpSeg As Integer
        Dim ThisGrid As MyFlexGrid
        Dim ThisCategory As ComboBox

        modCommon.HideChart()

        'Get out if no first dataset is selected
        If cboBranch.SelectedIndex = -1 Then Exit Sub

        ' IIf evaluates both arguments and returns Object, so the result is cast back. The grid
        ' and category combo chosen here decide where rows go and which parameter is compared.
        ThisGrid = CType(IIf(IsCalibration, fgCalibration, fgPartition), MyFlexGrid)
        ThisCategory = CType(IIf(IsCalibration, cboCategoryCal, cboCategoryPart), ComboBox)

        ' In calibration mode each segment is compared with its own Calibration values, so both
        ' copies come from the current project.
        If IsCalibration Then
            ProjectData1 = ThisProject.ProjectData.Copy
            ProjectData2 = ThisProject.ProjectData.Copy
        Else
            If cboVersion2.SelectedIndex = -1 Then
                Exit Sub
            End If
            ProjectData1 = ThisProject.ProjectData.Copy
            ' Entry 0 of cboVersion2 stands for the project's last data. Any other entry is
            ' matched by name against the loaded projects.
            If cboVersion2.SelectedIndex = 0 Then
                ProjectData2 = ThisProject.LastProjectData.Copy
            Else
                For I = 0 To NumProjects - 1
                    If Project(I).ProjectData.Name = cboVersion2.SelectedItem Then
                        ProjectData2 = Project(I).ProjectData.Copy
                        Exit For
                    End If
                Next I
            End If
        End If

        'Note: visibility turned off and back on to auto-size columns when text is first set
        ThisGrid.Visible = False

        ' Index 0 of cboBranch selects all branches, and any other index N limits the table to
        ' branch N (see the test inside the loop).
        NumBranches = cboBranch.SelectedIndex

        With ProjectData1.ScaleFactor
            ThisGrid.SetHeadings("Seg.|No.~Upstream Section|Name~River|Mile~" & IIf(IsCalibration, "Calculated~Field", "Current Version~" & cboVersion2.Text) & "~Difference")

            ' Rows are matched by river mile, so a different segment count only warns. A different
            ' branch count ends the fill, because branches are paired by number.
            If ProjectData1.NumBranches <> ProjectData2.NumBranches Then
                modCommon.ErrorMsg("The number of branches are not equal for these two model versions, so partition information cannot be displayed.", Nothing)
                Exit Sub
            ElseIf ProjectData1.NumSegments <> ProjectData2.NumSegments Then
                MessageBox.Show("The number of segments are not equal for these two model versions, so partition information can only be displayed where segment river miles coincide.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            For M = 1 To ProjectData1.NumBranches
                If NumBranches = 0 Or NumBranches = M Then
                    UpSeg = ProjectData1.Branch(M).USSegment
                    ' Segments are visited from the branch's upstream segment by following
                    ' DSSegment links, once per segment the branch holds.
                    For N = 1 To ProjectData1.Branch(M).NumSegments
                        With ProjectData1.Segment(UpSeg)
                            ' Choose is 1-based, so SelectedIndex 0 picks flow and 12 picks
                            ' temperature. The combo's item order must match this list. Depth is
                            ' scaled and temperature offset by the version's ScaleFactor.
                            Parameter1 = Choose(ThisCategory.SelectedIndex + 1, .SumFlow, .DOx, .DoDef, .DOSat, .Salinity, .Chloride, .CBOD, .CBOD2, .NBOD, .NH3, .Substance, .Depth * ProjectData1.ScaleFactor.Depth, .Temp + ProjectData1.ScaleFactor.Temp)
                            If IsCalibration Then
                                With .Calibration
                                    ' The field values use the same category order as above but
                                    ' are taken unscaled.
                                    Parameter2 = Choose(ThisCategory.SelectedIndex + 1, .Flow, .DOx, .DODef, .DOSat, .Salinity, .Chloride, .CBOD, .CBOD2, .NBOD, .NH3, .Substance, .Depth, .Temp)
                                End With
                            Else
                                With ProjectData2
                                    Seg2 = .Branch(M).USSegment
                                    ' Searches the same branch of the second version for a segment
                                    ' whose river mile is within 0.01 of the current one. If none
                                    ' is found, Parameter2 is left as NaN.
                                    For J = 1 To .Branch(M).NumSegments
                                        Parameter2 = Single.NaN
                                        If Math.Abs(.Segment(Seg2).RMile - ProjectData1.Segment(UpSeg).RMile) < 0.01 Then
                                            With .Segment(Seg2)
                                                Parameter2 = Choose(ThisCategory.SelectedIndex + 1, .SumFlow, .DOx, .DoDef, .DOSat, .Salinity, .Chloride, .CBOD, .CBOD2, .NBOD, .NH3, .Substance, .Depth * ProjectData2.ScaleFactor.Depth, .Temp + ProjectData2.ScaleFactor.Temp)
                                            End With
                                            Exit For
                                        End If
                                        Seg2 = .Segment(Seg2).DSSegment
                                    Next J
                                End With
                            End If
                            ' Columns are separated by "~". The difference is computed even when
                            ' one side is NaN, since NaN carries through the subtraction.
                            ThisGrid.AddRow(String.Format("{0}~{1}~{2:0.00}~{3:0.00}~{4:0.00}~{5:0.00}", UpSeg, .USSection.Name, .RMile, modCommon.TestNull(Parameter1, ""), modCommon.TestNull(CType(Parameter2, Object), ""), modCommon.TestNull(Parameter1 - Parameter2, "")))
                            ' Only segments with both values count toward K and the statistics, so
                            ' unmatched rows show in the table but do not skew the summary.
                            If Not Double.IsNaN(Parameter1) And Not Double.IsNaN(Parameter2) Then
                                sumDeviation += (Parameter1 - Parameter2) ^ 2
                                avgDeviation += Parameter1 - Parameter2
                                ' The maximum keeps its sign. With differences 1 and -3,
                                ' maxDeviation ends as -3 because its magnitude is larger.
                                If Math.Abs(Parameter1 - Parameter2) > Math.Abs(maxDeviation) Then
                                    maxDeviation = Parameter1 - Parameter2
                                End If
                                K += 1
                            End If
                            UpSeg = .DSSegment
                        End With
                    Next N
                End If
            Next M
        End With

        ' When no segment has both values, the statistics are zeroed instead of being divided by K
        ' = 0.
        If K = 0 Then
            sumDeviation = 0
            avgDeviation = 0
        Else
            ' sumDeviation becomes the RMS here. With differences 1 and -3: (1 + 9) / 2 = 5, the
            ' square root gives 2.24, and the average is (1 - 3) / 2 = -1.
            sumDeviation = CSng(Math.Sqrt(sumDeviation / K))
            avgDeviation /= K
        End If

        ThisGrid.AddRow(String.Format("~~~~{0}~{1:0.00}", "Avg Deviation:", TestNull(avgDeviation, "")))
        ThisGrid.AddRow(String.Format("~~~~{0}~{1:0.00}", "Max Deviation:", TestNull(maxDeviation, "")))
        ThisGrid.AddRow(String.Format("~~~~{0}~{1:0.00}", "RMS Deviation:", TestNull(sumDeviation, "")))
        ThisGrid.AddNote("River Miles represent segment average values.")
        ' Places the current cell on the first data cell after the grid is filled.
        ThisGrid.Row = 1
        ThisGrid.Col = 1
        ThisGrid.Visible = True

    End Sub

    ''' <summary>
    ''' Any of the three calibration graph-style buttons redraws the calibration chart.
    ''' </summary>
    Private Sub optTwoSeriesCal_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles optTwoSeriesCal.Click, optDifferencesCal.Click, optRegressionCal.Click
        DrawGraph(enumChart.chtCalibration)
    End Sub

    ''' <summary>
    ''' Any of the three partition graph-style buttons redraws the partition chart.
    ''' </summary>
    Private Sub optTwoSeriesPart_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles optTwoSeriesPart.Click, optDifferencesPart.Click, optRegressionPart.Click
        DrawGraph(enumChart.chtPartition)
    End Sub

    ''' <summary>
    ''' Each legend box redraws only its own chart so the legend setting takes effect.
    ''' </summary>
    Private Sub chkLegend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLegend.Click
        DrawGraph(enumChart.chtData)
    End Sub

    Private Sub chkLegendCal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLegendCal.Click
        DrawGraph(enumChart.chtCalibration)
    End Sub

    Private Sub chkLegendPart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLegendPart.Click
        DrawGraph(enumChart.chtPartition)
    End Sub

    ''' <summary>
    ''' Choosing another version rebuilds the partition table and its chart together, so both
    ''' compare against the same data.
    ''' </summary>
    Private Sub cboVersion2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboVersion2.SelectedIndexChanged
        FillTableDiff(False)
        DrawGraph(enumChart.chtPartition)
    End Sub

    ''' <summary>
    ''' Each File menu item hands a different output target to Output.
    ''' </summary>
    Private Sub mnuFileSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles msFileSendToTextFile.Click
        Output(modGaEst.enumOutput.outputFile)
    End Sub

    Private Sub mnuFileExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles msFileSendToExcel.Click
        Output(modGaEst.enumOutput.outputExcel)
    End Sub

    Private Sub mnuFilePreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles msFilePrintPreview.Click
        Output(modGaEst.enumOutput.outputPreview)
    End Sub

    Private Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles msFilePrint.Click
        Output(modGaEst.enumOutput.outputPrint)
    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles msFileClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The charts' designer menu (shown until a graph tab replaces it) copies, prints and exports
    ''' the chart it was opened on, as the chart menu of SetupChartContextMenu does.
    ''' </summary>
    Private Sub mnuPopupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuCopy.Click, mnuPrint.Click, mnuExcel.Click
        modCommon.mnu_Click(sender, e)
    End Sub

    Private Sub mnuFilePageSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles msFilePageSetup.Click
        modCommon.PageSetup()
    End Sub

    Private Sub mnuHelpHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Opens the form's help file through the standard Windows Forms Help class.
        Help.ShowHelp(Me, HelpFile)
    End Sub

    Private Sub mnuHelpWhatsThis_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles msHelpWhatsThis.Click
        ' WinForms shows the title-bar help button only when the minimize and maximize boxes are
        ' hidden. Turning the mode on hides both boxes and shows the help button, and turning it
        ' off reverses this. The toolbar button mirrors the new checked state.
        With CType(sender, ToolStripMenuItem)
            Me.MinimizeBox = .Checked
            Me.MaximizeBox = .Checked
            Me.HelpButton = Not .Checked
            .Checked = Not .Checked
            tsBtnHelp.Checked = .Checked
        End With
    End Sub

    Private Sub mnuRptOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles msReportOptions.Click
        Dim I As Integer
        Dim frmOptions As New frmReportOptions

        'Display options and set preferences
        If frmOptions.ShowDialog(Me) = DialogResult.OK Then
            With ThisProject.ProjectData
                .ReportHeadingLinked = modGaEst.ThisProject.ProjectData.ReportHeadingLinked
                For I = 0 To 3
                    .ReportHeading(I) = modGaEst.ThisProject.ProjectData.ReportHeading(I)
                Next I
            End With
        End If

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmOptions.Dispose()
        frmOptions = Nothing
    End Sub

    ''' <summary>
    ''' Lets the user pick several reports and build them either combined into one output or one
    ''' after another, remembering each choice in the user settings.
    ''' </summary>
    Private Sub mnuRptMult_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles msReportMultiple.Click
        Dim ReportNames As String()
        Dim reports() As clsProject.enumReports
        Dim I, J As Integer
        Dim frmMultiple As New frmMultipleReports
        Dim chkReport As CheckedListBox

        With frmMultiple
            ' The position of each name must match the enum order in the Choose calls below,
            ' because the list index is used to pick the report.
            ReportNames = New String() {"Calculated Segment Results", "Waste Treatment Facilities", "Oxygen Injection Facilities", "Processed Segment Data", "Dissolved Oxygen Summary", "Decay Rates", "Reaeration, SOD, Net P/R", "Ammonia Toxicity Results", "Custom Table"}
            chkReport = .lstReports
            For I = 0 To ReportNames.Length - 1
                ' Each item's checked state is restored from the setting saved under its name,
                ' defaulting to unchecked.
                chkReport.Items.Add(ReportNames(I), CBool(GetSetting("GAEST", "Reports", ReportNames(I), False)))
            Next
            ' Note:can set the checked state using chkreport.Checked item (I) if you want to at a later time.

            If .ShowDialog(Me) = DialogResult.OK Then
                Dim ThisGrid As New MyFlexGrid
                chkReport = .lstReports
                If .chkCombine.Checked Then
                    ' The array is sized to the number of checked items and then filled in list
                    ' order, with J as the next free slot.
                    ReDim reports(chkReport.CheckedItems.Count - 1)
                    J = 0
                    For I = 0 To chkReport.Items.Count - 1
                        ' Every item's state is saved, checked or not, so unticking a report is
                        ' remembered as well.
                        SaveSetting("GAEST", "Reports", chkReport.Items(I), chkReport.GetItemChecked(I))
                        If chkReport.GetItemChecked(I) Then
                            reports(J) = Choose(I + 1, clsProject.enumReports.CalculatedSegmentRpt, clsProject.enumReports.WTFInput, clsProject.enumReports.O2InjInput, clsProject.enumReports.ProcessedSegmentRpt, clsProject.enumReports.DoSummaryRpt, clsProject.enumReports.DecayRatesRpt, clsProject.enumReports.ReaerationRpt, clsProject.enumReports.AmmoniaRpt, clsProject.enumReports.Custom)
                            J += 1
                        End If
                    Next
                    ' All checked reports go to one BuildReport call, which produces them
                    ' together.
                    ThisProject.BuildReport(reports, ThisGrid, OutputTo, 0)
                Else
                    ReDim reports(0)
                    For I = 0 To chkReport.Items.Count - 1
                        SaveSetting("GAEST", "Reports", chkReport.Items(I), chkReport.GetItemChecked(I))
                        If chkReport.GetItemChecked(I) Then
                            ' A single-element array is reused, and BuildReport runs once for each
                            ' checked report with the same grid.
                            reports(0) = Choose(I + 1, clsProject.enumReports.CalculatedSegmentRpt, clsProject.enumReports.WTFInput, clsProject.enumReports.O2InjInput, clsProject.enumReports.ProcessedSegmentRpt, clsProject.enumReports.DoSummaryRpt, clsProject.enumReports.DecayRatesRpt, clsProject.enumReports.ReaerationRpt, clsProject.enumReports.AmmoniaRpt, clsProject.enumReports.Custom)
                            ThisProject.BuildReport(reports, ThisGrid, OutputTo, 0)
                        End If
                    Next
                End If
            End If
        End With
        frmMultiple.Dispose()
        frmMultiple = Nothing
    End Sub

    ''' <summary>
    ''' One handler serves every single-report menu item; the report is found by comparing the
    ''' clicked item's text with each item's text.
    ''' </summary>
    Private Sub mnuRptCalculatedReach_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles msReportCalculated.Click, msReportWastewater.Click, msReportO2Inj.Click, msReportProcessed.Click, msReportDecayRates.Click, msReportReaeration.Click, msReportDOSummary.Click, msReportAmmonia.Click, msReportCustom.Click, msReportResTime.Click
        Dim ThisGrid As New MyFlexGrid
        Dim ThisName As String
        Dim OneReport As clsProject.enumReports
        Dim reports() As clsProject.enumReports

        ' Because matching is by text, two items with the same caption would both resolve to the
        ' first matching branch.
        ThisName = CType(sender, ToolStripMenuItem).Text
        If ThisName = msReportCalculated.Text Then
            OneReport = clsProject.enumReports.CalculatedSegmentRpt
        ElseIf ThisName = msReportDecayRates.Text Then
            OneReport = clsProject.enumReports.DecayRatesRpt
        ElseIf ThisName = msReportDOSummary.Text Then
            OneReport = clsProject.enumReports.DoSummaryRpt
        ElseIf ThisName = msReportProcessed.Text Then
            OneReport = clsProject.enumReports.ProcessedSegmentRpt
        ElseIf ThisName = msReportWastewater.Text Then
            OneReport = clsProject.enumReports.WTFInput
        ElseIf ThisName = msReportO2Inj.Text Then
            OneReport = clsProject.enumReports.O2InjInput
        ElseIf ThisName = msReportReaeration.Text Then
            OneReport = clsProject.enumReports.ReaerationRpt
        ElseIf ThisName = msReportAmmonia.Text Then
            OneReport = clsProject.enumReports.AmmoniaRpt
        ElseIf ThisName = msReportResTime.Text Then
            OneReport = clsProject.enumReports.ResTimeRpt
        ElseIf ThisName = msReportCustom.Text Then
            OneReport = clsProject.enumReports.Custom
        End If
        ' BuildReport takes an array, so the single report is wrapped in one.
        reports = New clsProject.enumReports() {OneReport}

        ' The output target comes from the saved "Output" setting, defaulting to 0 when none is
        ' stored.
        ThisProject.BuildReport(reports, ThisGrid, CType(GetSetting("GAEST", "Reports", "Output", CStr(0)), modGaEst.enumOutput), 0)

    End Sub

    Private Sub mnuFileSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles msFileSaveAs.Click
        Dim CommonDialog1Save As New SaveFileDialog

        With CommonDialog1Save
            .DefaultExt = "ndo"
            .Filter = "GaEst natural DO files (*.ndo)|*.ndo"
            .AddExtension = True
            .ValidateNames = True

            If .ShowDialog(Me) = DialogResult.OK Then
                ' Remove the output file if it exists
                If Dir(.FileName) <> vbNullString Then
                    Kill(.FileName)
                End If

                ' Writes the project to the chosen file with the .ndo extension the dialog
                ' enforces.
                ThisProject.WriteStdData(.FileName, True)
            End If
        End With
        CommonDialog1Save = Nothing
    End Sub

    ''' <summary>
    ''' Changing the matrix category rebuilds the matrix table.
    ''' </summary>
    Private Sub cboCategoryMatrix_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboCategoryMatrix.SelectedIndexChanged
        FillMatrix()
    End Sub

    'Calls menu click handlers from matching toolbar buttons
    Private Sub tsBtn_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles tsBtnClose.Click, tsBtnSave.Click, tsBtnExcel.Click, tsBtnPreview.Click,
        tsBtnPrint.Click, tsBtnMult.Click, tsBtnHelp.Click
        ' Each button raises its menu item's click, so the toolbar runs exactly the same handler
        ' as the menu. The Save button maps to Save As, and the Help button to What's This.
        If sender Is tsBtnClose Then
            msFileClose.PerformClick()
        ElseIf sender Is tsBtnExcel Then
            msFileSendToExcel.PerformClick()
        ElseIf sender Is tsBtnHelp Then
            msHelpWhatsThis.PerformClick()
        ElseIf sender Is tsBtnMult Then
            msReportMultiple.PerformClick()
        ElseIf sender Is tsBtnPreview Then
            msFilePrintPreview.PerformClick()
        ElseIf sender Is tsBtnPrint Then
            msFilePrint.PerformClick()
        ElseIf sender Is tsBtnSave Then
            msFileSaveAs.PerformClick()
        End If
    End Sub

End Class
