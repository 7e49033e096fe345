Imports System.IO

''' <summary>
''' Model > Run (F5) and Display Current Partition (F6), the results window, the linear solvers and
''' the run-path slips mended on the way.
''' </summary>
Public Class RunTests

    ''' <summary>
    ''' Reads Application.OpenForms afresh on each call and copies the results windows into a new
    ''' list, so the counts compared in the tests reflect every window opened or closed since the
    ''' last call.
    ''' </summary>
    Private Shared Function Reports() As List(Of frmReport)
        Return Application.OpenForms.OfType(Of frmReport).ToList
    End Function

    Private Shared Sub CloseReports()
        ' Iterates over the copied list rather than OpenForms itself, so each Close can take a
        ' window out of OpenForms without disturbing the loop.
        For Each r In Reports() : r.Close() : Next
    End Sub

    ''' <summary>The main window on example.est, run once with F5; returns its results window.</summary>
    Private Shared Function RunExample() As frmReport
        ' Earlier results windows are closed first so that Reports.Single below finds only the
        ' window this run opens and throws if none or several are open.
        CloseReports()
        Dim f = OpenMain(DataFile("example.est"))
        ' The closer answers Cancel to anything that pops up; the empty Texts check then proves
        ' the run on this file raised no message or dialog at all.
        Using dc As New DialogCloser
            f.msModelRun.PerformClick()
            Assert.Empty(dc.Texts)
        End Using
        Return Reports.Single
    End Function

    <Fact>
    Public Sub RunGivesConsistentProfileAndDOSummary()
        Dim r = RunExample()
        With ThisProject.ProjectData
            ' Every segment's DO must lie between 4.0 and its own saturation value, and each of
            ' the three constituents must come out positive.
            For i = 1 To .NumSegments
                With .Segment(i)
                    Assert.InRange(.DOx, 4.0, .DOSat)
                    Assert.True(.CBOD > 0 And .NBOD > 0 And .Salinity > 0)
                End With
            Next
            ' Salinity rises toward the mouth.
            Assert.True(.Segment(1).Salinity < .Segment(2).Salinity And .Segment(2).Salinity < .Segment(3).Salinity)
        End With
        ' DO summary: branch 1's lowest DO, its segment and river mile
        Dim low = {1, 2, 3}.OrderBy(Function(s) ThisProject.ProjectData.Segment(s).DOx).First
        ' Row 1 of the summary grid is compared as text: if segment DOs were 6.1, 5.8 and 5.9, low
        ' is 2, so column 2 must read "2" and column 4 "5.80".
        Assert.Equal(CStr(low), CStr(r.fgSummary(1, 2)))
        Assert.Equal(ThisProject.ProjectData.Segment(low).DOx.ToString("0.00"), CStr(r.fgSummary(1, 4)))
        ' The partitions page must sit at index 5, the sixth tab, of the results window.
        Assert.Same(r.tpPartitions, r.TabMain.TabPages(5))
        Assert.Equal(ThisProject.GetErrorList(), r.txtErrors.Text)
        ' File > Close on the results window must close it, leaving no results window open.
        r.msFileClose.PerformClick()
        Assert.Empty(Reports)
    End Sub

    <Fact>
    Public Sub RunErrorsDialogCanStopAndBeSuppressed()
        CloseReports()
        Dim f = OpenMain(DataFile("example.est"))
        ' Setting the reaeration upper bound to 0.01 pushes values outside valid bounds; LoadForm
        ' then reloads the main window from the changed data before the run.
        ThisProject.ProjectData.Errors.Reaeration.UBound = 0.01
        CallPrivate(f, "LoadForm")
        ' Answering No to the errors dialog stops the run, so no results window may open.
        Using dc As New DialogCloser(DialogResult.No)
            f.msModelRun.PerformClick()
            Assert.Contains("outside valid bounds", dc.AllTexts)
        End Using
        Assert.Empty(Reports)
        ' Answering Yes with Suppress checked lets this run go ahead after exactly one dialog and
        ' opens the first results window.
        Using dc As New DialogCloser(DialogResult.Yes, Sub(d) CType(d, frmErrors).chkSuppress.Checked = True)
            f.msModelRun.PerformClick()
            Assert.Single(dc.Texts)
        End Using
        Assert.Single(Reports)
        ' With the dialog suppressed, the next run shows nothing and opens a second window beside
        ' the one still open, giving two.
        Using dc As New DialogCloser
            f.msModelRun.PerformClick()
            Assert.Empty(dc.Texts)
        End Using
        Assert.Equal(2, Reports.Count)
        CloseReports()
    End Sub

    <Fact>
    Public Sub PartitionShowsChangeAgainstPreviousRun()
        CloseReports()
        Dim f = OpenMain(DataFile("example.est"))
        ' F6 before any run offers to run; OK runs and opens on the Partitions tab.
        Using dc As New DialogCloser(DialogResult.OK)
            f.msModelPartition.PerformClick()
            Assert.Contains("Do you want to run the model now?", dc.AllTexts)
        End Using
        Assert.Same(Reports.Single.tpPartitions, Reports.Single.TabMain.SelectedTab)
        ' Segment 2's DO from this first run is kept as the previous-run value the partition grid
        ' must show later.
        Dim DO2 As Double = ThisProject.ProjectData.Segment(2).DOx
        CloseReports()
        ThisProject.ProjectData.WTF(1).CBOD = 3000
        CallPrivate(f, "LoadForm")
        Using dc As New DialogCloser
            f.msModelRun.PerformClick()
            CloseReports()
            ' After a completed run F6 asks nothing and opens a results window directly, hence no
            ' dialog text in the closer.
            f.msModelPartition.PerformClick()
            Assert.Empty(dc.Texts)
        End Using
        Dim r = Reports.Single
        Assert.Same(r.tpPartitions, r.TabMain.SelectedTab)
        Dim Now2 As Double = ThisProject.ProjectData.Segment(2).DOx
        Assert.True(Now2 < DO2 - 0.1)
        ' row 2 = segment 2: current, previous run, difference
        Assert.Equal(Now2.ToString("0.00"), CStr(r.fgPartition(2, 3)))
        Assert.Equal(DO2.ToString("0.00"), CStr(r.fgPartition(2, 4)))
        Assert.Equal((Now2 - DO2).ToString("0.00"), CStr(r.fgPartition(2, 5)))
        ' the differences plot keeps the negative differences in view
        CallPrivate(r.optDifferencesPart, "OnClick", EventArgs.Empty)
        Assert.True(r.chtPartition.AxisY.Min < 0)
        CloseReports()
    End Sub

    <Fact>
    Public Sub PartitionAgainstAnotherVersion()
        CloseReports()
        Dim f = OpenMain(DataFile("example.est"))
        Dim Other As New clsProject
        ' Other is built from a copy of the project data, so raising its facility CBOD does not
        ' touch ThisProject.
        Other.ProjectData = ThisProject.ProjectData.Copy
        Other.ProjectData.Name = "Bigger plant"
        Other.ProjectData.WTF(1).CBOD = 3000
        ' ReDim Preserve keeps Project(0) and appends Other as a second version; NumProjects and
        ' the version box are updated to match by hand.
        ReDim Preserve Project(1) : Project(1) = Other : NumProjects = 2
        f.cboVersion.Items.Add(Other.ProjectData.Name)
        Using dc As New DialogCloser
            f.msModelRun.PerformClick()
            Assert.Empty(dc.Texts)
        End Using
        ' every version was computed; the selected one is compared with the other
        Dim r = Reports.Single
        ' Choosing the other version in the compare box fills column 4 with that version's DO,
        ' which exists only if the run computed Other as well.
        r.cboVersion2.SelectedItem = "Bigger plant"
        Assert.Equal(Other.ProjectData.Segment(2).DOx.ToString("0.00"), CStr(r.fgPartition(2, 4)))
        Assert.True(Other.ProjectData.Segment(2).DOx < ThisProject.ProjectData.Segment(2).DOx - 0.1)
        CloseReports()
    End Sub

    <Fact>
    Public Sub ResultsWindowTablesGraphsAndCalibration()
        Dim r = RunExample()
        ' Graph Options: computed data off, section labels on
        Using dc As New DialogCloser(DialogResult.OK, Sub(d)
                                                          CType(d, frmGraphOptions).lstDisplay.SetItemChecked(0, False)
                                                          CType(d, frmGraphOptions).lstDisplay.SetItemChecked(9, True)
                                                      End Sub)
            r.TabMain.SelectedTab = r.tpComputedResults
            For i = 0 To r.cboCategoryTable.Items.Count - 1
                r.cboCategoryTable.SelectedIndex = i
                ' Each category table must have more rows than there are segments; the category
                ' text is the failure message.
                Assert.True(r.fgDetails.Rows.Count > ThisProject.ProjectData.NumSegments, r.cboCategoryTable.Text)
            Next
            ' Custom table: one variable fewer, one column fewer
            Dim nCols = r.fgDetails.Cols.Count
            ' Toggling one variable and refilling changes the column count by one either way,
            ' whether it was checked or not.
            r.lstVariables.SetItemChecked(1, Not r.lstVariables.GetItemChecked(1))
            CallPrivate(r, "FillTable")
            Assert.Equal(1, Math.Abs(r.fgDetails.Cols.Count - nCols))
            For i = 0 To r.cboCategoryMatrix.Items.Count - 1
                r.cboCategoryMatrix.SelectedIndex = i
                Assert.True(r.fgMatrix.Rows.Count > 1, r.cboCategoryMatrix.Text)
            Next
            ' Graphs: DO profile per branch with calibration points and DO standards
            r.TabMain.SelectedTab = r.tpGraphs
            r.cboBranch.SelectedIndex = 1
            ' as the user clicks them
            r.chkCalData.Checked = False : r.chkStdData.Checked = False
            CallPrivate(r.chkCalData, "OnClick", EventArgs.Empty) : CallPrivate(r.chkStdData, "OnClick", EventArgs.Empty)
            Dim obs = r.chtData.Series.Cast(Of C1.Win.Chart.Series).Single(Function(s) s.Name = "Main Stem - Observed")
            Assert.Equal({6.8, 6.2, 6.4}, obs.GetValues(0).Select(Function(v) Math.Round(v, 3)))
            Assert.Contains(r.chtData.Series.Cast(Of C1.Win.Chart.Series), Function(s) s.Name = "Main Stem - DO Std")
            Dim nSeries = r.chtData.Series.Count
            r.btnOptions.PerformClick()
            Assert.Equal(nSeries - 2, r.chtData.Series.Count)
            ' The annotation layer is a private field, so reflection is used to read it.
            Dim lyr As C1.Win.Chart.Annotation.AnnotationLayer = r.GetType.GetField("lyrData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(r)
            Dim Mouth = lyr.Annotations.OfType(Of C1.Win.Chart.Annotation.Text).Single(Function(a) a.Content.StartsWith("EOM."))
            ' The label starting with "EOM." must sit at the downstream boundary's river mile to
            ' three places.
            Assert.Equal(ThisProject.ProjectData.DSBoundary.RMile, Mouth.Location.X, 3)
            ' Calibration tab: computed against field DO
            r.TabMain.SelectedTab = r.tpCalibration
            Assert.Equal("6.80", CStr(r.fgCalibration(1, 4)))
            Assert.Single(dc.Texts)
        End Using
        CloseReports()
        SaveSetting("GAEST", "GraphOptions", "Display_computed", "True")
        SaveSetting("GAEST", "GraphOptions", "Label_sections", "False")
    End Sub

    <Fact>
    Public Sub ChartMenusPrintTheChart()
        Dim r = RunExample()
        Using dc As New DialogCloser
            ' the designer menu, then the one a graph tab puts on the chart; each opened as a
            ' right-click on the chart opens it (Mono sets the source control first)
            CallPrivate(r.mnuPopup, "SetSourceControl", r.chtData) : r.mnuPopup.Show(r.chtData, New Point(10, 10))
            r.mnuPrint.PerformClick() : r.mnuPopup.Close()
            r.TabMain.SelectedTab = r.tpGraphs
            Dim m = r.chtData.ContextMenuStrip
            CallPrivate(m, "SetSourceControl", r.chtData) : m.Show(r.chtData, New Point(10, 10))
            m.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = "&Print...").PerformClick() : m.Close()
            ' Two print previews are expected, one from each menu.
            Assert.Equal(2, dc.Texts.Where(Function(t) t.Contains("Print Preview")).Count)
        End Using
        CloseReports()
    End Sub

    <Fact>
    Public Sub SaveAsWritesNaturalDOFile()
        Dim r = RunExample()
        Dim ndo = Path.Combine(TempFolder(), "natural.ndo")
        ' types the name in the save dialog and presses Save
        Using New DialogCloser(DialogResult.OK, Sub(d)
                                                    ' The empty combo box is taken as the file-name
                                                    ' field; the full path is typed there before Save is
                                                    ' pressed.
                                                    d.Controls.OfType(Of ComboBox).First(Function(c) c.Text = "").Text = ndo
                                                    d.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                                                End Sub)
            r.msFileSaveAs.PerformClick()
        End Using
        ' One "Seg No = " line is expected per segment, five in this model, with the segment's DO
        ' in the third comma-separated field.
        Dim Lines = File.ReadAllLines(ndo).Where(Function(l) l.StartsWith("""Seg No = """)).ToList
        Assert.Equal(5, Lines.Count)
        Assert.Equal(ThisProject.ProjectData.Segment(1).DOx, Val(Lines(0).Split(","c)(2)), 6)
        CloseReports()
    End Sub

    <Fact>
    Public Sub SolversGiveKnownAnswers()
        ' 1-based: row 1 needs a pivot swap (zero on the diagonal). Solution 1, 2, 3.
        Dim A(3, 3) As Double, B() As Double = {0, 7, 6, 13}, X(3) As Double, Ordering As Integer
        Dim Rows = {New Double() {0, 2, 1}, New Double() {1, 1, 1}, New Double() {2, 1, 3}}
        For i = 1 To 3 : For j = 1 To 3 : A(i, j) = Rows(i - 1)(j - 1) : Next : Next
        LINEAR1(3, A, B, X, Ordering)
        Assert.Equal({1.0, 2.0, 3.0}, X.Skip(1).Select(Function(v) Math.Round(v, 10)))
        ' The test requires Ordering above zero for this system, whose first pivot is zero.
        Assert.True(Ordering > 0)
        ' Tridiagonal 4 x 4: sub 1, diagonal 4, super 1; solution 1, 2, 3, 4.
        Dim T(4) As Double, ErrCode As Integer = -1
        ' Sub-diagonal, diagonal, super-diagonal and right side are passed 1-based; row 1 gives
        ' 4·1+1·2=6 and row 4 gives 3+4·4=19.
        LINEAR3(4, {0.0, 0, 1, 1, 1}, {0.0, 4, 4, 4, 4}, {0.0, 1, 1, 1, 0}, {0.0, 6, 12, 18, 19}, T, ErrCode)
        Assert.Equal(0, ErrCode)
        Assert.Equal({1.0, 2.0, 3.0, 4.0}, T.Skip(1).Select(Function(v) Math.Round(v, 10)))
        ' A system whose first diagonal is zero must come back with ErrCode 1.
        LINEAR3(2, {0.0, 0, 1}, {0.0, 0, 4}, {0.0, 1, 0}, {0.0, 1, 1}, T, ErrCode)
        Assert.Equal(1, ErrCode)
    End Sub

    <Fact>
    Public Sub WtfDOInputIsUsed()
        OpenMain(DataFile("example.est"))
        ' The lambda sets facility 1's DO input, reruns the model and returns segment 2's DO, so
        ' raising the input from 0 to 8 must raise that DO.
        Dim DO2 = Function(wtfDO As Double)
                      ThisProject.ProjectData.WTF(1).DOx.DOx = wtfDO
                      ThisProject.CalcRun()
                      Return ThisProject.ProjectData.Segment(2).DOx
                  End Function
        Assert.True(DO2(8) > DO2(0) + 0.01)
    End Sub

    <Fact>
    Public Sub WithoutLoadsTheWaterStaysSaturated()
        OpenMain(DataFile("example.est"))
        With ThisProject.ProjectData
            ' No facility, no sediment demand and no oxygen demand or deficit at any boundary or inflow.
            .NumWTFs = 0
            .SODFlag = False
            .ScaleFactor.CBOD = 0 : .ScaleFactor.NBOD = 0 : .ScaleFactor.DODef = 0
            .DSBoundary.CBOD = 0 : .DSBoundary.NBOD = 0 : .DSBoundary.DODef = 0
            Assert.True(ThisProject.CalcRun())
            For i = 1 To .NumSegments
                ' With every load removed, each segment's DO must equal its saturation to six
                ' places.
                Assert.Equal(.Segment(i).DOSat, .Segment(i).DOx, 6)
            Next
        End With
    End Sub

    <Fact>
    Public Sub LengthAndAreaScaleFactorsReachEveryMileAndArea()
        OpenMain(DataFile("example.est"))
        With ThisProject.ProjectData
            .ScaleFactor.Length = 2
            .ScaleFactor.Flow.DrainageArea = 2
            Assert.True(ThisProject.CalcProcess(True))
            ' Each river mile is the middle of its scaled segment.
            For i = 1 To .NumSegments
                ' The river mile must equal the upstream section's mile less Length/5280: an
                ' upstream mile of 10 with a Length of 5280 gives 9.
                Assert.Equal(.Segment(i).USSection.RMile - .Segment(i).Length / 5280, .Segment(i).RMile, 9)
            Next
            ' The creek's area is its headwater area and its inflows' areas, all scaled.
            Assert.Equal(2 * (60 + .Segment(4).Trib.Flow.DrainageArea + .Segment(5).Trib.Flow.DrainageArea), .Branch(2).DrArea, 9)
        End With
    End Sub

    <Fact>
    Public Sub OtherVersionSelectedDoesNotChangeResults()
        OpenMain(DataFile("example_1branch.est"))
        Dim OneBranch = ThisProject
        OpenMain(DataFile("example.est"))
        Dim p = ThisProject
        p.CalcRun()
        Dim DO3 = p.ProjectData.Segment(3).DOx
        ' Pointing the global ThisProject at the one-branch model must not alter p's rerun;
        ' segment 3 must match to nine places.
        ThisProject = OneBranch
        p.CalcRun()
        Assert.Equal(DO3, p.ProjectData.Segment(3).DOx, 9)
    End Sub

    <Fact>
    Public Sub OneSegmentBranchAtMouthKeepsUpstreamLoad()
        Dim p As New clsProject
        With p.ProjectData
            With .Segment(1).USSection : .Flow = 10 : .Alpha = 0.5 : End With
            With .Branch(1).DSSection : .Flow = 10 : .Beta = 0.5 : .EPrime = 20 : End With
            .Branch(1).USBoundary.CBOD = 2
            .DSBoundary.CBOD = 1
            p.CalcForce(clsProject.enumVarNum.CBOD)
            ' Worked out: 10·0.5·8.34·2=83.4 plus (−5+20)·8.34·1=125.1, so the right-hand side
            ' must be 208.5.
            Assert.Equal((10 * 0.5 * 8.34 * 2) + (-10 * 0.5 + 20) * 8.34 * 1, .Segment(1).RHS(clsProject.enumVarNum.CBOD), 9)
        End With
    End Sub

    <Fact>
    Public Sub ChlorideBasisSaturationUsesThisRunsChloride()
        OpenMain(DataFile("example.est"))
        With ThisProject.ProjectData
            .DOSatBasis = clsProject.enumDOSatBasis.sbChloride
            .ChlorideFlag = True
            .DSBoundary.Chloride = 10000
            ThisProject.CalcRun()
            Dim Sat = .Segment(3).DOSat
            ' Recomputing saturation after the run must reproduce the run's value, so the run
            ' already used this run's chloride.
            ThisProject.CalcDoSat()
            Assert.Equal(Sat, .Segment(3).DOSat, 9)
        End With
    End Sub

    <Fact>
    Public Sub ReportShowsAmmoniaCriteria()
        OpenMain(DataFile("example.est"))
        ThisProject.CalcRun()
        Dim CCC, CMC As Double
        ' CalcTox1989 fills CCC and CMC for segment 2 by reference; the report shows each rounded
        ' to a whole number.
        ThisProject.CalcTox1989(2, CCC, CMC)
        Assert.True(CCC > 0 And CMC > CCC)
        Assert.Equal(CCC.ToString("0"), ThisProject.GetReportVar(clsProject.enumReportVars.CCC, 2))
        Assert.Equal(CMC.ToString("0"), ThisProject.GetReportVar(clsProject.enumReportVars.CMC, 2))
    End Sub

    <Fact>
    Public Sub ProgressShowsAndEscCancels()
        Dim f = OpenMain()
        Try
            WriteProgress(0, 100, "Computing", f)
            Assert.Equal("Computing", f.StatusBarPanelText.Text)
            ' Escape on the main window sets the cancel state, so the next WriteProgress returns
            ' False.
            CallPrivate(f, "OnKeyUp", New KeyEventArgs(Keys.Escape))
            Assert.False(WriteProgress(50, 100))
        Finally
            ' Progress is finished and Cancelled cleared even on failure, so later tests do not
            ' start out cancelled.
            WriteProgress(100, 100)
            Cancelled = False
        End Try
    End Sub

End Class
