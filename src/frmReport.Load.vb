' Loads and saves the results window of an estuary model run and wires its controls to the table
' and chart routines. On load it snapshots every project from modGaEst into this form's own
' Project array, restores graph options from saved settings, and builds a per-branch minimum-DO
' summary by walking each branch's segments from upstream to downstream. It then fills the branch,
' table, matrix, graph and comparison pickers and the custom-variable list. The selection handlers
' call FillTable, FillTableDiff and DrawGraph, all reading the shared GraphOptions. On close the
' same GraphOptions keys are written back, so load and close must list matching keys.
Partial Public Class frmReport
    Inherits Form

    Private Sub frmReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetWindowPos("GAEST", Me)
        Text = String.Format("Georgia Estuary Model Results - [{0}]", modGaEst.ThisProject.ProjectData.Name)

        NumProjects = modGaEst.NumProjects
        ' With NumProjects of 0 the ReDim gives an empty array, and the later
        ' Project(ThisProjectNum) lookup then has nothing to index. At least one project is
        ' needed.
        ReDim Project(NumProjects - 1)
        For i As Integer = 0 To NumProjects - 1
            Project(i) = New clsProject
            Project(i).ProjectData = modGaEst.Project(i).ProjectData.Copy()
            Project(i).LastProjectData = modGaEst.Project(i).LastProjectData.Copy()
            Project(i).NumPriorRuns = modGaEst.Project(i).NumPriorRuns
        Next
        ' ThisProject now refers to this form's snapshot at ThisProjectNum, not to modGaEst's
        ' entry. All later reads in this method use the snapshot.
        ThisProject = Project(ThisProjectNum)

        optTwoSeriesCal.Checked = CBool(GetSetting("GAEST", "ShowReachType", "Two Series Cal", "True"))
        optTwoSeriesPart.Checked = CBool(GetSetting("GAEST", "ShowReachType", "Two Series Part", "True"))

        lyrData = New C1.Win.Chart.Annotation.AnnotationLayer(chtData)
        lyrCalibration = New C1.Win.Chart.Annotation.AnnotationLayer(chtCalibration)
        lyrPartition = New C1.Win.Chart.Annotation.AnnotationLayer(chtPartition)

        With GraphOptions
            .Display_computed = CBool(GetSetting("GAEST", "GraphOptions", "Display_computed", "True"))
            .Display_calibration = CBool(GetSetting("GAEST", "GraphOptions", "Display_calibration", "False"))
            .Display_DO_standards = CBool(GetSetting("GAEST", "GraphOptions", "Display_DO_standards", "False"))
            .Label_computed_number = CBool(GetSetting("GAEST", "GraphOptions", "Label_computed_number", "True"))
            .Label_calibration_number = CBool(GetSetting("GAEST", "GraphOptions", "Label_calibration_number", "False"))
            .Label_DOStd_number = CBool(GetSetting("GAEST", "GraphOptions", "Label_DOStd_number", "False"))
            .Label_computed_name = CBool(GetSetting("GAEST", "GraphOptions", "Label_computed_name", "False"))
            .Label_calibration_name = CBool(GetSetting("GAEST", "GraphOptions", "Label_calibration_name", "False"))
            .Label_DOStd_name = CBool(GetSetting("GAEST", "GraphOptions", "Label_DOStd_name", "False"))
            .Label_sections = CBool(GetSetting("GAEST", "GraphOptions", "Label_sections", "False"))
            .Label_wtfs = CBool(GetSetting("GAEST", "GraphOptions", "Label_wtfs", "False"))
            .Display_flyovers = CBool(GetSetting("GAEST", "GraphOptions", "Display_flyovers", "True"))
            .Computed_symbols = CBool(GetSetting("GAEST", "GraphOptions", "Computed_symbols", "True"))
            .Colored_background = CBool(GetSetting("GAEST", "GraphOptions", "Colored_background", "True"))
            .Monochrome_plots = CBool(GetSetting("GAEST", "GraphOptions", "Monochrome_plots", "False"))
            .AutoX = CBool(GetSetting("GAEST", "GraphOptions", "AutoX", "True"))
            ' MinX, MaxX, MinY and MaxY go through Val before CSng, so a stored text that Val
            ' cannot parse yields 0. They are written back on close with CStr.
            .MinX = CSng(Val(GetSetting("GAEST", "GraphOptions", "MinX", CStr(0))))
            .MaxX = CSng(Val(GetSetting("GAEST", "GraphOptions", "MaxX", CStr(0))))
            .AutoY = CBool(GetSetting("GAEST", "GraphOptions", "AutoY", "True"))
            .MinY = CSng(Val(GetSetting("GAEST", "GraphOptions", "MinY", CStr(0))))
            .MaxY = CSng(Val(GetSetting("GAEST", "GraphOptions", "MaxY", CStr(0))))
            .Footnote = GetSetting("GAEST", "GraphOptions", "Footnote", "")
            ' All three values are captured before any checkbox is set. Setting Checked can raise
            ' CheckStateChanged, which runs cboGraph_SelectedIndexChanged. That handler copies all
            ' three checkbox states back into GraphOptions, so reading .Display_calibration after
            ' the first assignment could return a changed value.
            Dim calOn As Boolean = .Display_calibration, numOn As Boolean = .Label_computed_number, stdOn As Boolean = .Display_DO_standards
            chkCalData.Checked = calOn
            chkReachNumbers.Checked = numOn
            chkStdData.Checked = stdOn
        End With

        ' The heading string has five "~"-separated columns. These match the five "~"-separated
        ' fields built for each row in the branch loop below.
        fgSummary.SetHeadings("Branch|No.~Branch|Name~Segment|Number~Minimum DO|River Mile~Minimum DO|mg/L")

        With ThisProject.ProjectData
            Dim HasCalData As Boolean, HasStdData As Boolean
            Dim SegNum As Integer
            Dim LowDO As Single, LowDORMile As Single
            Dim LowDOSeg As Integer
            ' Branches are 1-based here, from 1 to NumBranches, as are segments. With NumBranches
            ' of 0 no summary rows are added.
            For BranchNum As Integer = 1 To .NumBranches
                SegNum = .Branch(BranchNum).USSegment
                ' 20 is the starting ceiling for the minimum search. The first segment with DOx
                ' below 20 replaces it, and each later lower DOx replaces that. The river mile
                ' also starts at 20 and is overwritten only together with LowDO.
                LowDO = 20
                LowDORMile = 20
                ' The walk starts at the branch's USSegment and follows DSSegment links. For a
                ' branch of 3 segments it visits the upstream segment, its downstream neighbour,
                ' and that segment's downstream neighbour. It does not read a link past the last
                ' segment.
                For j As Integer = 1 To .Branch(BranchNum).NumSegments
                    With .Segment(SegNum).Calibration
                        ' A segment counts as having calibration data when any one of these
                        ' thirteen fields is not NaN. Once HasCalData is set it stays True for
                        ' every later segment and branch.
                        If Not Double.IsNaN(.CBOD) Or Not Double.IsNaN(.CBOD2) Or Not Double.IsNaN(.Depth) Or Not Double.IsNaN(.DODef) Or Not Double.IsNaN(.DOSat) Or Not Double.IsNaN(.DOx) Or Not Double.IsNaN(.Flow) Or Not Double.IsNaN(.NBOD) Or Not Double.IsNaN(.NH3) Or Not Double.IsNaN(.Substance) Or Not Double.IsNaN(.Temp) Or Not Double.IsNaN(.Chloride) Or Not Double.IsNaN(.Salinity) Then
                            HasCalData = True
                        End If
                    End With
                    ' A nonzero MinDO on any segment of any branch marks the project as having DO
                    ' standards.
                    If .Segment(SegNum).DoStd.MinDO <> 0 Then
                        HasStdData = True
                    End If
                    ' These two lines run on every segment, so the final enabled state reflects
                    ' all segments of all branches.
                    chkCalData.Enabled = HasCalData
                    chkStdData.Enabled = HasStdData
                    If .Segment(SegNum).DOx < LowDO Then
                        LowDO = CSng(.Segment(SegNum).DOx)
                        LowDORMile = CSng(.Segment(SegNum).RMile)
                        LowDOSeg = SegNum
                    End If
                    If j < .Branch(BranchNum).NumSegments Then
                        SegNum = .Segment(SegNum).DSSegment
                    End If
                Next
                ' Example row: branch 2 named Main whose lowest DOx of 4.3 is at segment 7, river
                ' mile 12.5, becomes "2~Main~7~12.50~4.30".
                fgSummary.AddRow(String.Format("{0}~{1}~{2}~{3:0.00}~{4:0.00}", BranchNum, .Branch(BranchNum).Name, LowDOSeg, LowDORMile, LowDO))
            Next

            Dim cbo As ComboBox
            For k As Integer = 1 To 5
                cbo = CType(Choose(k, cboBranch, cboBranch, cboBranch, cboBranch, cboBranch), ComboBox)
                cbo.Items.Clear()
                cbo.Items.Add("(Display All Branches)")
                For n As Integer = 1 To ThisProject.ProjectData.NumBranches
                    cbo.Items.Add(CStr(n) & ". " & .Branch(n).Name)
                Next
                ' Index 0 is "(Display All Branches)", and branch n is at index n. Setting the
                ' index raises cboBranch_SelectedIndexChanged. With no branches the index is -1,
                ' and that handler's guard then skips drawing.
                cbo.SelectedIndex = IIf(.NumBranches = 0, -1, 0)
            Next

            ' The pages are reassigned here to fix the tab order. Cleared and added again in order:
            ' Mono's TabPages(i) = page refuses a page that is already in the collection. The
            ' index chosen by the caller (5 for partitions) is kept.
            With TabMain
                Dim SelTab As Integer = .SelectedIndex
                .TabPages.Clear()
                .TabPages.AddRange({tpDOSummary, tpComputedResults, tpMatrix, tpErrors, tpGraphs, tpPartitions, tpCalibration})
                .SelectedIndex = SelTab
            End With

            With cboCategoryTable
                .Items.Clear()
                .Items.Add("Segment Final Results")
                .Items.Add("Natural Conditions Comparisons")
                .Items.Add("Decay Rates at T°C")
                .Items.Add("Ammonia Toxicity")
                .Items.Add("DO Computations and Results")
                .Items.Add("Custom Table")
                .SelectedIndex = 0
            End With

            ' Four entries are optional, so the index of later items depends on ChlorideFlag,
            ' ToxicFlag, Substance.Flag and CBOD2Flag. With all four off, "CBODu Computations and
            ' Results" is index 3. With all on, it is index 6.
            With cboCategoryMatrix
                .Items.Clear()
                .Items.Add("Section Transport Parameters")
                .Items.Add("Segment Transport Matrix")
                .Items.Add("Salinity Computations and Results")
                If ThisProject.ProjectData.ChlorideFlag Then
                    .Items.Add("Chloride Computations and Results")
                End If
                If ThisProject.ProjectData.ToxicFlag Then
                    .Items.Add("NH3 Computations and Results")
                End If
                If ThisProject.ProjectData.Substance.Flag Then
                    .Items.Add("Arbitrary Substance Computations and Results")
                End If
                .Items.Add("CBODu Computations and Results")
                If ThisProject.ProjectData.CBOD2Flag Then
                    .Items.Add("CBODu2 Computations and Results")
                End If
                .Items.Add("NBODu Computations and Results")
                .Items.Add("DO Deficit Computations and Results")
                .Items.Add("DO Deficit Couplings")
                .SelectedIndex = 0
            End With

            For k As Integer = 1 To 3
                ' Choose returns Object, so the With block calls Items and SelectedIndex
                ' late-bound on each of the three combos in turn. All three get the same 13
                ' entries in the same order.
                With Choose(k, cboCategoryGraph, cboCategoryCal, cboCategoryPart)
                    .Items.Clear()
                    .Items.Add("Cumulative Freshwater Flow (mgd)")
                    .Items.Add("Dissolved Oxygen (mg/L)")
                    .Items.Add("Dissolved Oxygen Deficit (mg/L)")
                    .Items.Add("Dissolved Oxygen Saturation (mg/L)")
                    .Items.Add("Salinity (mg/L)")
                    .Items.Add("Chloride (mg/L)")
                    .Items.Add("CBODu (mg/L)")
                    .Items.Add("CBODu2 (mg/L)")
                    .Items.Add("NBODu (mg/L)")
                    .Items.Add("TNH3 (mg/L)")
                    .Items.Add(ThisProject.ProjectData.Substance.Name & " (mg/L)")
                    .Items.Add("Stream Depth (ft)")
                    .Items.Add("Water Temperature (°C)")
                    ' Index 1 selects "Dissolved Oxygen (mg/L)" as the starting category on all
                    ' three graph pickers.
                    .SelectedIndex = 1
                End With
            Next

            ' The two residence-time entries go only onto the main graph picker, at indexes 13 and
            ' 14. The calibration and partition pickers keep 13 entries.
            If .IsResidenceTimeModel Then
                cboCategoryGraph.Items.Add("Residence Time-CBOD (days)")
                cboCategoryGraph.Items.Add("Residence Time-Conserv. (days)")
            End If
        End With

        With cboVersion2
            .Items.Clear()
            ' Index 0 is always the previous run of this project. The other entries are the
            ' remaining projects whose names differ from this one, so this project itself is never
            ' listed again.
            .Items.Add("(Previous Run of """ & ThisProject.ProjectData.Name & """)")
            For i As Integer = 0 To Project.Length - 1
                If Project(i).ProjectData.Name <> ThisProject.ProjectData.Name Then
                    .Items.Add(Project(i).ProjectData.Name)
                End If
            Next
            .SelectedIndex = 0
        End With

        lstVariables.Items.Clear()
        ' SegmentNum..Chloride are listed in enum order from 0, so a list index equals the enum
        ' value. Each check state is stored under its raw heading, including any "|", and defaults
        ' to checked.
        For rv As clsProject.enumReportVars = clsProject.enumReportVars.SegmentNum To clsProject.enumReportVars.ResTimeConserv
            Select Case rv
                ' Enum values after Chloride, up to ResTimeConserv, match no case and are left out
                ' of the list.
                Case clsProject.enumReportVars.SegmentNum To clsProject.enumReportVars.Chloride
                    lstVariables.Items.Add(ThisProject.GetReportHdg(rv).Replace("|", " "))
                    lstVariables.SetItemChecked(lstVariables.Items.Count - 1, CBool(GetSetting("GAEST", "CustomReportVars", ThisProject.GetReportHdg(rv), "True")))
            End Select
        Next

        txtErrors.Text = ThisProject.GetErrorList()
        ' The ammonia report is enabled only when the toxic option is on. The residence-time
        ' report is shown only for residence-time models.
        msReportAmmonia.Enabled = ThisProject.ProjectData.ToxicFlag
        msReportResTime.Visible = ThisProject.ProjectData.IsResidenceTimeModel
        ' CStr(Now) formats the load time with the current culture.
        StatusBarPanelText.Text = "Model results from run on " & CStr(Now)
    End Sub

    ''' <summary>
    ''' Each option restored in frmReport_Load is written back here under the same section and key.
    ''' A key added on one side must also be added on the other.
    ''' </summary>
    Private Sub frmReport_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        SaveWindowPos("GAEST", Me)
        With GraphOptions
            SaveSetting("GAEST", "GraphOptions", "Display_computed", CStr(.Display_computed))
            SaveSetting("GAEST", "GraphOptions", "Display_calibration", CStr(.Display_calibration))
            SaveSetting("GAEST", "GraphOptions", "Display_DO_standards", CStr(.Display_DO_standards))
            SaveSetting("GAEST", "GraphOptions", "Label_computed_number", CStr(.Label_computed_number))
            SaveSetting("GAEST", "GraphOptions", "Label_calibration_number", CStr(.Label_calibration_number))
            SaveSetting("GAEST", "GraphOptions", "Label_DOStd_number", CStr(.Label_DOStd_number))
            SaveSetting("GAEST", "GraphOptions", "Label_computed_name", CStr(.Label_computed_name))
            SaveSetting("GAEST", "GraphOptions", "Label_calibration_name", CStr(.Label_calibration_name))
            SaveSetting("GAEST", "GraphOptions", "Label_DOStd_name", CStr(.Label_DOStd_name))
            SaveSetting("GAEST", "GraphOptions", "Label_sections", CStr(.Label_sections))
            SaveSetting("GAEST", "GraphOptions", "Label_wtfs", CStr(.Label_wtfs))
            SaveSetting("GAEST", "GraphOptions", "Display_flyovers", CStr(.Display_flyovers))
            SaveSetting("GAEST", "GraphOptions", "Colored_background", CStr(.Colored_background))
            SaveSetting("GAEST", "GraphOptions", "Computed_symbols", CStr(.Computed_symbols))
            SaveSetting("GAEST", "GraphOptions", "Monochrome_plots", CStr(.Monochrome_plots))
            SaveSetting("GAEST", "GraphOptions", "AutoX", CStr(.AutoX))
            SaveSetting("GAEST", "GraphOptions", "MinX", CStr(.MinX))
            SaveSetting("GAEST", "GraphOptions", "MaxX", CStr(.MaxX))
            SaveSetting("GAEST", "GraphOptions", "AutoY", CStr(.AutoY))
            SaveSetting("GAEST", "GraphOptions", "MinY", CStr(.MinY))
            SaveSetting("GAEST", "GraphOptions", "MaxY", CStr(.MaxY))
            SaveSetting("GAEST", "GraphOptions", "Footnote", .Footnote)
        End With
    End Sub

    ''' <summary>
    ''' One handler serves the options buttons on the data, calibration and partition tabs. All
    ''' three edit the same GraphOptions.
    ''' </summary>
    Private Sub btnOptions_Click(sender As Object, e As EventArgs) Handles btnOptions.Click, btnOptionsCal.Click, btnOptionsPart.Click
        SetGraphOptions()
    End Sub

    Private Sub cboBranch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBranch.SelectedIndexChanged
        ' A SelectedIndex of -1 (no branches) skips drawing. Otherwise the branch choice is
        ' applied to the results table and to all three charts. FillTableDiff(True) feeds the
        ' calibration chart and FillTableDiff(False) feeds the partition chart.
        If cboBranch.SelectedIndex <> -1 Then
            FillTable()
            DrawGraph(enumChart.chtData)
            FillTableDiff(True)
            DrawGraph(enumChart.chtCalibration)
            FillTableDiff(False)
            DrawGraph(enumChart.chtPartition)
        End If
    End Sub

    Private Sub cboTable_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCategoryTable.SelectedIndexChanged
        FillTable()
    End Sub

    Private Sub cboCategoryCal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCategoryCal.SelectedIndexChanged
        FillTableDiff(True)
        DrawGraph(enumChart.chtCalibration)
    End Sub

    Private Sub cboCategoryPart_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCategoryPart.SelectedIndexChanged
        FillTableDiff(False)
        DrawGraph(enumChart.chtPartition)
    End Sub

    ''' <summary>
    ''' Three checkboxes and the graph category share this handler. Each event copies all three
    ''' checkbox states into GraphOptions before redrawing, so only the data chart is redrawn here.
    ''' The calibration and partition charts pick up the new options on their next draw.
    ''' </summary>
    Private Sub cboGraph_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkCalData.CheckStateChanged, chkStdData.CheckStateChanged, chkReachNumbers.CheckStateChanged, cboCategoryGraph.SelectedIndexChanged
        With GraphOptions
            .Display_calibration = chkCalData.Checked
            .Label_computed_number = chkReachNumbers.Checked
            .Display_DO_standards = chkStdData.Checked
        End With
        DrawGraph(enumChart.chtData)
    End Sub

End Class
