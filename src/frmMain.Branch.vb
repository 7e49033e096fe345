' Copies the part of the project data for the branch picked in cboBranch into the form's grids,
' and copies edited cells back into the project data. LoadBranch fills the general, boundary,
' section, wasteload, oxygen injection, calibration and DO standards grids. Combo index 0 stands
' for every branch at once. SaveBranch reads the same grids back for the branch that was on screen
' before the selection changed, so its walk through rows and columns must follow the order
' LoadBranch wrote in. Both pass a shared row counter r to the grid's SetRow and GetCell rather
' than explicit indices, and hand the category grids to the LoadBoundaryCat/SaveBoundaryCat family
' of helpers.
Imports C1.Win.FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Branch"

    ''' <summary>
    ''' Load Branch Data to View
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadBranch()
        ' Nothing is loaded until a branch is picked. Index 0 is the all-branches entry, and each
        ' branch loop below admits branch b only when BN is 0 or equals b.
        If cboBranch.SelectedIndex = -1 Then Exit Sub
        Dim BN As Integer = cboBranch.SelectedIndex
        Dim r As Integer
        Dim DSCS As String
        Dim i As Integer
        With ThisProject.ProjectData
            ' Branch(0) is set to start at segment 1 and hold the project's full segment count, so
            ' code below that ranges over Branch(BN) covers every segment when BN is 0.
            .Branch(0).USSegment = 1
            .Branch(0).NumSegments = ThisProject.ProjectData.NumSegments
            With fgGeneral
                ' One header row plus one row per branch shown: with 3 branches, BN = 0 gives 4
                ' rows and any single branch gives 2.
                .Rows.Count = (IIf(BN = 0, ThisProject.ProjectData.NumBranches, 1)) + 1
                .Cols.Count = 4
                .Cols.Fixed = 1
                ' r is never incremented in this method, yet SetRow is called for row 0 and then
                ' for each data row, so row placement relies on SetRow moving r on.
                r = 0
                .SetReadOnlyColumn(2)
                .SetReadOnlyColumn(3)

                .SetRow(r, "Branch|No.", "Branch|Name", "DS Segment|(and Branch)", "Branch|Type")
                .Cols.Fixed = 1
                Dim g As Graphics = CreateGraphics()
                For c As Integer = 0 To 3
                    ' Each column is sized to fit a sample string in the grid's normal font, plus
                    ' 10% margin. Choose is 1-based, hence c + 1, so column 0 fits "BranchXX" and
                    ' column 3 fits "Main Stem".
                    .Cols(c).WidthDisplay = CInt(g.MeasureString(Choose(c + 1, "BranchXX", "1234567890123456789012345", "1234567890123456789012345", "Main Stem"), .Styles.Normal.Font).Width * 1.1)
                Next
                g.Dispose()

                For b As Integer = 1 To ThisProject.ProjectData.NumBranches
                    If BN = 0 OrElse BN = b Then
                        With ThisProject.ProjectData.Branch(b)
                            ' Branches that drain to the model's end show a fixed label. The rest
                            ' show the confluence segment and, through CalcBN, the name of the
                            ' branch that owns that segment.
                            If .DSConfluenceSegment = clsProject.EOM Then
                                DSCS = "(End of Model)"
                            Else
                                DSCS = String.Format("Segment {0} ({1})", .DSConfluenceSegment, ThisProject.ProjectData.Branch(ThisProject.CalcBN(.DSConfluenceSegment)).Name)
                            End If
                            fgGeneral.SetRow(r, b, .Name, DSCS, clsProject.BranchDesc(.BranchType))
                        End With
                    End If
                Next
            End With

            'US Boundary
            ThisProject.CalcFlow(True)
            With fgUSBoundary
                .Rows.Count = (IIf(BN = 0, ThisProject.ProjectData.NumBranches, 1)) + 1
            End With
            ' If no category is chosen, the first entry is forced so that LoadBoundaryCat gets a
            ' valid index to fill fgUSBoundary from.
            If cboBoundaryCat.SelectedIndex = -1 Then cboBoundaryCat.SelectedIndex = 0
            LoadBoundaryCat()

            'DS Boundary
            With fgDSBoundary
                ' The downstream boundary is a single project-wide record. It is shown on one data
                ' row labelled with branch 1's name, whichever branch is selected.
                .Rows.Count = 2
                r = 0
                .Cols.Count = 10
                .SetRow(r, "Branch|No.", "Branch|Name", "CBODu|mg/L", "CBODu2|mg/L", "NBODu|mg/L", "DO Def|mg/L", "Salinity|mg/L", "Chloride|mg/L", "TNH3|mg/L", ThisProject.ProjectData.Substance.Name & "|mg/L")
                ' Columns for optional constituents are hidden rather than removed, so indexes
                ' stay fixed: 3 is CBODu2, 7 Chloride, 8 TNH3 (tied to ToxicFlag) and 9 the user
                ' substance.
                If ThisProject.ProjectData.CBOD2Flag = False Then .Cols(3).Visible = False
                If ThisProject.ProjectData.ChlorideFlag = False Then .Cols(7).Visible = False
                If ThisProject.ProjectData.ToxicFlag = False Then .Cols(8).Visible = False
                If ThisProject.ProjectData.Substance.Flag = False Then .Cols(9).Visible = False
                With ThisProject.ProjectData.DSBoundary
                    fgDSBoundary.SetRow(r, 1, ThisProject.ProjectData.Branch(1).Name, .CBOD, .CBOD2, .NBOD, .DODef, .Salinity, .Chloride, .NH3, .Substance)
                End With
            End With

            'Segments
            fgSegments.Rows.Count = ThisProject.ProjectData.Branch(BN).NumSegments + 1
            If cboSegmentCat.SelectedIndex = -1 Then cboSegmentCat.SelectedIndex = 0
            LoadSegmentCat()

            With fgSections
                ' Rows hold the header, one upstream section per segment and one downstream
                ' section per branch shown. With BN = 0, 20 segments and 3 branches that is 21 + 3
                ' = 24 rows.
                .Rows.Count = (ThisProject.ProjectData.Branch(BN).NumSegments + 1) + (IIf(BN = 0, ThisProject.ProjectData.NumBranches, 1))
                r = 0
                .Cols.Count = 5
                .SetReadOnlyColumn(2)
                .SetRow(r, "Segment|No.", "Upstream Section|Name", "River|Mile", "Section|Area, 1000 sf", "Dispersion|sq mi/day")
                .Cols.Fixed = 1
                For c As Integer = 1 To ThisProject.ProjectData.NumBranches
                    If BN = 0 OrElse BN = c Then
                        With ThisProject.ProjectData.Branch(c)
                            For s As Integer = .USSegment To .DSSegment
                                With ThisProject.ProjectData.Segment(s).USSection
                                    ' Each branch lists its segments' upstream sections, then its
                                    ' own downstream section. SaveBranch reads fgSections back in
                                    ' exactly this order.
                                    fgSections.SetRow(r, s, .Name, .RMile.ToString("0.00"), .Area, .Dispersion)
                                End With
                            Next

                            With .DSSection
                                ' The downstream section row is labelled EOM for branch 1 and EOB
                                ' for every other branch, in place of a segment number.
                                fgSections.SetRow(r, "EO" & IIf(c = 1, "M", "B"), .Name, .RMile.ToString("0.00"), .Area, .Dispersion)
                            End With
                        End With
                    End If
                Next
            End With

            'Wasteloads
            fgTribs.Rows.Count = (ThisProject.ProjectData.Branch(BN).NumSegments + 1)
            If cboTribCat.SelectedIndex = -1 Then cboTribCat.SelectedIndex = 0
            LoadTribCat()
            With fgWTFs
                .Rows.Count = ThisProject.ProjectData.NumWTFs + 1
                r = 0
                .SetRow(r, "WTF|No.", "WTF|Name", "Flow|mgd", "CBODu|mg/L", "CBODu2|mg/L", "NBODu|mg/L", "DO|mg/L", "Salinity|mg/L", "Chloride|mg/L", "TNH3|mg/L", ThisProject.ProjectData.Substance.Name & "|mg/L")
                ' The extra Flow column moves each optional constituent one place right compared
                ' with fgDSBoundary, so the hidden indexes here are 4, 8, 9 and 10.
                If ThisProject.ProjectData.CBOD2Flag = False Then .Cols(4).Visible = False
                If ThisProject.ProjectData.ChlorideFlag = False Then .Cols(8).Visible = False
                If ThisProject.ProjectData.ToxicFlag = False Then .Cols(9).Visible = False
                If ThisProject.ProjectData.Substance.Flag = False Then .Cols(10).Visible = False
                .Cols.Fixed = 1
                For c As Integer = 1 To ThisProject.ProjectData.NumWTFs
                    With ThisProject.ProjectData.WTF(c)
                        fgWTFs.SetRow(r, c, .Name, .Flow.Flow, .CBOD, .CBOD2, .NBOD, .DOx.DOx, .Salinity, .Chloride, .NH3, .Substance)
                    End With
                Next
            End With

            'O2
            With fgO2
                .Rows.Count = ThisProject.ProjectData.NumO2Injections + 1
                r = 0
                .SetRow(r, "O2 Inj|No.", "O2 Inj|Name", "Oxygen|Inj, lb/day")
                .Cols.Fixed = 1
                For c As Integer = 1 To ThisProject.ProjectData.NumO2Injections
                    With ThisProject.ProjectData.O2Injection(c)
                        fgO2.SetRow(r, c, .Name, .OxyInj)
                    End With
                Next
            End With

            'Waste Load and Oxygen Injection Segments
            For c As Integer = 1 To 2
                ' Pass 1 builds the wasteload distribution grid and pass 2 the oxygen injection
                ' one. The True or False from c = 1 tells LoadSegmentPercents and
                ' CheckSegmentPercents which grid they are working on. Both grids list every
                ' project segment, not only the selected branch's.
                With CType(Choose(c, fgWTFSegments, fgO2Segments), MyFlexGrid)
                    .Rows.Count = ThisProject.ProjectData.NumSegments + 1
                    .Cols.Count = 3
                    r = 0
                    .SetRow(r, "Segment|No.", "Upstream|Section Name", "Percent|Distribution")
                    ' Two fixed columns keep segment number and name out of editing, leaving
                    ' column 2 for the percentage that SaveBranch reads back.
                    .Cols.Fixed = 2
                    For i = 1 To ThisProject.ProjectData.NumSegments
                        .SetRow(r, i, ThisProject.ProjectData.Segment(i).USSection.Name)
                    Next
                    LoadSegmentPercents(c = 1)
                    CheckSegmentPercents(c = 1)
                End With
            Next c

            'Calibration
            With fgCalibration
                .Rows.Count = ThisProject.ProjectData.NumSegments + 1
                r = 0
                .Cols.Count = 11
                .SetRow(r, "Segment|No.", "Upstream|Section Name", "CBODu|mg/L", "CBODu2|mg/L", "NBODu|mg/L", "DO|mg/L", "Salinity|mg/L",
                        "Chloride|mg/L", "TNH3|mg/L", ThisProject.ProjectData.Substance.Name & "|mg/L", "Depth|ft", "Temp|°C")
                ' Measured columns take String data so a cell may be left blank. SaveBranch reads
                ' each of these cells through TestNull with Double.NaN as the fallback value.
                For i = 2 To .Cols.Count - 1
                    With .Cols(i)
                        .DataType = GetType(String)
                        .TextAlign = TextAlignEnum.RightCenter
                    End With
                Next
                If ThisProject.ProjectData.CBOD2Flag = False Then .Cols(3).Visible = False
                If ThisProject.ProjectData.ChlorideFlag = False Then .Cols(7).Visible = False
                If ThisProject.ProjectData.ToxicFlag = False Then .Cols(8).Visible = False
                If ThisProject.ProjectData.Substance.Flag = False Then .Cols(9).Visible = False

                ' Only the selected branch's segments are filled, from USSegment to DSSegment.
                ' With BN = 0 the Branch(0) range spans the whole model.
                With ThisProject.ProjectData.Branch(BN)
                    For i = .USSegment To .DSSegment
                        With ThisProject.ProjectData.Segment(i).Calibration
                            fgCalibration.SetRow(r, i, ThisProject.ProjectData.Segment(i).USSection.Name, .CBOD, .CBOD2, .NBOD, .DOx, .Salinity, .Chloride, .NH3, .Substance, .Depth, .Temp)
                        End With
                    Next
                End With
            End With

            'DO Standards
            lblDOStandardsMethod.Text = "DO Standards Method: " & clsProject.DOStdDesc(ThisProject.ProjectData.DOStd.DOStdType)
            With fgStandards
                ' Clearing the columns first lets the header below set up three or four columns,
                ' depending on the DO standards method.
                .Cols.Count = 0

                .Rows.Count = ThisProject.ProjectData.Branch(BN).NumSegments + 1
                r = 0
                txtNotes.Text = ThisProject.ProjectData.DOStd.Notes
                ' In natural mode, column 2 holds the natural DO (MinDO) and read-only column 3
                ' holds the allowable DO derived from it. Otherwise column 2 shows MinDO directly
                ' and is editable only under the by-segment method.
                If ThisProject.ProjectData.DOStd.DOStdType = clsProject.enumDOStd.doNatural Then
                    btnImportStd.Visible = True
                    .SetRow(r, "Segment|No.", "Upstream|Section Name", "Natural DO|mg/L", "Allowable DO|mg/L")
                    .SetReadOnlyColumn(3)
                Else
                    btnImportStd.Visible = False
                    .SetRow(r, "Segment|No.", "Upstream|Section Name", "Allowable DO|mg/L")
                    If ThisProject.ProjectData.DOStd.DOStdType <> clsProject.enumDOStd.doBySegment Then
                        .SetReadOnlyColumn(2)
                    End If
                End If
                With ThisProject.ProjectData.Branch(BN)
                    For s As Integer = .USSegment To .DSSegment
                        With ThisProject.ProjectData.Segment(s).DoStd
                            If ThisProject.ProjectData.DOStd.DOStdType = clsProject.enumDOStd.doNatural Then
                                ' Allowable DO is MinDO times NaturalMult, rounded to 2 places.
                                ' For example, 7.2 × 0.9 shows as 6.48.
                                fgStandards.SetRow(r, s, ThisProject.ProjectData.Segment(s).USSection.Name, .MinDO, Math.Round(.MinDO * ThisProject.ProjectData.DOStd.NaturalMult, 2))
                            Else
                                fgStandards.SetRow(r, s, ThisProject.ProjectData.Segment(s).USSection.Name, .MinDO)
                            End If
                        End With
                    Next
                End With
            End With

        End With
    End Sub

    ''' <summary>
    ''' Writes the grids back into the project data for branch index LastSelectedIndex, the branch
    ''' the grids currently show, so it has to run before LoadBranch repaints them for a new
    ''' selection. Passing Shown = True forces the save even when the combo still points at that
    ''' same branch.
    ''' </summary>
    Private Sub SaveBranch(ByVal LastSelectedIndex As Integer, Optional ByVal Shown As Boolean = False)
        ' Skip the save when the same branch is re-picked (unless Shown asks for the branch still
        ' shown), nothing was selected before, the grids were never loaded, or SkipSave is set.
        If (cboBranch.SelectedIndex = LastSelectedIndex And Not Shown) Or (LastSelectedIndex = -1) Or (fgGeneral.Cols.Count = 0) Or SkipSave Then
            Exit Sub
        End If
        Dim BN As Integer = LastSelectedIndex
        Dim c As Integer
        Dim r As Integer

        With ThisProject.ProjectData
            ' Data starts on row 1 below the header, and r is reset before each grid. Neither r
            ' nor c is advanced here between reads; the only difference between calls is the True
            ' passed on a row's last read, so moving through the cells is left to GetCell.
            r = 1
            With fgGeneral
                For b As Integer = 1 To ThisProject.ProjectData.NumBranches
                    If BN = 0 Or BN = b Then
                        ThisProject.ProjectData.Branch(b).Name = .GetCell(r, 1, Nothing, True)
                    End If
                Next
            End With

            ' Each category helper is given both the branch being saved and the category still
            ' selected in its combo.
            SaveBoundaryCat(LastSelectedIndex, cboBoundaryCat.SelectedIndex)

            r = 1
            With .DSBoundary
                c = 2
                ' Reading starts at column 2, past number and name, and takes the eight values in
                ' header order ending with Substance. Hidden columns are read like any other.
                .CBOD = fgDSBoundary.GetCell(r, c, Nothing, False) : .CBOD2 = fgDSBoundary.GetCell(r, c, Nothing, False) : .NBOD = fgDSBoundary.GetCell(r, c, Nothing, False) : .DODef = fgDSBoundary.GetCell(r, c, Nothing, False) : .Salinity = fgDSBoundary.GetCell(r, c, Nothing, False) : .Chloride = fgDSBoundary.GetCell(r, c, Nothing, False) : .NH3 = fgDSBoundary.GetCell(r, c, Nothing, False) : .Substance = fgDSBoundary.GetCell(r, c, Nothing, True)
            End With

            SaveSegmentCat(LastSelectedIndex, cboSegmentCat.SelectedIndex)

            ' This loop must visit branches and sections in the same order LoadBranch wrote them,
            ' each branch's upstream sections followed by its downstream section, or names and
            ' areas would land on the wrong section.
            r = 1
            For b As Integer = 1 To .NumBranches
                If BN = 0 OrElse BN = b Then
                    With .Branch(b)
                        For s As Integer = .USSegment To .DSSegment
                            With ThisProject.ProjectData.Segment(s).USSection
                                c = 1
                                .Name = fgSections.GetCell(r, c, Nothing, False)
                                ' The extra step passes over river mile, which LoadBranch makes
                                ' read-only, so only name, area and dispersion are written back.
                                c += 1
                                .Area = CDbl(fgSections.GetCell(r, c, Nothing, False))
                                .Dispersion = CDbl(fgSections.GetCell(r, c, Nothing, True))
                            End With
                        Next

                        With .DSSection
                            c = 1
                            .Name = fgSections.GetCell(r, c, Nothing, False)
                            c += 1
                            .Area = CDbl(fgSections.GetCell(r, c, Nothing, False))
                            .Dispersion = CDbl(fgSections.GetCell(r, c, Nothing, True))
                        End With
                    End With
                End If
            Next

            SaveTribCat(LastSelectedIndex, cboTribCat.SelectedIndex)

            r = 1
            For b As Integer = 1 To .NumWTFs
                With ThisProject.ProjectData.WTF(b)
                    c = 1
                    ' c starts at the name column, so the WTF number in column 0 is never read
                    ' back. The reads then follow the fgWTFs header order through Substance.
                    .Name = fgWTFs.GetCell(r, c, Nothing, False)
                    .Flow.Flow = fgWTFs.GetCell(r, c, Nothing, False)
                    .CBOD = fgWTFs.GetCell(r, c, Nothing, False)
                    .CBOD2 = fgWTFs.GetCell(r, c, Nothing, False)
                    .NBOD = fgWTFs.GetCell(r, c, Nothing, False)
                    .DOx.DOx = fgWTFs.GetCell(r, c, Nothing, False)
                    .Salinity = fgWTFs.GetCell(r, c, Nothing, False)
                    .Chloride = fgWTFs.GetCell(r, c, Nothing, False)
                    .NH3 = fgWTFs.GetCell(r, c, Nothing, False)
                    .Substance = fgWTFs.GetCell(r, c, Nothing, True)
                End With
            Next
            If .NumWTFs > 0 Then
                r = 1
                For s As Integer = 1 To .NumSegments
                    ' Only the WTF whose row is selected in fgWTFs gets its percent distribution
                    ' saved, from column 2 of fgWTFSegments. Val turns a blank cell into 0.
                    If fgWTFs.Row <> 0 Then ThisProject.ProjectData.WTF(fgWTFs.Row).PctDist(s) = Val(fgWTFSegments.GetCell(r, 2, Nothing, True))
                Next s
            End If

            r = 1
            For b As Integer = 1 To .NumO2Injections
                With ThisProject.ProjectData.O2Injection(b)
                    c = 1
                    .Name = fgO2.GetCell(r, c, Nothing, False)
                    .OxyInj = fgO2.GetCell(r, c, Nothing, True)
                End With
            Next

            If .NumO2Injections > 0 Then
                r = 1
                For s As Integer = 1 To .NumSegments
                    ' As with wasteloads, the distribution is stored only for the injection whose
                    ' row is selected in fgO2, reading column 2 for every project segment.
                    If fgO2.Row > 0 Then ThisProject.ProjectData.O2Injection(fgO2.Row).PctDist(s) = Val(fgO2Segments.GetCell(r, 2, Nothing, True))
                Next s

            End If

            r = 1
            With .Branch(BN)
                For s As Integer = .USSegment To .DSSegment
                    With ThisProject.ProjectData.Segment(s).Calibration
                        ' Column 2 is the first measured value, and Depth and Temp come after the
                        ' constituents, matching the header LoadBranch set.
                        c = 2
                        .CBOD = TestNull(fgCalibration.GetCell(r, c, Nothing, False), Double.NaN)
                        .CBOD2 = TestNull(fgCalibration.GetCell(r, c, Nothing, False), Double.NaN)
                        .NBOD = TestNull(fgCalibration.GetCell(r, c, Nothing, False), Double.NaN)
                        .DOx = TestNull(fgCalibration.GetCell(r, c, Nothing, False), Double.NaN)
                        .Salinity = TestNull(fgCalibration.GetCell(r, c, Nothing, False), Double.NaN)
                        .Chloride = TestNull(fgCalibration.GetCell(r, c, Nothing, False), Double.NaN)
                        .NH3 = TestNull(fgCalibration.GetCell(r, c, Nothing, False), Double.NaN)
                        .Substance = TestNull(fgCalibration.GetCell(r, c, Nothing, False), Double.NaN)
                        .Depth = TestNull(fgCalibration.GetCell(r, c, Nothing, False), Double.NaN)
                        .Temp = TestNull(fgCalibration.GetCell(r, c, Nothing, True), Double.NaN)
                    End With
                Next
            End With

            ' Notes are project-wide, so they are saved whichever branch was shown.
            .DOStd.Notes = txtNotes.Text
            r = 1
            With .Branch(BN)
                For s As Integer = .USSegment To .DSSegment
                    With ThisProject.ProjectData.Segment(s).DoStd
                        c = 2
                        ' Column 2 is saved as MinDO under every DO method. Under the natural
                        ' method that column is the natural DO; the allowable DO column is not
                        ' read back, since LoadBranch recomputes it.
                        .MinDO = Val(fgStandards.GetCell(r, c, Nothing, True))
                    End With
                Next
            End With

        End With
    End Sub

#End Region

End Class
