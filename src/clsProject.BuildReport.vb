' Builds one or more model reports into the grid fgDest and, when some output is requested, into a
' print form that is printed once at the end. BuildReport walks the requested reports in array
' order. GeneralInput, BranchInput, WTFInput and O2InjInput write their tables straight into the
' print form. Every other report switches on a set of per-segment columns, then fills fgDest
' branch by branch and segment by segment, and adds optional footnotes and notes. The print form
' is created before the loop and is printed and disposed after the last report. The
' SegmentTransport report and the too-few-columns check both leave the method early, so no later
' report in the list is built.
Option Strict Off
Option Explicit On

Partial Friend Class clsProject
    ''' <summary>
    ''' arReportNum is processed in order, and every column report appends to the same fgDest. With
    ''' Output = outputNone no print form is created, Dashes cells in column reports are blanked,
    ''' and no footnotes or notes are added. ThisBranch = 0, the default, fills rows for every
    ''' branch. Any other value limits the per-segment rows to the branch with that number: for
    ''' example, ThisBranch = 2 with three branches writes only branch 2's block.
    ''' </summary>
    Friend Sub BuildReport(ByVal arReportNum() As enumReports, ByVal fgDest As MyFlexGrid, ByVal Output As enumOutput, Optional ByVal ThisBranch As Integer = 0)
        Dim bPrintHead, bPrintFoot As Boolean
        Dim frmPrint As frmPrint
        Dim strHdg As String
        Dim i, iHdg As Integer
        Dim ReportNum As enumReports
        ' One flag per report column, indexed by enumReportVars. Columns are written in ascending
        ' index order, so the order in which a Case below sets its flags has no effect on column
        ' order; only the enum's numeric order decides it.
        Dim bPrintCol() As Boolean
        Dim rVar As String, rHead As String
        Dim tempfg As MyFlexGrid
        Dim tempfg1 As MyFlexGrid
        Dim j, k1 As Integer
        Dim pct As Double
        Dim h, j1, m3, m4, nRows As Integer
        Dim ThisRow As Boolean
        Dim Seg As Integer
        Dim strCell As String
        Dim ReportVar As enumReports
        Dim IndivSegLoad As Double
        Dim i2 As Integer
        Dim LoadCpl As enumCplNum
        ' Per-coupling totals for the DODeficitCouplings report, indexed by enumCplNum and summed
        ' over every segment of the model.
        Dim CplTotal() As Double
        Dim capE_Tot As Double

        ' Every step runs inside this Try, so an exception in any report stops all remaining
        ' reports and is passed to ErrorMsg in the Catch at the end.
        Try

            'Get some user settings
            bPrintHead = CBool(GetSetting("GAEST", "Reports", "Print Header", CStr(True)))
            ' Both settings default to True when nothing is stored. The footer flag gates the
            ' whole footnote, theta and note section of each column report, not just one line.
            bPrintFoot = CBool(GetSetting("GAEST", "Reports", "Print Footer", CStr(True)))
            If Output <> enumOutput.outputNone Then
                ' frmPrint is created only when output is requested. The column-report paths below
                ' test Output again before they use it, and the early-exit path checks it against
                ' Nothing.
                frmPrint = New frmPrint
                frmPrint.Initialize(True)

                'Print class header info
                If bPrintHead Then
                    strHdg = ""
                    iHdg = 0
                    ' Up to four heading lines are joined, each followed by '|', and blank or
                    ' whitespace-only entries are skipped. ReportHeadingLinked, tested on every
                    ' pass, switches the source to the project's Description lines. For example,
                    ' entries "River A", "", "Study 2", " " give "River A|Study 2|" with iHdg = 2,
                    ' and iHdg is passed as the row count.
                    For i = 0 To 3
                        If Not ProjectData.ReportHeadingLinked Then
                            If ProjectData.ReportHeading(i).Trim <> "" Then
                                strHdg = strHdg & ProjectData.ReportHeading(i) & "|"
                                iHdg = iHdg + 1
                            End If
                        Else
                            If ProjectData.Description(i).Trim <> "" Then
                                strHdg = strHdg & ProjectData.Description(i) & "|"
                                iHdg = iHdg + 1
                            End If
                        End If
                    Next i
                    frmPrint.AddGridContents("", strHdg, iHdg, 1, 0)
                End If
            End If

            'Loop through each requested report
            For Each ReportNum In arReportNum
                ' ReDim resets every column flag to False for each report, so flags never carry
                ' over between reports. There is one flag per enumReportVars value before Null.
                ReDim bPrintCol(enumReportVars.Null - 1)

                'Build the headings
                With ProjectData
                    ' The four direct reports build their tables here and send them to frmPrint.
                    ' SegmentTransport writes its matrix into fgDest and leaves the method. Every
                    ' other Case only sets column flags and, for some, the title rVar; their rows
                    ' are filled after this Select.
                    Select Case ReportNum
                        ' GeneralInput lays out fixed label/value sections. Every value comes from
                        ' ProjectData through the enclosing With, and lookup helpers turn stored
                        ' enum choices into text.
                        Case enumReports.GeneralInput
                            frmPrint.AddGridContents("General Settings Report", "", 0, 1, 0)
                            ' In these text blocks '~' starts a new cell and '|' starts a new
                            ' line, the same layout as the class header. Each "~Label:~value"
                            ' entry therefore fills an empty first cell, a label cell and a value
                            ' cell. The version line prints the fixed 4.0 as "4.00", followed by
                            ' the executing assembly file's major, minor and build numbers.
                            frmPrint.AddGridContents("Model Name and Description", String.Format(
                                               "~Model Name:~{0}|" &
                                               "~Description:~{1}|" &
                                               "~~{2}|" &
                                               "~~{3}|" &
                                               "~~{4}|" &
                                               "~Comments:~{5}|" &
                                               "~Segments:~{6}|" &
                                               "~Branches:~{7}|" &
                                               "~Waste Treatment Facilities:~{8}|" &
                                               "~O2 Injection Facilities:~{9}||" &
                                               "~GaEst Model Version:~{10:0.00} (Release {11}.{12}.{13})",
                                               .Name, .Description(0), .Description(1), .Description(2), .Description(3),
                                               .Comments, .NumSegments, .NumBranches, .NumWTFs, .NumO2Injections,
                                               4.0,
                                               FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly().Location).FileMajorPart,
                                               FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly().Location).FileMinorPart,
                                               FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly().Location).FileBuildPart),
                                               13, 8, 0)
                            ' The CBOD2 line is printed first but takes argument {6}, so argument
                            ' order and line order differ here. Change both together when editing.
                            ' OnOff turns each flag into its display text, and the substance line
                            ' shows that text, then a colon, then the substance name.
                            frmPrint.AddGridContents("Program Switches", String.Format(
                                               "~Include CBOD2:~{6}|" &
                                               "~Include SOD:~{0}|" &
                                               "~Include Net P/R:~{1}|" &
                                               "~Include NH3:~{2}|~" &
                                               "Include Chloride:~{3}|~" &
                                               "Include Arbitrary Substance:~{4}: {5}",
                                               OnOff(.SODFlag), OnOff(.NetPRFlag), OnOff(.ToxicFlag), OnOff(.ChlorideFlag),
                                               OnOff(.Substance.Flag), .Substance.Name, OnOff(.CBOD2Flag)),
                                               6, 3, 0)
                            ' SalConvDesc, DOSatEqnDesc, DOSatBasisDesc and DOStdDesc turn the
                            ' stored enum choices into printable names. The coefficient, exponent,
                            ' minimum DO and river mile use default number formatting.
                            frmPrint.AddGridContents("Salinity/Chloride Conversion Equation", String.Format(
                                               "~Equation Used:~{0}|" &
                                               "~Site-Specific Coefficient:~{1}|" &
                                               "~Site-Specific Exponent:~{2}",
                                               SalConvDesc(.SalConv.SalConvType), .SalConv.Coefficient, .SalConv.Exponent),
                                               3, 3, 0)
                            frmPrint.AddGridContents("Dissolved Oxygen Saturation Equation", String.Format(
                                               "~Equation Used:~{0}|" &
                                               "~Based On:~{1}",
                                               DOSatEqnDesc(.DOSatEqn), DOSatBasisDesc(.DOSatBasis)),
                                               2, 3, 0)
                            frmPrint.AddGridContents("Dissolved Oxygen Standards", String.Format(
                                               "~Method Used:~{0}|" &
                                               "~Fixed Minimum DO:~{1} mg/L|" &
                                               "~DO Standard Note:~{2}|",
                                               DOStdDesc(.DOStd.DOStdType), .DOStd.MinDO, .DOStd.Notes),
                                               3, 3, 0)
                            frmPrint.AddGridContents("Downstream River Mile", String.Format(
                                               "~River Mile:~{0} mi.|",
                                               .DSBoundary.RMile),
                                               1, 3, 0)
                            frmPrint.AddGridContents("Land Use", String.Format(
                                               "~Rainfall Intensity (in/day):~{0}",
                                               .RainfallIntensity),
                                               1, 3, 0)
                            ' The land-use and kinetics tables are passed as grids from MainForm
                            ' rather than built from ProjectData here.
                            frmPrint.AddGridContents("Land Use Names and Runoff Coefficients", MainForm.fgLandUse, 0, True)
                            frmPrint.AddGridContents("Rate Thetas", MainForm.fgKinetics, 1, True)

                        Case enumReports.BranchInput
                            frmPrint.AddGridContents("Branch/Boundary Data Report", "", 0, 1, 0)
                            frmPrint.AddGridContents("Branches", MainForm.fgGeneral, 0, True)
                            tempfg = New MyFlexGrid
                            ' In headings, '~' separates columns and '|' splits a heading over two
                            ' lines. For example, "Fixed Flow|cfs" titles a column Fixed Flow with
                            ' cfs beneath it.
                            tempfg.SetHeadings("Branch|No.~" & "Branch|Name~" &
                                               "Freshwater|Flow Option~" &
                                               "Fixed Flow|cfs~" &
                                               "Drainage|Area, sq mi~" &
                                               "Stream Yield|cfs/sq mi~" &
                                               "Flow Used|mgd")
                            ' Branches are numbered 1 to NumBranches. Inside the With, unqualified
                            ' members belong to the branch's USBoundary, so the branch name is
                            ' reached through ProjectData explicitly. CalcFlow is pre-formatted
                            ' with ToString, so a flow of 12.346 shows as "12.35".
                            For i = 1 To .NumBranches
                                With .Branch(i).USBoundary
                                    tempfg.AddRow(String.Format(
                                                  "{0}~{1}~{2}~{3:0.00}~{4:0.000}~{5:0.00}~{6}",
                                                  i, ProjectData.Branch(i).Name, TypeDesc(.Flow.FlowType), .Flow.Flow,
                                                  .Flow.DrainageArea, .Flow.Factor, .Flow.CalcFlow.ToString("0.00")))
                                End With
                            Next i
                            frmPrint.AddGridContents("Upstream Branch Boundary Freshwater Flows", tempfg, 0, True)
                            tempfg = New MyFlexGrid
                            ' Optional columns appear only when their project flag is on. The row
                            ' loop below adds cells under exactly the same flags and in the same
                            ' order, which keeps headings and cells aligned. Changing one list
                            ' without the other shifts every later column.
                            tempfg.SetHeadings("Branch|No.~" & "Branch|Name~" & "CBODu|mg/L" &
                                               IIf(.CBOD2Flag, "~CBODu2|mg/L", "") &
                                               "~NBODu|mg/L~" & "DO Def|mg/L~" & "Salinity|mg/L" &
                                               IIf(.ChlorideFlag, "~Chloride|mg/L", "") &
                                               IIf(.ToxicFlag, "~TNH3|mg/L", "") &
                                               IIf(.Substance.Flag, "~" & .Substance.Name & "|mg/L", ""))
                            For i = 1 To .NumBranches
                                With .Branch(i).USBoundary
                                    ' A custom format such as "~0.00" puts a literal '~' before
                                    ' the number, so each ToString call both separates and formats
                                    ' its cell: 3.456 becomes "~3.46". The substance format
                                    ' "~0.000e00" turns 0.00123 into "~1.230e-03". IIf evaluates
                                    ' both arms, so optional values are formatted even when their
                                    ' flag is off; only the chosen string is kept. With Option
                                    ' Strict Off, the Object that IIf returns joins the string by
                                    ' implicit conversion.
                                    tempfg.AddRow(i & "~" & ProjectData.Branch(i).Name & .CBOD.ToString("~0.00") &
                                                  IIf(ProjectData.CBOD2Flag, .CBOD2.ToString("~0.00"), "") &
                                                  .NBOD.ToString("~0.00") & .DODef.ToString("~0.00") & .Salinity.ToString("~0.00") &
                                                  IIf(ProjectData.ChlorideFlag, .Chloride.ToString("~0.00"), "") &
                                                  IIf(ProjectData.ToxicFlag, .NH3.ToString("~0.00"), "") &
                                                  IIf(ProjectData.Substance.Flag, .Substance.ToString("~0.000e00"), ""))
                                End With
                            Next i
                            frmPrint.AddGridContents("Upstream Branch Boundary Water Quality", tempfg, 0, True)
                            tempfg = New MyFlexGrid
                            tempfg.SetHeadings("Branch|No.~" & "Branch|Name~" & "CBODu|mg/L" &
                                               IIf(.CBOD2Flag, "~CBODu2|mg/L", "") &
                                               "~NBODu|mg/L~" & "DO Def|mg/L~" & "Salinity|mg/L" &
                                               IIf(.ChlorideFlag, "~Chloride|mg/L", "") &
                                               IIf(.ToxicFlag, "~TNH3|mg/L", "") &
                                               IIf(.Substance.Flag, "~" & .Substance.Name & "|mg/L", ""))
                            ' One row: the model's own downstream boundary.
                            With .DSBoundary
                                ' The first cell is left empty because the boundary has no branch
                                ' number. The label takes the name column, and the values follow
                                ' under the same optional-column flags as the heading above.
                                tempfg.AddRow("~" & "Downstream Boundary" & .CBOD.ToString("~0.00") &
                                              IIf(ProjectData.CBOD2Flag, .CBOD2.ToString("~0.00"), "") &
                                              .NBOD.ToString("~0.00") & .DODef.ToString("~0.00") & .Salinity.ToString("~0.00") &
                                              IIf(ProjectData.ChlorideFlag, .Chloride.ToString("~0.00"), "") &
                                              IIf(ProjectData.ToxicFlag, .NH3.ToString("~0.00"), "") &
                                              IIf(ProjectData.Substance.Flag, .Substance.ToString("~0.000e00"), ""))
                            End With
                            frmPrint.AddGridContents("Downstream Model Boundary Water Quality", tempfg, 0, True)

                        Case enumReports.GeometryInput
                            rVar = "Estuary Geometry"
                            ' These Cases only switch columns on. Values are fetched later for
                            ' each segment by GetReportVar, headings by GetReportHdg, footnotes by
                            ' GetReportSF and the downstream row by GetReportDS, all keyed by the
                            ' same enumReportVars index.
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.RMile) = True
                            bPrintCol(enumReportVars.Volume) = True
                            bPrintCol(enumReportVars.SegmentName) = True
                            bPrintCol(enumReportVars.Length) = True
                            bPrintCol(enumReportVars.Width) = True
                            bPrintCol(enumReportVars.Depth) = True

                        Case enumReports.WaterQualityInput
                            rVar = "Instream Water Quality & Oxygen Rates"
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.pH) = True
                            ' Optional columns follow the project switches. The equilibrium pH
                            ' column shows only with ToxicFlag (the NH3 switch), SOD with SODFlag
                            ' and KPRInput with NetPRFlag. Assigning False simply leaves the
                            ' column out.
                            bPrintCol(enumReportVars.pH_Used_for_Equil) = .ToxicFlag
                            bPrintCol(enumReportVars.SOD) = .SODFlag
                            bPrintCol(enumReportVars.KPRInput) = .NetPRFlag
                            bPrintCol(enumReportVars.K2Input) = True

                        Case enumReports.MarshFlowInput
                            rVar = "Marsh Freshwater Flows"
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.MarshFlowFixed) = True
                            bPrintCol(enumReportVars.MarshFlowType) = True
                            bPrintCol(enumReportVars.MarshFlowDrArea) = True
                            bPrintCol(enumReportVars.MarshFlowFactor) = True
                            bPrintCol(enumReportVars.MarshFlowPct1) = True
                            bPrintCol(enumReportVars.MarshFlowPct2) = True
                            bPrintCol(enumReportVars.MarshFlowPct3) = True
                            bPrintCol(enumReportVars.MarshFlowUsedMgd) = True
                            bPrintCol(enumReportVars.MarshFlowPct4) = True

                        Case enumReports.MarshLoadInput
                            rVar = "Marsh Loadings"
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.MarshCBOD) = True
                            bPrintCol(enumReportVars.MarshCBOD2) = .CBOD2Flag
                            bPrintCol(enumReportVars.MarshChloride) = .ChlorideFlag
                            bPrintCol(enumReportVars.MarshSalinity) = True
                            bPrintCol(enumReportVars.MarshNBOD) = True
                            bPrintCol(enumReportVars.MarshNH3) = .ToxicFlag
                            bPrintCol(enumReportVars.MarshDODef) = True
                            bPrintCol(enumReportVars.MarshSubstance) = .Substance.Flag

                        Case enumReports.DecayInput
                            rVar = "Decay Rates (Base e at 20°C)"
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.pHInput) = True
                            bPrintCol(enumReportVars.K1dInput) = True
                            bPrintCol(enumReportVars.KCBOD2Input) = .CBOD2Flag
                            bPrintCol(enumReportVars.K3dInput) = True
                            bPrintCol(enumReportVars.KNH3Input) = .ToxicFlag
                            bPrintCol(enumReportVars.KSubstanceInput) = .Substance.Flag

                        Case enumReports.WTFInput
                            tempfg = New MyFlexGrid
                            ' The WTF table mixes two row shapes. Each facility gets one data row
                            ' matching these headings, then a distribution block whose percent
                            ' values sit in the fourth cell, under the CBODu heading.
                            tempfg.SetHeadings("WTF|No.~" & "WTF Name/|Segment~" & "Flow|mgd~" & "CBODu|mg/L" &
                                               IIf(.CBOD2Flag, "~CBODu2|mg/L", "") &
                                               "~NBOD|mg/L~" & "DO|mg/L~" & "Salinity|mg/L" & IIf(.ChlorideFlag, "~Chloride|mg/L", "") &
                                               IIf(.ToxicFlag, "~TNH3|mg/L", "") &
                                               IIf(.Substance.Flag, "~" & .Substance.Name & "|mg/L", ""))

                            For i = 1 To .NumWTFs
                                ' i.ToString("0~") yields the number followed by a literal '~', so
                                ' 3 becomes "3~". This opens the row and separates the number from
                                ' the facility name.
                                tempfg.AddRow(i.ToString("0~") & .WTF(i).Name & .WTF(i).Flow.CalcFlow.ToString("~0.00") & .WTF(i).CBOD.ToString("~0.00") &
                                                  IIf(.CBOD2Flag, .WTF(i).CBOD2.ToString("~0.00"), "") &
                                                  .WTF(i).NBOD.ToString("~0.00") & .WTF(i).DOx.DOx.ToString("~0.00") & .WTF(i).Salinity.ToString("~0.00") &
                                                  IIf(.ChlorideFlag, .WTF(i).Chloride.ToString("~0.00"), "") &
                                                  IIf(.ToxicFlag, .WTF(i).NH3.ToString("~0.00"), "") &
                                                  IIf(.Substance.Flag, .WTF(i).Substance.ToString("~0.000e00"), ""))
                                tempfg.AddRow("")                                'blank line between WTF's
                                tempfg.AddRow("~_Segment Distribution~~     Percent")
                                ' pct restarts at 0 for each facility and accumulates only the
                                ' shares listed below. The sum is printed but not checked against
                                ' 100.
                                pct = 0
                                For k1 = 1 To .NumSegments
                                    ' Segments with a zero share are skipped, so the block lists
                                    ' only segments that receive part of the facility's load.
                                    If .WTF(i).PctDist(k1) <> 0 Then
                                        ' {2:0.} rounds to a whole number with no decimals. The
                                        ' Sum row rounds the unrounded total, so shares of 33.4,
                                        ' 33.3 and 33.3 print as 33, 33 and 33 over a Sum of 100.
                                        tempfg.AddRow(String.Format(
                                                      "~{0}. {1}~~{2:0.}",
                                                      k1, .Segment(k1).USSection.Name, .WTF(i).PctDist(k1)))
                                        pct = pct + .WTF(i).PctDist(k1)
                                    End If
                                Next k1
                                tempfg.AddRow(String.Format("~Sum~~{0:0.}", pct))
                                'This WTF is finished, add a blank line before the next WTF
                                tempfg.AddRow("")
                            Next i
                            frmPrint.AddGridContents("Waste Treatment Facilities", tempfg, 0, True)

                        Case enumReports.O2InjInput
                            tempfg1 = New MyFlexGrid
                            tempfg1.SetHeadings("O2 Inj.|No.~" & "O2 Inj. Name/|Segment~" & "Oxygen|Inj., lb/day~")

                            ' Same layout as the WTF table, built in tempfg1: a data row with
                            ' number, name and lb/day, a blank row, the non-zero segment shares,
                            ' and their rounded sum.
                            For i = 1 To .NumO2Injections
                                tempfg1.AddRow(i.ToString("0~") & .O2Injection(i).Name & .O2Injection(i).OxyInj.ToString("~0.00"))
                                tempfg1.AddRow("")                                'blank line between O2 Injections
                                tempfg1.AddRow("~_Segment Distribution~~     Percent")
                                pct = 0
                                For k1 = 1 To .NumSegments
                                    If .O2Injection(i).PctDist(k1) <> 0 Then
                                        tempfg1.AddRow(String.Format(
                                                       "~{0}. {1}~~{2:0.}",
                                                       k1, .Segment(k1).USSection.Name, .O2Injection(i).PctDist(k1)))
                                        pct = pct + .O2Injection(i).PctDist(k1)
                                    End If
                                Next k1
                                tempfg1.AddRow(String.Format("~Sum~~{0:0.}", pct))
                                tempfg1.AddRow("")                                'blank line between O2 Injections
                            Next i
                            frmPrint.AddGridContents("Oxygen Injection Facilities", tempfg1, 0, True)

                        Case enumReports.AllDataInput
                            rVar = "All Input Data"
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.RMile) = True
                            bPrintCol(enumReportVars.SegmentName) = True
                            bPrintCol(enumReportVars.Width) = True
                            bPrintCol(enumReportVars.Depth) = True
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.Volume) = True
                            bPrintCol(enumReportVars.DSSeg_or_Bndry) = True
                            bPrintCol(enumReportVars.MarshFlowType) = True
                            bPrintCol(enumReportVars.MarshFlowDrArea) = True
                            bPrintCol(enumReportVars.MarshFlowFactor) = True
                            bPrintCol(enumReportVars.MarshFlowFixed) = True
                            bPrintCol(enumReportVars.MarshFlowPct1) = True
                            bPrintCol(enumReportVars.MarshFlowPct2) = True
                            bPrintCol(enumReportVars.MarshFlowPct3) = True
                            bPrintCol(enumReportVars.MarshFlowUsedMgd) = True
                            bPrintCol(enumReportVars.MarshFlowPct4) = True
                            bPrintCol(enumReportVars.K1dInput) = True
                            bPrintCol(enumReportVars.KCBOD2Input) = .CBOD2Flag
                            bPrintCol(enumReportVars.K3dInput) = True
                            bPrintCol(enumReportVars.KNH3Input) = .ToxicFlag
                            bPrintCol(enumReportVars.KSubstanceInput) = .Substance.Flag
                            bPrintCol(enumReportVars.SOD) = .SODFlag
                            bPrintCol(enumReportVars.KPRInput) = .NetPRFlag
                            bPrintCol(enumReportVars.K2Input) = True
                            bPrintCol(enumReportVars.MarshFlowPct4) = True

                        Case enumReports.SegmentFinal
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.Volume) = True
                            bPrintCol(enumReportVars.DODef) = True
                            bPrintCol(enumReportVars.DOx) = True
                            bPrintCol(enumReportVars.DoPctSat) = True
                            bPrintCol(enumReportVars.CBOD) = True
                            bPrintCol(enumReportVars.CBOD2) = .CBOD2Flag
                            bPrintCol(enumReportVars.NBOD) = True
                            bPrintCol(enumReportVars.NH3) = .ToxicFlag
                            bPrintCol(enumReportVars.Salinity) = True
                            bPrintCol(enumReportVars.Chloride) = .ChlorideFlag

                        Case enumReports.NaturalConditions
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.DoStdNatural) = True
                            bPrintCol(enumReportVars.DoViolation) = True
                            bPrintCol(enumReportVars.DOx) = True
                            bPrintCol(enumReportVars.CBOD) = True

                        Case enumReports.SectionTransport
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.RMile) = True
                            bPrintCol(enumReportVars.Vks) = True
                            bPrintCol(enumReportVars.Alpha) = True
                            bPrintCol(enumReportVars.Beta) = True
                            bPrintCol(enumReportVars.EPrime) = True

                        Case enumReports.SegmentTransport
                            If .NumBranches = 1 And False Then
                                bPrintCol(enumReportVars.SegmentNum) = True
                                bPrintCol(enumReportVars.BranchName) = True

                                bPrintCol(enumReportVars.Ai1) = True
                                bPrintCol(enumReportVars.Ai3) = True
                                bPrintCol(enumReportVars.Ai4) = True
                                bPrintCol(enumReportVars.K2) = True
                            Else
                                'build the headings
                                rHead = GetReportHdg(enumReportVars.SegmentNum) & "~" & GetReportHdg(enumReportVars.SegmentName)
                                ' After the number and name columns, the transport matrix has one
                                ' "Col j" column per segment, each with an mgd line. For example,
                                ' three segments give headings for Col 1, Col 2 and Col 3.
                                For j = 1 To .NumSegments
                                    rHead = rHead & "~Col " & j & "|mgd"
                                Next j
                                fgDest.SetHeadings(rHead)
                                'Setup the body
                                For j = 1 To .NumSegments
                                    rHead = j & "~" & GetReportVar(enumReportVars.SegmentName, j)
                                    For k1 = 1 To .NumSegments
                                        rHead = rHead & "~" & .CoefMatrix(j, k1).ToString("0.0")
                                    Next k1
                                    fgDest.AddRow(rHead)
                                Next j
                                ' Selecting cell (1, 1) and then Exit Sub ends the whole call.
                                ' Nothing from this report reaches the print form, and any later
                                ' reports in arReportNum are skipped, so this report only fills
                                ' fgDest.
                                fgDest.Row = 1
                                fgDest.Col = 1
                                Exit Sub
                            End If

                        Case enumReports.RateCoefficients
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.Temp) = True
                            bPrintCol(enumReportVars.K1d) = True
                            bPrintCol(enumReportVars.KCBOD2) = .CBOD2Flag
                            bPrintCol(enumReportVars.K3d) = True
                            bPrintCol(enumReportVars.KNH3) = .ToxicFlag
                            bPrintCol(enumReportVars.KSubstance) = .Substance.Flag
                            bPrintCol(enumReportVars.K2) = True
                            bPrintCol(enumReportVars.SOD) = .SODFlag
                            bPrintCol(enumReportVars.KPR) = True

                        Case enumReports.Salinity
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.RHS_Salinity) = True
                            bPrintCol(enumReportVars.Vk_Salinity) = True
                            bPrintCol(enumReportVars.Salinity) = True

                        Case enumReports.Chloride
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.RHS_Chloride) = True
                            bPrintCol(enumReportVars.Vk_Chloride) = True
                            bPrintCol(enumReportVars.Chloride) = True

                        Case enumReports.NH3
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.RHS_NH3) = True
                            bPrintCol(enumReportVars.Vk_NH3) = True
                            bPrintCol(enumReportVars.NH3) = True

                        Case enumReports.Substance
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.RHS_Substance) = True
                            bPrintCol(enumReportVars.Vk_Substance) = True
                            bPrintCol(enumReportVars.Substance) = True

                        Case enumReports.CBOD
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.RHS_CBOD) = True
                            bPrintCol(enumReportVars.Vk_CBOD) = True
                            bPrintCol(enumReportVars.CBOD) = True

                        Case enumReports.CBOD2
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.RHS_CBOD2) = True
                            bPrintCol(enumReportVars.Vk_CBOD2) = True
                            bPrintCol(enumReportVars.CBOD2) = True

                        Case enumReports.NBOD
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.RHS_NBOD) = True
                            bPrintCol(enumReportVars.Vk_NBOD) = True
                            bPrintCol(enumReportVars.NBOD) = True

                        Case enumReports.DODeficitCouplings
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.Cpl_CBOD) = True
                            bPrintCol(enumReportVars.Cpl_CBOD2) = .CBOD2Flag
                            bPrintCol(enumReportVars.Cpl_NBOD) = True
                            bPrintCol(enumReportVars.Cpl_SOD) = .SODFlag
                            bPrintCol(enumReportVars.Cpl_NPR) = .NetPRFlag
                            bPrintCol(enumReportVars.Vks) = True

                        Case enumReports.DODeficit
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.RHS_DoDef) = True
                            bPrintCol(enumReportVars.Vk_DoDef) = True
                            bPrintCol(enumReportVars.DODef) = True

                        Case enumReports.DOResults
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.DoSat) = True
                            bPrintCol(enumReportVars.DoPctSat) = True
                            bPrintCol(enumReportVars.DOx) = True
                            bPrintCol(enumReportVars.DOstd) = True
                            ' Salinity and chloride exclude each other here: with ChlorideFlag on
                            ' only the chloride column prints, otherwise only salinity.
                            ' CalculatedSegmentRpt, by contrast, always shows salinity.
                            bPrintCol(enumReportVars.Chloride) = .ChlorideFlag
                            bPrintCol(enumReportVars.Salinity) = Not .ChlorideFlag
                            bPrintCol(enumReportVars.Temp) = True

                        Case enumReports.Custom
                            rVar = "Custom Table"
                            For i = 0 To bPrintCol.Length - 1
                                Select Case i
                                    Case enumReportVars.SegmentNum To enumReportVars.Chloride
                                        ' Each custom column's choice is read from the registry
                                        ' under its heading text. Renaming a heading therefore
                                        ' loses the saved choice. Only the enum range listed can be
                                        ' switched on; every other column stays off.
                                        bPrintCol(i) = CBool(GetSetting("GAEST", "CustomReportVars", GetReportHdg(CType(i, enumReportVars)), "False"))
                                End Select
                            Next i

                        Case enumReports.CalculatedSegmentRpt
                            rVar = "Calculated Segment Results"
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True

                            bPrintCol(enumReportVars.DOx) = True
                            bPrintCol(enumReportVars.Chloride) = .ChlorideFlag
                            bPrintCol(enumReportVars.Salinity) = True
                            bPrintCol(enumReportVars.CBOD) = True
                            bPrintCol(enumReportVars.CBOD2) = .CBOD2Flag
                            bPrintCol(enumReportVars.NBOD) = True
                            bPrintCol(enumReportVars.NH3) = .ToxicFlag
                            bPrintCol(enumReportVars.Substance) = .Substance.Flag

                        Case enumReports.ProcessedSegmentRpt
                            rVar = "Processed Segment Data"
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.Volume) = True
                            bPrintCol(enumReportVars.Area) = True
                            bPrintCol(enumReportVars.Temp) = True
                            bPrintCol(enumReportVars.K1d) = True
                            bPrintCol(enumReportVars.KCBOD2) = .CBOD2Flag
                            bPrintCol(enumReportVars.K3d) = True
                            bPrintCol(enumReportVars.KNH3) = .ToxicFlag
                            bPrintCol(enumReportVars.KSubstance) = .Substance.Flag

                        Case enumReports.DoSummaryRpt
                            rVar = "Dissolved Oxygen Summary"
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.DoSat) = True
                            bPrintCol(enumReportVars.DoPctSat) = True
                            bPrintCol(enumReportVars.DOx) = True
                            bPrintCol(enumReportVars.DODef) = True
                            bPrintCol(enumReportVars.DoViolation) = True
                            bPrintCol(enumReportVars.DoStd) = True

                        Case enumReports.DecayRatesRpt
                            rVar = "Rates: BOD, TNH3, Arbitrary Substance (Base e at T °C)"
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.Temp) = True
                            bPrintCol(enumReportVars.K1d) = True
                            bPrintCol(enumReportVars.KCBOD2) = .CBOD2Flag
                            bPrintCol(enumReportVars.K3d) = True
                            bPrintCol(enumReportVars.KNH3) = .ToxicFlag
                            bPrintCol(enumReportVars.KSubstance) = .Substance.Flag
                            bPrintCol(enumReportVars.SOD) = .SODFlag
                            bPrintCol(enumReportVars.KPR) = .NetPRFlag

                        Case enumReports.ReaerationRpt
                            rVar = "Rates: Reaeration, SOD, Net P/R (Base e at T °C)"
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.Temp) = True
                            bPrintCol(enumReportVars.K2) = True
                            bPrintCol(enumReportVars.SOD) = .SODFlag
                            bPrintCol(enumReportVars.KPR) = .NetPRFlag

                        Case enumReports.AmmoniaRpt
                            ' The ammonia report does not look at ToxicFlag. It always shows NH3,
                            ' its violation flag, the equilibrium pH and the CCC and CMC criteria,
                            ' which the AmmoniaRpt note later explains.
                            rVar = "Ammonia Toxicity Results"
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.Temp) = True
                            bPrintCol(enumReportVars.NH3) = True
                            bPrintCol(enumReportVars.NH3) = True
                            bPrintCol(enumReportVars.NH3Violation) = True
                            bPrintCol(enumReportVars.pH_Used_for_Equil) = True
                            bPrintCol(enumReportVars.CCC) = True
                            bPrintCol(enumReportVars.CMC) = True

                        Case enumReports.ResTimeRpt
                            ' Unlike most reports, which tie the Substance column to
                            ' Substance.Flag, this report always includes it alongside the two
                            ' residence-time columns.
                            rVar = "Computed Residence Time by Method of Moments"
                            bPrintCol(enumReportVars.SegmentNum) = True
                            bPrintCol(enumReportVars.BranchName) = True
                            bPrintCol(enumReportVars.RMile) = True
                            bPrintCol(enumReportVars.DODef) = True
                            bPrintCol(enumReportVars.CBOD) = True
                            bPrintCol(enumReportVars.Substance) = True
                            bPrintCol(enumReportVars.ResTimeCBOD) = True
                            bPrintCol(enumReportVars.ResTimeConserv) = True
                    End Select

                    'Print the column headings
                    If ItemIn(ReportNum, enumReports.GeneralInput, enumReports.BranchInput, enumReports.WTFInput, enumReports.O2InjInput) = False Then
                        'the column headings
                        rHead = ""
                        nRows = 0
                        ' Headings are joined with '~' only between entries, so the string neither
                        ' starts nor ends with a separator: three flagged columns give "h0~h1~h2".
                        ' Data rows, the downstream row and footnotes use the same join, which
                        ' keeps their cell count and order equal to the headings.
                        For i = 0 To bPrintCol.Length - 1
                            If bPrintCol(i) Then
                                rHead &= IIf(rHead = "", "", "~") & GetReportHdg(CType(i, enumReportVars))
                                nRows = nRows + 1
                            End If
                        Next i
                        ' nRows counts this report's selected columns. With one or no column, the
                        ' whole call ends here. The destination grid is cleared, the preview form
                        ' is discarded, and any later reports in arReportNum are not built.
                        If nRows <= 1 Then
                            ErrorMsg("You must select one or more variables on the Computed Results tab, Custom Table category, in order to display the custom table.", Nothing)
                            fgDest.Clear()
                            fgDest.Cols.Count = 0
                            If frmPrint IsNot Nothing Then
                                With frmPrint
                                    .Close()
                                    .Dispose()
                                    frmPrint = Nothing
                                End With
                            End If
                            Exit Sub
                        End If

                        'Assign the column headings
                        If rHead <> "" Then
                            fgDest.SetHeadings(rHead)
                        End If

                        'Loop through each branch
                        For j = 1 To .NumBranches
                            ' Matching branches get a block. The segment walk starts at the
                            ' branch's upstream segment, follows DSSegment links, and takes
                            ' exactly Branch(j).NumSegments steps, so that count and the link
                            ' chain must agree.
                            If ThisBranch = 0 Or ThisBranch = j Then
                                ThisRow = False
                                ' CalcRates(Seg) runs on each segment just before GetReportVar
                                ' reads that segment's cells. This holds for every column report,
                                ' input reports included.
                                Seg = .Branch(j).USSegment
                                For h = 1 To .Branch(j).NumSegments
                                    Call CalcRates(Seg)
                                    With .Segment(Seg)
                                        ' ThisRow makes the blank row and the "_Branch j:  name"
                                        ' title row appear once, before the branch's first
                                        ' segment, with the title in the second cell.
                                        If Not ThisRow Then
                                            With ProjectData.Branch(j)
                                                fgDest.AddRow("")
                                                fgDest.AddRow(String.Format("~_Branch {0}:  {1}", j, .Name))
                                                ThisRow = True
                                            End With
                                        End If

                                        'Add the segment info, but only if the column was selected
                                        rHead = ""
                                        For i = 0 To bPrintCol.Length - 1
                                            If bPrintCol(i) Then
                                                strCell = GetReportVar(CType(i, enumReportVars), Seg)
                                                ' Dashes are blanked only for outputNone. The screen
                                                ' grid therefore shows empty cells while printed
                                                ' output keeps the dash marker.
                                                If strCell = Dashes And Output = enumOutput.outputNone Then strCell = ""
                                                rHead &= IIf(rHead = "", "", "~") & strCell
                                            End If
                                        Next i

                                        'Add the row
                                        If rHead <> "" Then
                                            fgDest.AddRow(rHead)
                                        End If

                                        'Get the next segment
                                        Seg = .DSSegment
                                    End With
                                Next h

                                'Print the load for this column if a "_Load" report.
                                ReportVar = ReportNum
                                ' The load test relies on enumReports numeric order. Every report
                                ' value from CBOD to Substance counts as a load report, and its
                                ' RHS slot is its offset from CBOD plus one: CBOD reads RHS(1),
                                ' the next value reads RHS(2). Adding or reordering enum members
                                ' inside that range changes which slot a report reads.
                                If ReportVar >= enumReports.CBOD AndAlso ReportVar <= enumReports.Substance Then
                                    'This is a load report
                                    IndivSegLoad = 0
                                    ' The total sums RHS over all model segments, 1 to
                                    ' NumSegments, not only the current branch's. The same figure
                                    ' is therefore repeated after every branch block.
                                    For i2 = 1 To .NumSegments
                                        With .Segment(i2)
                                            IndivSegLoad = IndivSegLoad + .RHS(ReportNum - enumReports.CBOD + 1)
                                        End With
                                    Next i2
                                    ' The total sits in the fourth cell and is rounded to a whole
                                    ' number, so 1234.6 prints as 1235.
                                    fgDest.AddRow(String.Format("~Total Load~~~{0:0}", IndivSegLoad))
                                ElseIf ReportVar = enumReports.DODeficitCouplings Then
                                    'Print the total lb/d and percentage of load for each coupling column (only for "Coupling Effects..." report.)
                                    ReDim CplTotal(5)
                                    ' CplTotal was just re-created with six zeroed slots (0 to 5),
                                    ' so totals never carry over between branches. The loop fills
                                    ' the enumCplNum range CBOD to NPR, and capE_Tot sums Vks,
                                    ' both over every model segment.
                                    capE_Tot = 0
                                    For i2 = 1 To .NumSegments
                                        With .Segment(i2)
                                            For LoadCpl = enumCplNum.CBOD To enumCplNum.NPR
                                                CplTotal(LoadCpl) = CplTotal(LoadCpl) + .Cpl(LoadCpl)
                                            Next LoadCpl
                                            capE_Tot = capE_Tot + .Vks
                                        End With
                                    Next i2

                                    ' A blank row, then Average and Percent rows, close each
                                    ' branch block. Because the totals cover all segments, these
                                    ' rows repeat the same values for every branch.
                                    fgDest.AddRow("")           'Blank row at end of each branch segment table
                                    ' Each average is total / NumSegments, written in the order
                                    ' CBOD, CBOD2, NBOD, SOD, NPR, then Vks. The optional ones are
                                    ' included under the same flags as their columns. For example,
                                    ' CBOD couplings summing to 12.0 over 4 segments print 3.0.
                                    strCell = "~Average"
                                    strCell &= "~" & (CplTotal(enumCplNum.CBOD) / .NumSegments).ToString("0.0")
                                    If .CBOD2Flag Then strCell &= "~" & (CplTotal(enumCplNum.cbod2) / .NumSegments).ToString("0.0")
                                    strCell &= "~" & (CplTotal(enumCplNum.nbod) / .NumSegments).ToString("0.0")
                                    If .SODFlag Then strCell &= "~" & (CplTotal(enumCplNum.sod) / .NumSegments).ToString("0.0")
                                    If .NetPRFlag Then strCell &= "~" & (CplTotal(enumCplNum.NPR) / .NumSegments).ToString("0.0")
                                    strCell &= (capE_Tot / .NumSegments).ToString("~0.0")
                                    fgDest.AddRow(strCell)

                                    ' Each percent is coupling total × 100 / capE_Tot, so a CBOD
                                    ' total of 30 against a capE_Tot of 120 gives 25.0. The Vks
                                    ' column always prints 100.0. These are Double divisions, so a
                                    ' zero capE_Tot or NumSegments produces non-finite or NaN text
                                    ' rather than an exception.
                                    strCell = "~Percent"
                                    strCell &= "~" & (CplTotal(enumCplNum.CBOD) * 100 / capE_Tot).ToString("0.0")
                                    If .CBOD2Flag Then strCell &= "~" & (CplTotal(enumCplNum.cbod2) * 100 / capE_Tot).ToString("0.0")
                                    strCell &= "~" & (CplTotal(enumCplNum.nbod) * 100 / capE_Tot).ToString("0.0")
                                    If .SODFlag Then strCell &= "~" & (CplTotal(enumCplNum.sod) * 100 / capE_Tot).ToString("0.0")
                                    If .NetPRFlag Then strCell &= "~" & (CplTotal(enumCplNum.NPR) * 100 / capE_Tot).ToString("0.0")
                                    strCell &= "~100.0"
                                    fgDest.AddRow(strCell)

                                End If
                                Select Case ReportNum
                                    ' Only these reports get a downstream-boundary row per branch.
                                    ' The range covers every enumReports value from
                                    ' RateCoefficients through Custom in numeric order.
                                    Case enumReports.GeometryInput, enumReports.AllDataInput, enumReports.CalculatedSegmentRpt, enumReports.ProcessedSegmentRpt, enumReports.RateCoefficients To enumReports.Custom
                                        With .Branch(j)
                                            If Seg = EOM Then Seg = 0
                                            rHead = ""
                                            ' Cells come from GetReportDS with the branch number.
                                            ' They use the same column flags and Dashes rule as
                                            ' the segment rows, so the row lines up with the
                                            ' columns above.
                                            For i = 0 To bPrintCol.Length - 1
                                                If bPrintCol(i) Then
                                                    strCell = GetReportDS(CType(i, enumReportVars), j)
                                                    If strCell = Dashes And Output = enumOutput.outputNone Then strCell = ""
                                                    rHead &= IIf(rHead = "", "", "~") & strCell
                                                End If
                                            Next i
                                            'Add the row
                                            If rHead <> "" Then
                                                fgDest.AddRow(rHead)
                                            End If
                                        End With
                                End Select
                            End If
                        Next j


                        'Add the report to the grid
                        If Output <> enumOutput.outputNone Then
                            ' The whole fgDest, with every branch block for this report, is added
                            ' to the print form under the title rVar.
                            frmPrint.AddGridContents(rVar, fgDest, 0, arReportNum.Length > 1)
                        End If

                        'Add footnote section
                        If Output <> enumOutput.outputNone And bPrintFoot Then
                            ' This section runs only when printing and when the footer setting is
                            ' on. With outputNone no footnote, theta row or note is produced for
                            ' any report.
                            rHead = ""
                            iHdg = 0
                            ' GetReportSF supplies one footnote cell per selected column, joined
                            ' like the headings so each footnote falls under its column. iHdg
                            ' counts those cells.
                            For i = 0 To bPrintCol.Length - 1
                                If bPrintCol(i) Then
                                    rHead &= IIf(rHead = "", "", "~") & GetReportSF(CType(i, enumReportVars))
                                    iHdg = iHdg + 1
                                End If
                            Next
                            ' The footnote row is skipped when every cell is empty. For example,
                            ' "~~" reduces to "" and adds nothing, while "~mg/L~" is kept.
                            If rHead.Replace("~", "") <> "" Then frmPrint.AddGridContents("", rHead, 1, iHdg, 0)
                            'make the bottom row of the last report a bit taller... (may overlap into the page footer)
                            With frmPrint.fgPrint
                                For j1 = 0 To .Cols.Count - 1
                                    ' For each column of fgPrint, the last row takes the style of
                                    ' the cell at index Rows.Count - 6.
                                    .SetCellStyle(.Rows.Count - 1, j1, .GetCellRange(.Rows.Count - 6, j1).Style)
                                Next j1
                            End With


                            'add footnotes
                            With .Theta
                                ' Inside With .Theta, unqualified K members are thetas, so project
                                ' flags are read through ProjectData. Each optional theta is added
                                ' under the same flag as its rate column. After the "Theta", "Rate
                                ' Thetas" and "- - -" label cells, the values follow one per
                                ' enabled rate at three decimals.
                                Select Case ReportNum
                                    Case enumReports.DecayInput
                                        frmPrint.AddGridContents("", "Theta~Rate Thetas~- - -" & .K1d.ToString("~0.000") &
                                                            IIf(ProjectData.CBOD2Flag, .KCBOD2.ToString("~0.000"), "") &
                                                            .K3d.ToString("~0.000") & IIf(ProjectData.ToxicFlag, .Knh3.ToString("~0.000"), "") &
                                                            IIf(ProjectData.Substance.Flag, .Ksubstance.ToString("~0.000"), ""), 1, 8, 0)

                                    Case enumReports.DecayRatesRpt
                                        ' DecayRatesRpt adds the SOD and Net P/R thetas after K3d,
                                        ' then NH3 and substance, each only when its flag is on.
                                        frmPrint.AddGridContents("", "Theta~Rate Thetas~- - -" & .K1d.ToString("~0.000") &
                                                            IIf(ProjectData.CBOD2Flag, .KCBOD2.ToString("~0.000"), "") &
                                                            .K3d.ToString("~0.000") &
                                                            IIf(ProjectData.SODFlag, .Ksod.ToString("~0.000"), "") & IIf(ProjectData.NetPRFlag, .Kpr.ToString("~0.000"), "") &
                                                            IIf(ProjectData.ToxicFlag, .Knh3.ToString("~0.000"), "") & IIf(ProjectData.Substance.Flag, .Ksubstance.ToString("~0.000"), ""), 1, 9, 0)
                                    Case enumReports.ReaerationInput

                                        frmPrint.AddGridContents("", "Theta~Rate Thetas~- - -~- - -~- - -" &
                                                           IIf(ProjectData.SODFlag, .Ksod.ToString("~- - -~0.000") & "~- - -", "") & IIf(ProjectData.NetPRFlag, .Kpr.ToString("~0.000"), "") & "~" & Dashes & .K2.ToString("~0.000"), 1, 11, 0)

                                    Case enumReports.ReaerationRpt
                                        frmPrint.AddGridContents("", "Theta~Rate Thetas~- - -" & .K2.ToString("~0.000") &
                                                                 IIf(ProjectData.SODFlag, .Ksod.ToString("~0.000"), "") & IIf(ProjectData.NetPRFlag, .Kpr.ToString("~0.000"), ""), 1, 6, 0)
                                End Select
                            End With
                            Select Case ReportNum
                                ' For the reports that can carry a theta row, the last row copies
                                ' its style from index Rows.Count - 10, a different offset from
                                ' the Rows.Count - 6 used above.
                                Case enumReports.DecayInput, enumReports.ReaerationInput, enumReports.DecayRatesRpt, enumReports.ReaerationRpt
                                    With frmPrint.fgPrint
                                        For m3 = 0 To .Cols.Count - 1
                                            .SetCellStyle(.Rows.Count - 1, m3, .GetCellRange(.Rows.Count - 10, m3).Style)
                                        Next m3
                                    End With
                            End Select

                            'get rid of excess "Off" labels
                            With frmPrint.fgPrint
                                For m4 = 1 To .Cols.Count - 1
                                    .FindRow("Off", 0, m4, True, True, False)
                                Next m4
                            End With

                            'Add a note to some tables
                            Select Case ReportNum
                                Case enumReports.MarshLoadInput, enumReports.MarshFlowInput, enumReports.WTFInput, enumReports.O2InjInput, enumReports.AllDataInput, enumReports.ResTimeRpt
                                    'These reports do not have footnotes
                                Case enumReports.ProcessedSegmentRpt
                                    frmPrint.AddGridContents("", "Notes:~All results represent 'Segment-average' values.|" &
                                                        "~Rates are base e at T °C", 2, 6, 0)
                                Case enumReports.WaterQualityInput
                                    frmPrint.AddGridContents("", "Notes:~All results represent 'Segment-average' values.|" &
                                                        "~pH is set by user, only used for ammonia toxicity calculations.", 2, 6, 0)
                                Case enumReports.SegmentFinal
                                    ' The TNH3 line appears only with ToxicFlag. The DO saturation
                                    ' line names the equation chosen by DOSatEqn through
                                    ' DOSatEqnDesc.
                                    frmPrint.AddGridContents("", "Notes:~All results represent 'Segment-average' values.|" &
                                                        IIf(.ToxicFlag, "~TNH3 is independent of " &
                                                        "and has no effect on DO.|", "") & "~pH is set by user, only used " &
                                                        "for ammonia toxicity calculations.|" & "~DO Saturation is based " &
                                                        "on the " & DOSatEqnDesc(.DOSatEqn) & " equation.", 4, 6, 0)
                                Case enumReports.CalculatedSegmentRpt
                                    frmPrint.AddGridContents("", "Notes:~All results represent 'Segment-average' " &
                                                        "values.|" & IIf(.ToxicFlag, "~TNH3 is " &
                                                        "independent of and has no effect on DO.|", ""), 2, 6, 0)

                                Case enumReports.DoSummaryRpt, enumReports.DOResults
                                    ' The natural-DO line is added only for doNatural and shows
                                    ' NaturalMult as a percent: 0.5 gives "50% of natural DO". The
                                    ' user's DO standard comment always ends the note.
                                    frmPrint.AddGridContents("", "Notes:~All results represent 'Segment-average' " &
                                                        "values.|~DO Saturation is based on the " & DOSatEqnDesc(.DOSatEqn) &
                                                        " equation.|~The DO standard type is " &
                                                        DOStdDesc(.DOStd.DOStdType) & ".|" &
                                                        IIf(.DOStd.DOStdType = enumDOStd.doNatural, "~DO standard based on " & CStr(.DOStd.NaturalMult * 100) & "% of natural DO." & "|", "") &
                                                        "~DO Standard Comment: " & .DOStd.Notes, 5, 6, 0)

                                Case enumReports.DecayInput, enumReports.DecayRatesRpt
                                    ' This note is reached only with ToxicFlag, so the inner IIf
                                    ' always adds the TNH3 line. The second IIf picks "20" for
                                    ' DecayInput and "T " for DecayRatesRpt, giving "base e at
                                    ' 20°C" or "base e at T °C".
                                    If .ToxicFlag Then
                                        frmPrint.AddGridContents("", "Notes:" & IIf(.ToxicFlag, "~TNH3 is independent of " &
                                                            "and has no effect on DO.|", "") & "~Rates are base e at " &
                                                            IIf(ReportNum = enumReports.DecayInput, "20", "T ") & "°C", 2, 6, 0)
                                    End If
                                Case enumReports.ReaerationInput
                                    If .NetPRFlag Then
                                        frmPrint.AddGridContents("", "Notes:" &
                                                            IIf(.NetPRFlag, "~If photosynthesis > respiration, then Net P/R is (+).", ""), 1, 6, 0)
                                    End If
                                Case enumReports.ReaerationRpt
                                    frmPrint.AddGridContents("", "Notes:~If photosynthesis > respiration, " &
                                                        "then Net P/R is (+).|~Reach SOD = SOD rate divided by depth in meters.", 2, 6, 0)

                                Case enumReports.AmmoniaRpt
                                    frmPrint.AddGridContents("", "Notes:~All results represent 'Segment-average' " &
                                                        "values.|~Maximum allowable instream total ammonia " &
                                                        "concentrations based on national criterion for " &
                                                        "ammonia in saltwater.|~Ref: Ambient Water Quality Criteria for" &
                                                        " Ammonia (Saltwater)-1989, USEPA,  EPA-440/5-88-004,  " &
                                                        "April 1989|~CCC: Criteria Continuous Concentration (Chronic)" &
                                                        "|~CMC: Criteria Maximum Concentration (Acute)", 5, 6, 0)

                                Case enumReports.Custom
                                    frmPrint.AddGridContents("", "Note:~All results represent 'Segment-average' values.", 1, 6, 0)
                            End Select
                        End If
                    End If 'ReportNum
                End With
            Next ReportNum

            ' After all reports, fgDest's current cell is set to row 1, column 1. Both early exits
            ' skip this step: SegmentTransport sets the cell itself and the error path clears the
            ' grid.
            fgDest.Row = 1
            fgDest.Col = 1

            'Add the model variables to the footer
            If Output <> enumOutput.outputNone Then
                ' The footer row carries modGaEst.FileName and, after the "Model Version" label,
                ' ThisProject.ProjectData.Name.
                frmPrint.AddGridContents("", "Filename: " & modGaEst.FileName &
                                         "; Model Version: " & ThisProject.ProjectData.Name,
                                         1, 8, 0)
                ' One Print call covers every report added during this call. The form is then
                ' closed, disposed and released.
                frmPrint.Print(Output)
                With frmPrint
                    .Close()
                    .Dispose()
                    frmPrint = Nothing
                End With
            End If
        Catch ex As Exception
            ' ErrorMsg receives an empty message together with the exception, and the reports
            ' after the failing one are not built.
            ErrorMsg("", ex)
        End Try
    End Sub
End Class
