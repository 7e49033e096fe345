Imports System.IO
Imports C1.Win.FlexGrid

''' <summary>
''' The Version menu, Model > Build New Model and Join Models, and the Tools menu (Enhance Model
''' Grid, Residence Time, HAR03), with the copy, build and grid slips mended on the way.
''' </summary>
Public Class ToolsTests

    ''' <summary>A closer whose answer depends on the dialog: Yes for message boxes.</summary>
    Private Shared Function Closer(OnDialog As Action(Of Form)) As DialogCloser
        ' The answer is chosen afresh for each dialog before the test's own action runs. The VB
        ' Like pattern "frm*" sends OK to every form whose type name starts with "frm" and Yes to
        ' any other dialog. That lets one closer both accept the program's own forms and confirm
        ' its message boxes.
        Dim c As New DialogCloser(DialogResult.Yes)
        c.OnDialog = Sub(d)
                         c.Answer = If(d.GetType.Name Like "frm*", DialogResult.OK, DialogResult.Yes)
                         OnDialog(d)
                     End Sub
        Return c
    End Function

    <Fact>
    Public Sub CreateNewVersionIsSelectedAndEditedApart()
        Dim f = OpenMain(DataFile("example.est"))
        ' The list's slot 0 is left empty and the one file sits at index 1, matching the count of
        ' 1. The later assertion can then show that making a new version leaves this shared list
        ' alone.
        NumOtherProjectFiles = 1 : OtherProjectFiles = {"", DataFile("example.est")}
        Using Closer(Sub(d)
                         Dim a = TryCast(d, frmAddScenario)
                         ' In a single-line If, both statements after Then run only when the
                         ' dialog is the Add Scenario form.
                         If a IsNot Nothing Then a.txtName.Text = "Copy A" : a.btnOK.PerformClick()
                     End Sub)
            ' The closer must stay alive while the click runs, because the dialogs it answers are
            ' modal and open inside this call.
            f.msVersionNew.PerformClick()
        End Using
        ' The copy is added as the second project and becomes the one shown. With two versions now
        ' loaded, Compare becomes available.
        Assert.Equal(2, NumProjects)
        Assert.Equal(1, f.cboVersion.SelectedIndex)
        Assert.Same(Project(1), ThisProject)
        Assert.Equal("Copy A", ThisProject.ProjectData.Name)
        Assert.True(f.msVersionCompare.Enabled)
        ' The project's Other Project Files list is kept.
        Assert.Equal(1, NumOtherProjectFiles)
    End Sub

    <Fact>
    Public Sub RemovedAndReorderedVersionsAreSaved()
        Dim path = IO.Path.Combine(TempFolder(), "v3.est")
        ' The save later in this test writes to a temporary copy, so the shared data file is never
        ' changed.
        File.Copy(DataFile("tools_versions.est"), path)
        Dim f = OpenMain(path)
        ' The object reference is kept so that later assertions can check B itself moved into slot
        ' 0, not an equal copy.
        Dim B = Project(1)
        Using Closer(Sub(d)
                         Dim v = TryCast(d, frmVersions)
                         If v Is Nothing Then Return
                         ' The same versions form serves both Remove and Order, and Reorder tells
                         ' them apart, so one closer can handle both menu clicks.
                         If v.Reorder Then
                             ' C to the top
                             v.lstVersions.SelectedIndex = 1
                             ' After A is removed the list reads B, C. Selecting index 1 (C) and
                             ' moving it up gives C, B, the order asserted after reloading.
                             v.btnMoveUp.PerformClick()
                         Else
                             ' A, the version shown
                             v.lstVersions.SetSelected(0, True)
                         End If
                     End Sub)
            f.msVersionRemove.PerformClick()
            ' B moved down with its previous run and is shown.
            Assert.Same(B, Project(0))
            Assert.Same(B, ThisProject)
            Assert.Equal("B", f.txtProjName.Text)
            f.msVersionOrder.PerformClick()
            f.msFileSave.PerformClick()
        End Using
        ' Reading the saved file again refills the project list from disk, so the checks below see
        ' what was written, not what was in memory.
        Assert.True(ReadProject(path, False, False, 0))
        Assert.Equal({"C", "B"}, Project.Take(NumProjects).Select(Function(p) p.ProjectData.Name))
        ' Project(0) is now C. Its Sediment Oxygen Demand setting is off, unlike A's (see the
        ' Compare test), which shows each version's own settings were saved with it.
        Assert.False(Project(0).ProjectData.SODFlag)
    End Sub

    <Fact>
    Public Sub RemovingAllButOneVersionShowsTheOneLeft()
        Dim f = OpenMain(DataFile("tools_versions.est"))
        Using Closer(Sub(d)
                         Dim v = TryCast(d, frmVersions)
                         ' Indexes 0 and 2 are A and C, so only B is left.
                         If v IsNot Nothing Then v.lstVersions.SetSelected(0, True) : v.lstVersions.SetSelected(2, True)
                     End Sub)
            f.msVersionRemove.PerformClick()
        End Using
        Assert.Equal(1, NumProjects)
        Assert.Same(Project(0), ThisProject)
        Assert.Equal("B", f.txtProjName.Text)
    End Sub

    <Fact>
    Public Sub CompareMarksTheSettingsThatDiffer()
        Dim f = OpenMain(DataFile("tools_versions.est"))
        Dim marked As List(Of String) = Nothing
        Using Closer(Sub(d)
                         Dim c = TryCast(d, frmDefaults)
                         If c Is Nothing Then Return
                         c.cboVersion2.SelectedIndex = 2
                         ' Rows are scanned from 1 to skip the header row. A row counts as marked
                         ' only when its style is the grid's own "Diff" style object, and its
                         ' column-0 label is collected.
                         marked = Enumerable.Range(1, c.fgDefaults.Rows.Count - 1).Where(Function(r) c.fgDefaults.Rows(r).Style Is c.fgDefaults.Styles("Diff")).Select(Function(r) CStr(c.fgDefaults(r, 0))).ToList
                     End Sub)
            f.msVersionCompare.PerformClick()
        End Using
        ' Of all settings, only these two differ between the version shown (index 0) and the
        ' version at index 2.
        Assert.Equal({"Model Name", "Include Sediment Oxygen Demand?"}, marked)
    End Sub

    ''' <summary>Two branches in the wizard: branch 2 flows into segment 1 of branch 1.</summary>
    Private Shared Sub TwoBranches(w As frmWizard)
        w.udNumBranches.Text = "2"
        ' Setting Text in code does not cause a focus change, so the Validated handler is called
        ' directly to make the wizard resize its branch grid.
        CallPrivate(w, "udNumBranches_Validated", w, EventArgs.Empty)
        w.fgBranches(2, 4) = "1. New Section"
        ' Writing the cell in code does not go through the grid editor, so the after-edit handler
        ' is invoked by hand to apply the new downstream link.
        CallPrivate(w, "fgBranches_AfterEdit", w.fgBranches, New RowColEventArgs(2, 4))
    End Sub

    <Fact>
    Public Sub BuildNewModelOpensOnTheMainWindow()
        Dim f = OpenMain()
        Using Closer(Sub(d)
                         Dim w = TryCast(d, frmWizard)
                         If w Is Nothing Then Return
                         w.txtName.Text = "Built"
                         TwoBranches(w)
                         w.btnBuild.PerformClick()
                     End Sub)
            ' The toolbar New button opens the wizard, and the closer fills it in and builds.
            f.tsBtnNew.PerformClick()
        End Using
        Assert.Same(Project(0), ThisProject)
        Assert.Equal("Built", f.cboVersion.Text)
        Assert.True(f.msModelRun.Enabled)
        Assert.Equal(2, ThisProject.ProjectData.NumBranches)
        ' Both steps must succeed, so the built model is not just loaded but can be processed and
        ' run.
        Assert.True(ThisProject.CalcProcess(True))
        Assert.True(ThisProject.CalcRun())
    End Sub

    <Fact>
    Public Sub WizardBuildKeepsBranchTypesAndEditedDefaults()
        OpenMain()
        ' The wizard is shown modelessly so the test can drive its buttons and read its
        ' DialogResult after closing it.
        Dim w As New frmWizard
        w.Show()
        TwoBranches(w)
        Using Closer(Sub(d)
                         Dim df = TryCast(d, frmDefaults)
                         If df Is Nothing Then Return
                         ' Finds the setting's row by its column-0 label, searching from row 1
                         ' below the header.
                         Dim r = df.fgDefaults.FindRow("Include Sediment Oxygen Demand?", 1, 0, False, True, False)
                         df.fgDefaults(r, 1) = "No"
                         df.btnOK.PerformClick()
                     End Sub)
            w.btnDefaults.PerformClick()
        End Using
        w.btnBuild.PerformClick()
        w.Close()
        Assert.Equal(DialogResult.OK, w.DialogResult)
        Assert.False(Project(0).ProjectData.SODFlag)
        ' Branch 2, linked into segment 1 of branch 1 by TwoBranches, keeps its tributary branch
        ' type through the build.
        Assert.Equal(clsProject.enumBranchType.btBranch, Project(0).ProjectData.Branch(2).BranchType)
    End Sub

    <Fact>
    Public Sub JoinedModelFlowsIntoTheChosenSegment()
        Dim f = OpenMain(DataFile("example.est"))
        ' The model is processed first so that Branch(1).Flow holds a computed value to compare
        ' against after the join.
        ThisProject.CalcProcess(True)
        Dim Q0 = ThisProject.ProjectData.Branch(1).Flow
        Using Closer(Sub(d)
                         Dim j = TryCast(d, frmJoinModels)
                         If j Is Nothing Then Return
                         j.txtFileName.Text = DataFile("example_1branch.est")
                         ' The segment list is zero-based, so index 1 picks segment 2, as the
                         ' DSConfluenceSegment assertion shows.
                         j.lstSegment.SelectedIndex = 1
                         j.btnOK.PerformClick()
                     End Sub)
            f.msModelJoin.PerformClick()
        End Using
        With ThisProject.ProjectData
            Assert.Equal(3, .NumBranches)
            Assert.Equal(2, .Branch(3).DSConfluenceSegment)
            Assert.Equal(clsProject.enumBranchType.btBranch, .Branch(3).BranchType)
            Assert.True(ThisProject.CalcRun())
            ' After the join, branch 1 carries its old flow plus the joined branch's flow, to 6
            ' decimal places.
            Assert.Equal(Q0 + .Branch(3).Flow, .Branch(1).Flow, 6)
        End With
    End Sub

    <Fact>
    Public Sub EnhanceModelGridMakesANewVersionThatRuns()
        Dim f = OpenMain(DataFile("example.est"))
        ' The closer is named so that AllTexts, the text gathered from every dialog it answered,
        ' can be checked before it is disposed.
        Using c = Closer(Sub(d)
                             Dim a = TryCast(d, frmDensify)
                             If a IsNot Nothing Then a.txtMultiplier.Text = "3"
                         End Sub)
            ' Running before and after the grid change shows the enhanced copy runs cleanly
            ' without an error message.
            f.msModelRun.PerformClick()
            f.msToolsInterpolate.PerformClick()
            f.msModelRun.PerformClick()
            Assert.Contains("A total of 10 segments", c.AllTexts)
            Assert.DoesNotContain("An error has occurred", c.AllTexts)
        End Using
        ' Reports opened by the runs are closed so they do not stay open for later tests, one of
        ' which expects exactly one report.
        For Each r In Application.OpenForms.OfType(Of frmReport).ToList : r.Close() : Next
        Assert.Equal(2, NumProjects)
        Assert.Same(Project(1), ThisProject)
        ' The source version keeps its 5 segments. The new version has 5 × 3 = 15, and branch 1's
        ' 3 segments become 9.
        Assert.Equal(5, Project(0).ProjectData.NumSegments)
        With ThisProject.ProjectData
            Assert.Equal(15, .NumSegments)
            Assert.Equal(9, .Branch(1).NumSegments)
            ' Splitting keeps branch 1's total length of 3 × 5280 = 15840 ft, to 6 decimal places.
            Assert.Equal(3 * 5280.0, Enumerable.Range(1, 9).Sum(Function(s) .Segment(s).Length), 6)
            Assert.InRange(.Segment(15).DOx, 0.5, .Segment(15).DOSat)
        End With
    End Sub

    <Fact>
    Public Sub EnhanceModelGridRefusesAnEmptyOrZeroMultiplierAndAZeroLength()
        Dim f = OpenMain(DataFile("example.est"))
        Dim Seen As New List(Of String)
        ' The outer closer answers Cancel, so the dialog closes once all three entries are tried.
        ' Each press gets its own inner closer to catch the message it raises.
        Using New DialogCloser(DialogResult.Cancel, Sub(d)
                                                        Dim a = TryCast(d, frmDensify)
                                                        If a Is Nothing Then Return
                                                        ' OK pressed on each entry: the dialog's result and the messages shown.
                                                        Dim Press = Sub(Box As TextBox, Entry As String)
                                                                        Box.Text = Entry
                                                                        Using m As New DialogCloser(DialogResult.OK)
                                                                            a.btnOK.PerformClick()
                                                                            ' A DialogResult of None means OK did not close the
                                                                            ' form, so the entry was rejected.
                                                                            Seen.Add(a.DialogResult.ToString & ": " & m.AllTexts)
                                                                        End Using
                                                                    End Sub
                                                        Press(a.txtMultiplier, "")
                                                        Press(a.txtMultiplier, "0")
                                                        ' Choosing the minimum-length option makes the
                                                        ' length box the one checked on OK.
                                                        a.optMinLength.Checked = True
                                                        Press(a.txtMinLength, "0")
                                                    End Sub)
            f.msToolsInterpolate.PerformClick()
        End Using
        ' The dialog stays open with its message each time; cancelled, it leaves the model as it was.
        Assert.Equal(3, Seen.Count)
        Assert.All(Seen, Sub(x) Assert.StartsWith("None: ", x))
        Assert.Contains("multiplier of 1 or more", Seen(0))
        Assert.Contains("multiplier of 1 or more", Seen(1))
        Assert.Contains("length greater than 0", Seen(2))
        ' Cancelling leaves one version with its original 5 segments.
        Assert.Equal(1, NumProjects)
        Assert.Equal(5, ThisProject.ProjectData.NumSegments)
    End Sub

    <Fact>
    Public Sub EnhanceModelGridSharesMarshFlowAndChloride()
        Dim f = OpenMain(DataFile("example.est"))
        For s = 1 To 5
            ' Five segments at 90 each give a chloride total of 450 to compare after the split.
            ThisProject.ProjectData.Segment(s).Trib.Chloride = 90
        Next
        ' The form is reloaded so it reflects the chloride values just set in code.
        CallPrivate(f, "LoadForm")
        Using Closer(Sub(d)
                         Dim a = TryCast(d, frmDensify)
                         If a Is Nothing Then Return
                         a.txtMultiplier.Text = "3"
                         ' With automatic new-version creation off, the grid is refined in the
                         ' current version, so ThisProject itself ends up with 15 segments.
                         a.chkAutomaticallyCreateNewModelVersion.Checked = False
                     End Sub)
            f.msToolsInterpolate.PerformClick()
        End Using
        With ThisProject.ProjectData
            Assert.Equal(15, .NumSegments)
            ' The totals over all 15 segments must match the totals before splitting. That shows
            ' tributary chloride and flow are divided among the new segments, not copied into
            ' each.
            Assert.Equal(450.0, Enumerable.Range(1, 15).Sum(Function(s) .Segment(s).Trib.Chloride), 6)
            Assert.Equal(20.0, Enumerable.Range(1, 15).Sum(Function(s) .Segment(s).Trib.Flow.Flow), 6)
        End With
    End Sub

    <Fact>
    Public Sub ResidenceTimeRunGivesResidenceTimes()
        ' Reports left over from earlier tests are closed first, so Single below finds only this
        ' run's report.
        For Each r In Application.OpenForms.OfType(Of frmReport).ToList : r.Close() : Next
        Dim f = OpenMain(DataFile("example.est"))
        MainForm = f
        Using Closer(Sub(d)
                         Dim a = TryCast(d, frmResTime)
                         If a IsNot Nothing Then a.txtName.Text = "Res" : a.btnOK.PerformClick()
                     End Sub)
            f.msToolsResTime.PerformClick()
            f.msModelRun.PerformClick()
        End Using
        Assert.Same(Project(1), ThisProject)
        Assert.False(Project(0).ProjectData.IsResidenceTimeModel)
        ' Single fails if the run opened no report or more than one.
        Dim rpt = Application.OpenForms.OfType(Of frmReport).Single
        Assert.Contains("Residence Time-CBOD (days)", rpt.cboCategoryGraph.Items.Cast(Of String))
        With ThisProject.ProjectData
            For s = 1 To .NumSegments
                With .Segment(s)
                    ' One conservative tracer everywhere; the deficit holds its age.
                    Assert.Equal(0.01, .CBOD, 9)
                    Assert.Equal(0.01, .Substance, 9)
                    Assert.InRange(.DoDef / .CBOD, 0.1, 100.0)
                End With
            Next
            ' Older downstream along the main stem, oldest at the end of the creek.
            Assert.True(.Segment(1).DoDef < .Segment(2).DoDef And .Segment(4).DoDef < .Segment(5).DoDef)
        End With
        rpt.Close()
    End Sub

    <Fact>
    Public Sub CreateHAR03ModelShowsItsMessage()
        Dim f = OpenMain(DataFile("example.est"))
        ' A DialogCloser with its default answer closes the message and gathers its text.
        Using c As New DialogCloser
            f.msToolsHAR03.PerformClick()
            Assert.Contains("no longer compatible", c.AllTexts)
        End Using
    End Sub

    <Fact>
    Public Sub CopiedVersionSharesNoArraysWithItsSource()
        Assert.True(ReadProject(DataFile("example.est"), False, False, 0))
        Dim p = Project(0).ProjectData
        ' Each change below is made to one nested array in the copy. The asserts then read the
        ' same element in the source, which must still hold its loaded value, so no array is
        ' shared between them.
        Dim c = p.Copy
        c.ReportHeading(0) = "changed"
        c.Segment(3).Trib.Flow.LandUsePct(2) = 55
        c.Segment(3).RHS(1) = 7
        c.WTF(1).PctDist(2) = 33
        c.Branch(1).USBoundary.Flow.LandUsePct(1) = 44
        Assert.NotEqual("changed", p.ReportHeading(0))
        Assert.Equal(100.0, p.Segment(3).Trib.Flow.LandUsePct(2))
        Assert.Equal(0.0, p.Segment(3).RHS(1))
        Assert.Equal(100.0, p.WTF(1).PctDist(2))
        Assert.Equal(100.0, p.Branch(1).USBoundary.Flow.LandUsePct(1))
    End Sub

End Class
