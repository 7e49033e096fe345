' Copies edits from the boundary, segment and tributary grids back into the project data, keeps
' the percentage indicators for facility distribution grids up to date, and runs the
' interpolation, calculator and residence-time tools. These handlers follow a shared pattern:
' SaveForm moves grid contents into ThisProject.ProjectData, the data is changed, and LoadForm
' rebuilds the screens from it. WTF and O2 injection facilities are stored in arrays indexed from
' 1 whose upper bound is kept equal to the facility count, so grid row numbers match facility
' indexes. Validation handlers check the stored data and cancel focus changes when land-use
' percentages do not total 100.
Imports C1.Win.FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one category of upstream boundary values from fgUSBoundary into the branches.
    ''' LastSelectedIndex picks the branch, and 0 selects every branch. LastSelectedCat picks flow
    ''' (0) or water quality (1); any other value writes nothing. The method does nothing when the
    ''' grid has no columns or SkipSave is set.
    ''' </summary>
    Private Sub SaveBoundaryCat(ByVal LastSelectedIndex As Integer, ByVal LastSelectedCat As Integer)
        With fgUSBoundary
            If .Cols.Count = 0 Or SkipSave Then Exit Sub
            Dim row, col As Integer
            Dim iStart, iStop As Integer
            row = 1
            iStart = LastSelectedIndex
            For b As Integer = 1 To ThisProject.ProjectData.NumBranches
                ' With iStart = 0 this test never skips, so every branch is written; otherwise
                ' only the branch whose number equals iStart is written.
                If iStart <> 0 And iStart <> b Then GoTo NextBranch
                With ThisProject.ProjectData.Branch(b)
                    With .USBoundary
                        ' Every field below is read through GetCell using the same row and col
                        ' variables, starting at column 2. The order of the assignments therefore
                        ' has to match the order GetCell reads the grid.
                        col = 2
                        Select Case LastSelectedCat
                            Case 0 'flows
                                ' The flow type is the only call that passes clsProject.FlowDesc;
                                ' every other call passes Nothing.
                                .Flow.FlowType = fgUSBoundary.GetCell(row, col, clsProject.FlowDesc, False)
                                .Flow.Flow = fgUSBoundary.GetCell(row, col, Nothing, False)
                                .Flow.DrainageArea = fgUSBoundary.GetCell(row, col, Nothing, False)
                                .Flow.Factor = fgUSBoundary.GetCell(row, col, Nothing, False)
                                .Flow.LandUsePct(1) = fgUSBoundary.GetCell(row, col, Nothing, False)
                                .Flow.LandUsePct(2) = fgUSBoundary.GetCell(row, col, Nothing, False)
                                .Flow.LandUsePct(3) = fgUSBoundary.GetCell(row, col, Nothing, False)
                                ' This call passes True as the last argument, where the earlier
                                ' calls in this category pass False. The quality category does the
                                ' same on its last field.
                                .Flow.LandUsePct(4) = fgUSBoundary.GetCell(row, col, Nothing, True)
                            Case 1 'qual
                                .CBOD = fgUSBoundary.GetCell(row, col, Nothing, False)
                                .CBOD2 = fgUSBoundary.GetCell(row, col, Nothing, False)
                                .NBOD = fgUSBoundary.GetCell(row, col, Nothing, False)
                                .DODef = fgUSBoundary.GetCell(row, col, Nothing, False)
                                .Salinity = fgUSBoundary.GetCell(row, col, Nothing, False)
                                .Chloride = fgUSBoundary.GetCell(row, col, Nothing, False)
                                .NH3 = fgUSBoundary.GetCell(row, col, Nothing, False)
                                .Substance = fgUSBoundary.GetCell(row, col, Nothing, True)
                        End Select
                    End With
                End With
NextBranch:
            Next
        End With
    End Sub

    ''' <summary>
    ''' Writes one category of segment values from fgSegments into every segment of branch
    ''' LastSelectedIndex. Each segment from USSegment through DSSegment takes one grid row,
    ''' starting at row 1. Category 0 holds physical properties and category 1 holds rate constants.
    ''' A progress bar runs while the rows are copied.
    ''' </summary>
    Private Sub SaveSegmentCat(ByVal LastSelectedIndex As Integer, ByVal LastSelectedCat As Integer)
        With fgSegments
            If .Cols.Count = 0 Or SkipSave Then Exit Sub
            Dim row, col As Integer
            Dim branch As Integer
            Dim iStart, iStop As Integer
            With ThisProject.ProjectData.Branch(LastSelectedIndex)
                WriteProgress(0, 100, "", Me)
                row = 1
                ' Grid rows and segments advance together, so row 1 maps to USSegment, row 2 to
                ' the next segment, and so on.
                For s As Integer = .USSegment To .DSSegment
                    With ThisProject.ProjectData.Segment(s)
                        col = 2
                        Select Case LastSelectedCat
                            Case 0
                                .Length = fgSegments.GetCell(row, col, Nothing, False)
                                .Volume = fgSegments.GetCell(row, col, Nothing, False)
                                .Depth = fgSegments.GetCell(row, col, Nothing, False)
                                .Temp = fgSegments.GetCell(row, col, Nothing, False)
                                .pH = fgSegments.GetCell(row, col, Nothing, False)
                                .KSOD = fgSegments.GetCell(row, col, Nothing, False)
                                .KPR = fgSegments.GetCell(row, col, Nothing, False)
                            Case 1
                                .K1d = fgSegments.GetCell(row, col, Nothing, False)
                                ' The grid holds a single CBOD rate, and it is written to both K1d
                                ' and K1r so the two stay equal.
                                .K1r = .K1d
                                .KCBOD2 = fgSegments.GetCell(row, col, Nothing, False)
                                .K3d = fgSegments.GetCell(row, col, Nothing, False)
                                ' In the same way, the single NBOD rate sets both K3d and K3r.
                                .K3r = .K3d
                                .KNH3 = fgSegments.GetCell(row, col, Nothing, False)
                                .KSubstance = fgSegments.GetCell(row, col, Nothing, False)
                                .K2 = fgSegments.GetCell(row, col, Nothing, False)
                        End Select
                    End With
                    row = row + 1
                    ' Progress is reported as the segment number against the branch's DSSegment.
                    ' For a branch covering segments 5 to 10, progress starts at 5 of 10, not at
                    ' 0.
                    WriteProgress(s, ThisProject.ProjectData.Branch(LastSelectedIndex).DSSegment, "", Nothing)
                Next 's
                WriteProgress(100, 100, "", Nothing)
            End With 'thisproject.projectdata.branch(lastselectedindex)
        End With
    End Sub

    ''' <summary>
    ''' Works like SaveSegmentCat, but writes into each segment's Trib record from fgTribs. Category
    ''' 0 holds the tributary flow definition and category 1 holds the tributary loads. Every
    ''' GetCell call here passes False as the last argument.
    ''' </summary>
    Private Sub SaveTribCat(ByVal LastSelectedIndex As Integer, ByVal LastSelectedCat As Integer)
        With fgTribs
            If .Cols.Count = 0 Or SkipSave Then Exit Sub
            Dim row, col As Integer
            Dim branch As Integer
            With ThisProject.ProjectData.Branch(LastSelectedIndex)
                WriteProgress(0, 100, "", Me)
                row = 1
                For s As Integer = .USSegment To .DSSegment
                    With ThisProject.ProjectData.Segment(s).Trib
                        col = 2
                        Select Case LastSelectedCat
                            Case 0 'tributary properties
                                .Flow.FlowType = fgTribs.GetCell(row, col, clsProject.FlowDesc, False)
                                .Flow.Flow = fgTribs.GetCell(row, col, Nothing, False)
                                .Flow.DrainageArea = fgTribs.GetCell(row, col, Nothing, False)
                                .Flow.Factor = fgTribs.GetCell(row, col, Nothing, False)
                                ' The four land-use percentages are read in index order 1 to 4, in
                                ' the same order as the boundary grid.
                                For p As Integer = 1 To 4
                                    .Flow.LandUsePct(p) = fgTribs.GetCell(row, col, Nothing, False)
                                Next
                            Case 1
                                .CBOD = fgTribs.GetCell(row, col, Nothing, False)
                                .CBOD2 = fgTribs.GetCell(row, col, Nothing, False)
                                .NBOD = fgTribs.GetCell(row, col, Nothing, False)
                                .DODef = fgTribs.GetCell(row, col, Nothing, False)
                                .Salinity = fgTribs.GetCell(row, col, Nothing, False)
                                .Chloride = fgTribs.GetCell(row, col, Nothing, False)
                                .NH3 = fgTribs.GetCell(row, col, Nothing, False)
                                .Substance = fgTribs.GetCell(row, col, Nothing, False)
                        End Select
                    End With
                    row = row + 1
                    WriteProgress(s, ThisProject.ProjectData.Branch(LastSelectedIndex).DSSegment, "", Nothing)
                Next 's
                WriteProgress(100, 100, "", Nothing)
            End With 'thisproject.projectdata.branch(lastselectedindex)
        End With
    End Sub

    ''' <summary>
    ''' A single handler serves both distribution grids. The grid is identified by its name, and any
    ''' name containing "WTF" counts as the waste treatment grid.
    ''' </summary>
    Private Sub fgO2Segments_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.FlexGrid.RowColEventArgs) Handles fgO2Segments.AfterEdit, fgWTFSegments.AfterEdit
        Call CheckSegmentPercents(CType(sender, MyFlexGrid).Name Like "*WTF*")
    End Sub

    Private Sub fgO2Segments_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgO2Segments.RowColChange, fgWTFSegments.RowColChange
        Call CheckSegmentPercents(CType(sender, MyFlexGrid).Name Like "*WTF*")
    End Sub

    ''' <summary>
    ''' Adds up the percentage column (column 2) of the WTF or O2 segment distribution grid. It then
    ''' shows either the good or the bad icon, sets their tooltips, and writes the running total
    ''' into the matching label.
    ''' </summary>
    Private Sub CheckSegmentPercents(ByVal isWTF As Boolean)
        Dim tmpFg As MyFlexGrid = CType(IIf(isWTF, fgWTFSegments, fgO2Segments), MyFlexGrid)
        Dim sum As Single = 0
        ' The loop starts at row 1 so the header row is skipped. Val turns blank or non-numeric
        ' cells into 0, so they add nothing to the total.
        For i As Integer = 1 To tmpFg.Rows.Count - 1
            sum = sum + Val(tmpFg.Item(i, 2))
        Next
        ' Rounding to 2 decimals absorbs Single precision error. For example, 33.33 + 33.33 +
        ' 33.34 may sum to slightly off 100, but it rounds to exactly 100 and is accepted.
        sum = Math.Round(sum, 2)
        If isWTF Then
            ' Exactly one of the two icons is visible: the good icon only when the rounded sum
            ' equals 100, the bad icon otherwise.
            picWTFGood.Visible = sum = 100
            picWTFBad.Visible = Not picWTFGood.Visible
        Else
            picO2Good.Visible = sum = 100
            picO2Bad.Visible = Not picO2Good.Visible
        End If
        ToolTip.SetToolTip(IIf(isWTF, picWTFGood, picO2Good), "You've correctly entered percentages so they total 100. Alright!")
        ToolTip.SetToolTip(IIf(isWTF, picWTFBad, picO2Bad), "The percentages in the segment distribution do not total to 100; please check your input (current total is " & sum & ")")
        CType(IIf(isWTF, lblSumWTF, lblSumO2), Label).Text = "Sum of all percentages entered above = " & sum
        tmpFg = Nothing
    End Sub

    ''' <summary>
    ''' Splits every segment of every branch into several shorter segments. The user chooses options
    ''' in frmDensify, and the dialog is disposed once they are read. Extensive quantities are
    ''' divided among the pieces, intensive ones are copied, and section dispersion and area are
    ''' interpolated toward the next section downstream. A new model version can be created first.
    ''' </summary>
    Private Sub mnuToolsInterpolate_Click(sender As Object, e As EventArgs) Handles msToolsInterpolate.Click
        ' SaveForm runs first so that any pending grid edits are in ProjectData before segments
        ' are copied and inserted.
        Call SaveForm()
        Dim a = New frmDensify
        If a.ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then

            Dim newVersion As Boolean = a.chkAutomaticallyCreateNewModelVersion.Checked
            Dim UseSegments As Boolean = a.optSegmentNumberMultiplier.Checked
            Dim newDist As Single = Val(a.txtMinLength.Text)
            Dim newMult As Integer = Val(a.txtMultiplier.Text)

            ' The copy is appended as the last project. Its name gets a suffix such as " (with 4X
            ' interpolated segments)" in multiplier mode or " (with 500' interpolated segments)"
            ' in length mode.
            If newVersion Then
                NumProjects = NumProjects + 1
                ReDim Preserve Project(NumProjects - 1)
                Project(NumProjects - 1) = New clsProject()
                Project(NumProjects - 1).ProjectData = ThisProject.ProjectData.Copy
                Project(NumProjects - 1).ProjectData.Name &= " (with " & IIf(UseSegments, newMult & "X", newDist & "'") & " interpolated segments)"
                cboVersion.Items.Add(Project(NumProjects - 1).ProjectData.Name)
                ' Setting SelectedIndex raises the combo box's selection change before any segment
                ' is altered below.
                cboVersion.SelectedIndex = NumProjects - 1
            End If

            a.Dispose()
            a = Nothing

            With ThisProject.ProjectData
                ' The starting segment count is kept so the final message can report NumSegments
                ' minus startSeg as the number of segments added.
                Dim startSeg As Integer = .NumSegments
                For b = 1 To .NumBranches
                    Dim s As Integer = .Branch(b).USSegment
                    Dim dsSeg As Integer
                    Dim newSegs As Integer
                    'start at the first segment and work downstream in the branch
                    Do
                        ' DSSegment is read again on each pass because the insertions grow the
                        ' branch.
                        dsSeg = .Branch(b).DSSegment
                        If UseSegments Then
                            ' In multiplier mode each segment becomes newMult pieces, so newMult -
                            ' 1 segments are inserted. A multiplier of 4 inserts 3, and 1 inserts
                            ' none. frmDensify refuses a multiplier below 1 and a length of 0.
                            newSegs = newMult - 1
                        Else
                            ' In length mode the number of inserts is the whole number of times
                            ' newDist fits in the segment. For a 900 long segment and newDist 300,
                            ' Int(3) gives 3 inserts and 4 pieces of 225.
                            newSegs = Int(.Segment(s).Length / newDist)
                        End If
                        If newSegs > 0 Then
                            'if the user enters 3 new segments, the length, volume, and flow is divided by 4
                            Dim s1 As clsProject.structSegment = .Segment(s).Copy
                            Dim d1 As clsProject.structSection

                            If s < dsSeg Then
                                'define the difference in parameters such as dispersion
                                'and area so that the new values are a blend
                                d1 = ThisProject.ProjectData.Segment(s + 1).USSection
                            Else
                                'in the last segment of the modeled branch (the segment that
                                'precedes the downstream boundary), calculate the difference between
                                'the parameters such as dispersion and area so they will be
                                'a blend between the upstream and downstream extents
                                d1 = .Branch(b).DSSection
                                ' At the end of the branch, the downstream section's dispersion is
                                ' divided by the number of pieces after d1 has been taken from it.
                                .Branch(b).DSSection.Dispersion /= newSegs + 1
                            End If

                            ' The loop that follows treats the new segments as occupying numbers
                            ' s+1 through s+newSegs, directly after the original segment s.
                            ThisProject.InsertSegments(s, True, newSegs, "Inserted after " & s)
                            'because the calculated output is for the downstream end of each
                            'segment, the values at the downstream end of each segment is known
                            'and new values are interpolated for both ends of the newly added
                            'segments until we reach the downstream end of the original segment
                            For ss As Integer = s To s + newSegs
                                With .Segment(ss)
                                    'define parameters that are simply the original value divided
                                    'by the number of new segments
                                    .Length = s1.Length / (newSegs + 1)
                                    .Volume = s1.Volume / (newSegs + 1)
                                    .Trib.Flow.Flow = s1.Trib.Flow.Flow / (newSegs + 1)
                                    .Trib.Flow.DrainageArea = s1.Trib.Flow.DrainageArea / (newSegs + 1)
                                    .Trib.CBOD = s1.Trib.CBOD / (newSegs + 1)
                                    .Trib.CBOD2 = s1.Trib.CBOD2 / (newSegs + 1)
                                    .Trib.DODef = s1.Trib.DODef / (newSegs + 1)
                                    .Trib.Chloride = s1.Trib.Chloride / (newSegs + 1)
                                    .Trib.NBOD = s1.Trib.NBOD / (newSegs + 1)
                                    .Trib.NH3 = s1.Trib.NH3 / (newSegs + 1)
                                    .Trib.Salinity = s1.Trib.Salinity / (newSegs + 1)
                                    .Trib.Substance = s1.Trib.Substance / (newSegs + 1)

                                    'for these parameters, interpolated values will
                                    'be the same as the original value
                                    .Depth = s1.Depth
                                    .Temp = s1.Temp
                                    .pH = s1.pH
                                    .K1d = s1.K1d
                                    .K3d = s1.K3d
                                    .K2 = s1.K2
                                    .KCBOD2 = s1.KCBOD2
                                    .KNH3 = s1.KNH3
                                    .KSubstance = s1.KSubstance
                                    .KSOD = s1.KSOD
                                    .KPR = s1.KPR

                                    'interpolated values will be calculated for these parameters
                                    If ss > s Then .USSection.Name = "Interpolated Section " & ss
                                    ' This is linear interpolation from the original upstream
                                    ' section toward d1. With newSegs = 3, piece ss = s keeps the
                                    ' original value (fraction 0), s+1 gets 1/4 of the way, s+2
                                    ' gets halfway, and s+3 gets 3/4 of the way.
                                    .USSection.Dispersion = s1.USSection.Dispersion + (d1.Dispersion - s1.USSection.Dispersion) * (ss - s) / (newSegs + 1)
                                    .USSection.Area = s1.USSection.Area + (d1.Area - s1.USSection.Area) * (ss - s) / (newSegs + 1)

                                End With
                            Next
                            'deal with the waste treatment facilities...
                            For j = 1 To ThisProject.ProjectData.NumWTFs
                                ' A facility's share for the original segment is split evenly over
                                ' the pieces. With 40 percent and 3 inserts, each of the 4 pieces
                                ' gets 10, so the facility's total still sums to 100 for
                                ' CheckSegmentPercents.
                                Dim wtfAmt As Single = ThisProject.ProjectData.WTF(j).PctDist(s)
                                For ss As Integer = s To s + newSegs
                                    ThisProject.ProjectData.WTF(j).PctDist(ss) = wtfAmt / (newSegs + 1)
                                Next
                            Next
                            'and the DO injection facilities
                            For j = 1 To ThisProject.ProjectData.NumO2Injections
                                Dim wtfAmt As Single = ThisProject.ProjectData.O2Injection(j).PctDist(s)
                                For ss As Integer = s To s + newSegs
                                    ThisProject.ProjectData.O2Injection(j).PctDist(ss) = wtfAmt / (newSegs + 1)
                                Next
                            Next
                        End If
                        ' s jumps over the pieces just created to the next original segment. When
                        ' newSegs is 0, it moves on by one.
                        s = s + (newSegs + 1)
                    Loop While s <= dsSeg + newSegs
                Next

                ' Marking the project modified before LoadForm lets the rebuilt screens and menus
                ' reflect the unsaved change.
                .Modified = True
                Call LoadForm()
                Call EnableMenus(True)
                MessageBox.Show(String.Format("A total of {0} segments were added to your model.", .NumSegments - startSeg), "Add Interpolated Segments", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End With
        Else
            a.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Opens the calculator dialog. Form data is saved before it and reloaded after it only when a
    ''' project is loaded, so the tool also works with no project open.
    ''' </summary>
    Private Sub mnuToolsCalculator_Click(sender As Object, e As EventArgs) Handles msToolsCalculator.Click
        If Not IsNothing(ThisProject) Then
            Call SaveForm()
        End If
        Dim a = New frmCalculator()
        a.ShowDialog(Me)
        a.Dispose()
        If Not IsNothing(ThisProject) Then
            Call LoadForm()
        End If
    End Sub

#Region "Form Control Handling Code"
    ''' <summary>
    ''' Both salinity options are handled here, so the custom A and B coefficient fields are enabled
    ''' only while the custom option is checked.
    ''' </summary>
    Private Sub optSalAPHA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSalAPHA.CheckedChanged, optSalCustom.CheckedChanged
        lblA.Enabled = optSalCustom.Checked
        txtA.Enabled = optSalCustom.Checked
        lblB.Enabled = optSalCustom.Checked
        txtB.Enabled = optSalCustom.Checked
    End Sub

    ''' <summary>
    ''' Appends a new waste treatment facility sized for the current number of segments. SaveForm
    ''' runs before the count changes so grid edits are not lost when LoadForm rebuilds the grids.
    ''' </summary>
    Private Sub btnAddWTF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddWTF.Click
        With ThisProject.ProjectData
            SaveForm()
            .NumWTFs += 1
            .Modified = True
            ' ReDim Preserve keeps the existing facilities and makes NumWTFs the upper bound, so
            ' the new one sits at index NumWTFs.
            ReDim Preserve .WTF(.NumWTFs)
            .WTF(.NumWTFs).Initialize(.NumSegments)
            LoadForm()
            'need to set focus to the waste treatment facilities screen
            'since the save and load results in focus on the other form
            fgWTFs.Row = .NumWTFs
            fgWTFs.Col = 1
            fgWTFs.Focus()
        End With
    End Sub

    Private Sub btnDeleteWTF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteWTF.Click
        ' A grid with one row holds only the header, which means there are no facilities to
        ' delete.
        If fgWTFs.Rows.Count = 1 Then
            'make sure there is at least one waste treatment facility
            MessageBox.Show("Hey! You can't delete waste treatment facilities that you don't have!!!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The selected grid row is used directly as the facility index.
        Dim d As Integer = fgWTFs.Row
        With ThisProject.ProjectData
            ' The default button is No (Button2), so pressing Enter does not delete.
            Dim a = MessageBox.Show(String.Format("Are you sure you want to permanently delete Waste Treatment Facility number {0} ({1})?", d, .WTF(d).Name), "Delete Facility", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If a = DialogResult.Yes Then
                'delete the currently selected waste treatment disposal facility.  Move all remaining
                'wtf data up one location to over write the selected wtf
                For r As Integer = d To .NumWTFs - 1
                    ' Each later facility is copied one slot down over the deleted one. The last
                    ' slot then holds a duplicate, which the ReDim below removes.
                    .WTF(r) = .WTF(r + 1).Copy
                Next
                ' The selection is moved to row 1 before the count shrinks, so the grid is not
                ' left on a row past the new end.
                fgWTFs.Row = 1
                .NumWTFs -= 1
                .Modified = True
                ReDim Preserve .WTF(.NumWTFs)
                LoadForm()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Adds an oxygen injection facility the same way btnAddWTF_Click adds a waste treatment
    ''' facility, using the O2Injection array and fgO2.
    ''' </summary>
    Private Sub btnAddO2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddO2.Click
        With ThisProject.ProjectData
            SaveForm()
            .NumO2Injections += 1
            .Modified = True
            ReDim Preserve .O2Injection(.NumO2Injections)
            .O2Injection(.NumO2Injections).Initialize(.NumSegments)
            LoadForm()
            fgO2.Row = .NumO2Injections
            fgO2.Col = 1
            fgO2.Focus()
        End With
    End Sub

    ''' <summary>
    ''' Deletes the selected oxygen injection facility after confirmation. It shifts the later
    ''' entries down and trims the array, as btnDeleteWTF_Click does for waste treatment facilities.
    ''' </summary>
    Private Sub btnDeleteO2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteO2.Click
        If fgO2.Rows.Count = 1 Then
            MessageBox.Show("Hey! You can't delete O2 injection facilities that you don't have!!!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim d As Integer = fgO2.Row
        With ThisProject.ProjectData
            Dim a = MessageBox.Show(String.Format("Are you sure you want to permanently delete Oxygen Injection Facility number {0} ({1})?", d, .O2Injection(d).Name), "Delete Facility", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If a = DialogResult.Yes Then
                For r As Integer = d To .NumO2Injections - 1
                    .O2Injection(r) = .O2Injection(r + 1).Copy
                Next
                fgO2.Row = 1
                .NumO2Injections -= 1
                .Modified = True
                ReDim Preserve .O2Injection(.NumO2Injections)
                LoadForm()
            End If
        End With
    End Sub
#End Region

    ''' <summary>
    ''' When chloride is turned off, the chloride-based DO option is disabled and the salinity
    ''' option is forced on, so a disabled choice is never left selected.
    ''' </summary>
    Private Sub chkChloride_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChloride.CheckedChanged
        If chkChloride.Checked Then
            optDOChloride.Enabled = True
        Else
            optDOChloride.Enabled = False
            optDOSalinity.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The salinity conversion settings only apply when DO uses salinity, so the group is enabled
    ''' only while that option is checked.
    ''' </summary>
    Private Sub optDOChloride_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDOChloride.CheckedChanged, optDOSalinity.CheckedChanged
        grpSalConv.Enabled = optDOSalinity.Checked
    End Sub


    ''' <summary>
    ''' Checks the stored boundary data rather than the grid cells, so it relies on values already
    ''' written by the save routines.
    ''' </summary>
    Private Sub fgUSBoundary_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles fgUSBoundary.Validating
        'if a landuse flow is being used for the upstream boundary,
        'make sure that the percents add up to 100%
        Dim warningGiven As Boolean = False
        With ThisProject.ProjectData
            For x As Integer = 1 To .NumBranches
                Dim sum As Single = 0
                ' The sum is formed for every branch, but it only matters when the flow type is
                ' itCalcLandUse.
                For s As Integer = 1 To 4
                    sum = sum + .Branch(x).USBoundary.Flow.LandUsePct(s)
                Next
                ' Rounding to 2 decimals lets totals such as 99.999 from Single arithmetic count
                ' as 100.
                If .Branch(x).USBoundary.Flow.FlowType = clsProject.enumFlowType.itCalcLandUse And (Math.Round(sum, 2) <> 100) Then warningGiven = True
            Next
        End With 'thisproject.projectdata
        If warningGiven Then
            MessageBox.Show("One or more boundaries that calculate freshwater flow using landuse percentages do not add up to 100 percent. Please check your data.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Setting Cancel keeps focus in the grid until the percentages are corrected. One
            ' message covers all failing branches.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same land-use total check to the tributary record of every segment in the
    ''' project, not only to the selected branch.
    ''' </summary>
    Private Sub fgTribs_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles fgTribs.Validating
        'if a landuse flow is being used for the upstream boundary,
        'make sure that the percents add up to 100%
        Dim warningGiven As Boolean = False
        With ThisProject.ProjectData
            For x As Integer = 1 To .NumSegments
                Dim sum As Single = 0
                For s As Integer = 1 To 4
                    sum += .Segment(x).Trib.Flow.LandUsePct(s)
                Next
                If .Segment(x).Trib.Flow.FlowType = clsProject.enumFlowType.itCalcLandUse And (Math.Round(sum, 2) <> 100) Then warningGiven = True
            Next
        End With 'thisproject.projectdata
        If warningGiven Then
            MessageBox.Show("One or more marshes that calculate freshwater flow using landuse percentages do not add up to 100 percent. Please check your data.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
        End If
    End Sub

    Private Sub mnuToolsResTime_Click(sender As Object, e As EventArgs) Handles msToolsResTime.Click
        Call SaveForm()
        Dim a = New frmResTime()
        a.ShowDialog(Me)
        a.Dispose()
        Call LoadForm()
        Call EnableMenus(True)
    End Sub

    ''' <summary>
    ''' A single handler routes edit validation for seven grids to ValidateGrid, which reports
    ''' problems through the form's ErrorProvider.
    ''' </summary>
    Private Sub fgStandards_ValidateEdit(sender As Object, e As C1.Win.FlexGrid.ValidateEditEventArgs) Handles fgStandards.ValidateEdit, fgGeneral.ValidateEdit, fgKinetics.ValidateEdit, fgScaleFactors.ValidateEdit, fgSections.ValidateEdit, fgSegments.ValidateEdit, fgTribs.ValidateEdit
        ValidateGrid(CType(sender, MyFlexGrid), e, ErrorProvider)
    End Sub

    ''' <summary>
    ''' Clears the status bar text. There is no Handles clause, so this runs only where it is
    ''' attached by other code.
    ''' </summary>
    Private Sub mnu_Click_Handler(sender As Object, e As EventArgs)
        StatusBarPanelText.Text = ""
    End Sub

    ''' <summary>
    ''' The custom fields for the acute (CMC) and chronic (CCC) criteria can only be edited with the
    ''' custom option. Choosing the EPA option writes fixed values into both boxes and overwrites
    ''' any custom entries.
    ''' </summary>
    Private Sub optNH3Custom_CheckedChanged(sender As Object, e As EventArgs) Handles optNH3Custom.CheckedChanged, optNH3EPA.CheckedChanged
        lblCMC.Enabled = optNH3Custom.Checked
        txtCMC.Enabled = optNH3Custom.Checked
        lblCCC.Enabled = optNH3Custom.Checked
        txtCCC.Enabled = optNH3Custom.Checked
        If optNH3EPA.Checked Then
            txtCMC.Text = 0.233
            txtCCC.Text = 0.035
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables the ammonia criteria group and its labels together with the ammonia
    ''' check box.
    ''' </summary>
    Private Sub chkNH3_CheckedChanged(sender As Object, e As EventArgs) Handles chkNH3.CheckedChanged
        grpNH3Crit.Enabled = chkNH3.Checked
        lblCCC.Enabled = chkNH3.Checked
        lblCMC.Enabled = chkNH3.Checked
    End Sub

    ''' <summary>
    ''' Shows a notice only; no model is run.
    ''' </summary>
    Private Sub mnuToolsHAR03_Click(sender As Object, e As EventArgs) Handles msToolsHAR03.Click
        MessageBox.Show("The HAR03 model is no longer compatible with GaEst. Please contact developer for more information.")
    End Sub

    ''' <summary>
    ''' Puts this form and its icon into the shared MainForm and AppIcon variables when the form
    ''' loads.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MainForm = Me
        AppIcon = Me.Icon
    End Sub

    ''' <summary>
    ''' Passes update progress to the shared progress display, with this form as the owner.
    ''' </summary>
    Private Sub Updates_Progress(Value As Integer, MaxValue As Integer, Text As String) Handles Updates.Progress
        WriteProgress(Value, MaxValue, Text, Me)
    End Sub

    Private Sub Updates_ProgressComplete() Handles Updates.ProgressComplete
        ' Reports completion by passing -1 as the value, a different value from the 0 to 100 range
        ' used elsewhere in this form.
        WriteProgress(-1, 100, "", Nothing)
    End Sub

End Class
