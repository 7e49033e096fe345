Imports System.IO
Imports C1.Win.FlexGrid

''' <summary>
''' Editing a model on the Description, Settings and Branch/Seg tabs: edits reach the model
''' through the form's own save path (SaveForm on a version switch, File > Save) and come back
''' after a reopen. edit2.est holds two versions of the two-branch example (segments 1-3 on the
''' main stem, 4-5 on the creek joining segment 2, one WTF at segment 2).
''' </summary>
Public Class EditTests

    ''' <summary>
    ''' Read afresh on every call, so asserts made after a version switch or a reopen see whatever
    ''' Project(0) holds at that moment.
    ''' </summary>
    Private Function PD() As clsProject.structProject
        Return Project(0).ProjectData
    End Function

    ''' <summary>To the second version and back, as the version box does it.</summary>
    Private Sub SwitchVersion(f As frmMain)
        ' The first assignment has to leave version 0: setting the index the box already shows
        ' raises no change, so the form would neither save nor reload.
        f.cboVersion.SelectedIndex = 1
        f.cboVersion.SelectedIndex = 0
    End Sub

    ''' <summary>File > Save to a new file, then the file opened again.</summary>
    Private Function SaveAndReopen(f As frmMain) As frmMain
        ' FileName is the shared path SaveFile writes to; pointing it at the temp folder keeps the
        ' data file itself unchanged.
        FileName = Path.Combine(TempFolder(), "saved.est")
        CallPrivate(f, "SaveFile")
        ' Read back after SaveFile, so the reopen uses the path the save ended with.
        Dim saved As String = FileName
        ' The old window is disposed before the new one is opened, so callers must replace their
        ' reference with the window returned.
        f.Dispose()
        Return OpenMain(saved)
    End Function

    <Fact>
    Public Sub AnEmptyModelNameIsRefusedAndANewNameGoesToTheVersionBox()
        Dim f = OpenMain(DataFile("edit2.est"))
        Dim e As New System.ComponentModel.CancelEventArgs
        ' A name of spaces alone counts as empty.
        f.txtProjName.Text = " "
        CallPrivate(f, "txtProjName_Validating", f.txtProjName, e)
        Assert.True(e.Cancel)
        Assert.NotEqual("", f.ErrorProvider.GetError(f.txtProjName))
        f.txtProjName.Text = "Low Flow"
        ' A fresh argument is needed because Cancel, set to True by the first call, would
        ' otherwise still be set.
        e = New System.ComponentModel.CancelEventArgs
        CallPrivate(f, "txtProjName_Validating", f.txtProjName, e)
        Assert.False(e.Cancel)
        ' Validated is called by hand, as Windows Forms raises it only after a Validating that was
        ' not cancelled; it writes the new name into the version box's first item.
        CallPrivate(f, "txtProjName_Validated", f.txtProjName, EventArgs.Empty)
        Assert.Equal("Low Flow", f.cboVersion.Items(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DescriptionAndSettingsEditsSurviveAVersionSwitchASaveAndAReopen()
        Dim f = OpenMain(DataFile("edit2.est"))
        ' Edits are made on the controls alone, with no handlers called, so they reach the model
        ' only through the save that SwitchVersion sets off.
        f.txtProjName.Text = "Renamed Estuary"
        f.txtProjDesc3.Text = "Third line"
        f.txtProjComments.Text = "Checked by hand."
        f.chkCBOD2.Checked = True
        f.chkSubst1.Checked = True
        f.txtSubst1Name.Text = "Dye"
        f.optStdUser.Checked = True
        f.optSalCustom.Checked = True
        f.txtA.Text = "1.5"
        f.optNH3Custom.Checked = True
        f.txtCMC.Text = "0.3"
        f.txtDSRMile.Text = "12.5"
        f.txtRainfallIntensity.Text = "0.5"
        ' Cells are (row, column): row 4, column 1 of the land-use grid is land use 4's name,
        ' checked below as LandUse(4).Name.
        f.fgLandUse(4, 1) = "Urban"
        ' Column 2, row 5 of the kinetics grid comes back as Theta.Ksod, compared to 5 decimal
        ' places.
        f.fgKinetics(5, 2) = 1.07
        f.fgScaleFactors(1, 1) = "1.25"
        f.fgBounds(1, 3) = 8.0
        ' Version 0 is saved, version 1 is shown, and then version 0 is reloaded, so the text box
        ' and the model must agree afterwards.
        SwitchVersion(f)
        Assert.Equal("Renamed Estuary", f.txtProjName.Text)
        With PD()
            Assert.Equal("Renamed Estuary", .Name)
            Assert.Equal("Third line", .Description(2))
            Assert.True(.CBOD2Flag)
            Assert.Equal("Dye", .Substance.Name)
            ' optStdUser comes back as doBySegment, and optSalCustom as scSiteSpecific with the
            ' coefficient 1.5 typed in txtA.
            Assert.Equal(clsProject.enumDOStd.doBySegment, .DOStd.DOStdType)
            Assert.Equal(clsProject.enumSalConv.scSiteSpecific, .SalConv.SalConvType)
            Assert.Equal(1.5, .SalConv.Coefficient)
            Assert.Equal(clsProject.enumNH3Crit.SiteSpecific, .NH3Crit.NH3CritType)
            Assert.Equal(12.5, .DSBoundary.RMile)
            Assert.Equal("Urban", .LandUse(4).Name)
            Assert.Equal(1.07, .Theta.Ksod, 5)
            Assert.Equal(1.25, .ScaleFactor.Flow.Flow)
            Assert.Equal(8.0, .Errors.Reaeration.UBound)
        End With
        ' From here on, everything comes from the file written by File > Save and not from the old
        ' window's memory.
        f = SaveAndReopen(f)
        Assert.Equal("Renamed Estuary", f.txtProjName.Text)
        Assert.Equal("Third line", f.txtProjDesc3.Text)
        Assert.Equal("Checked by hand.", f.txtProjComments.Text)
        Assert.True(f.optStdUser.Checked)
        Assert.True(f.optNH3Custom.Checked)
        Assert.Equal("0.3", f.txtCMC.Text)
        Assert.Equal(0.5, PD.RainfallIntensity)
        ' Only scale-factor row 1 (1.25) was changed, so the count reads 1.
        Assert.Equal("Warning: 1 scale factors have non-default values.", f.lblScaleFactorWarning.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheScaleFactorWarningCountsNonDefaultsAndResetAllClearsIt()
        Dim f = OpenMain(DataFile("edit2.est"))
        ' All scale factors in the data file are at their defaults, so there is no warning.
        Assert.Equal("", f.lblScaleFactorWarning.Text)
        ' Rows 12 and 13 are the temperature and pH shifts, whose default is 0 rather than 1.
        f.fgScaleFactors(12, 1) = "1"
        ' Row 12 at 1 differs from its default of 0, row 2 at 2 differs from 1, and row 13 at 0
        ' equals its default: two non-defaults.
        f.fgScaleFactors(2, 1) = "2"
        f.fgScaleFactors(13, 1) = "0"
        ' AfterEdit is raised only for row 2, yet the count of 2 includes row 12, so the handler
        ' recounts the whole grid.
        CallPrivate(f, "fgScaleFactors_AfterEdit", f.fgScaleFactors, New RowColEventArgs(2, 1))
        Assert.Equal("Warning: 2 scale factors have non-default values.", f.lblScaleFactorWarning.Text)
        CallPrivate(f, "btnResetAll_Click", f.btnResetAll, EventArgs.Empty)
        Assert.Equal("", f.lblScaleFactorWarning.Text)
        ' Reset puts row 12 back to its own default of 0, not 1.
        Assert.Equal(0, Val(f.fgScaleFactors(12, 1)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub BranchSegEditsInBothCategoriesSurviveAVersionSwitchASaveAndAReopen()
        Dim f = OpenMain(DataFile("edit2.est"))
        ' Row 2 of the general grid is branch 2's name.
        f.fgGeneral(2, 1) = "Tidal Creek"
        ' Boundary flows of the creek, then its category is left for water quality.
        f.fgUSBoundary(2, 2) = "Calc land use"
        ' Column 3 is the flow, and columns 6 and 7 are land-use percentages; they are kept at 50
        ' each so that they total 100.
        f.fgUSBoundary(2, 3) = 55.0
        f.fgUSBoundary(2, 6) = 50.0
        f.fgUSBoundary(2, 7) = 50.0
        ' Leaving the flow category stores its cells in the model before the grid is refilled, as
        ' the next asserts show.
        f.cboBoundaryCat.SelectedIndex = 1
        Assert.Equal(55.0, PD.Branch(2).USBoundary.Flow.Flow)
        Assert.Equal(clsProject.enumFlowType.itCalcLandUse, PD.Branch(2).USBoundary.Flow.FlowType)
        ' In the water-quality category, row 1, column 2 is branch 1's CBOD.
        f.fgUSBoundary(1, 2) = 2.5
        ' Row 3, column 4 is segment 3's depth; changing the segment category stores it.
        f.fgSegments(3, 4) = 16.0
        f.cboSegmentCat.SelectedIndex = 1
        Assert.Equal(16.0, PD.Segment(3).Depth)
        ' In the second segment category, column 7 is K2 (segment 4 here).
        f.fgSegments(4, 7) = 1.5
        f.fgTribs(3, 3) = 25.0
        f.cboTribCat.SelectedIndex = 1
        Assert.Equal(25.0, PD.Segment(3).Trib.Flow.Flow)
        ' In the tributaries' second category, column 2 is the CBOD.
        f.fgTribs(3, 2) = 550.0
        f.fgSections(2, 1) = "Middle river"
        f.fgSections(3, 3) = 21.0
        ' Typed as text and stored as the number 5.5 in segment 4's calibration DO.
        f.fgCalibration(4, 5) = "5.5"
        ' The edits made after the last category change have no other save, so only this switch
        ' carries them into the model.
        SwitchVersion(f)
        With PD()
            Assert.Equal("Tidal Creek", .Branch(2).Name)
            Assert.Equal(2.5, .Branch(1).USBoundary.CBOD)
            Assert.Equal(1.5, .Segment(4).K2)
            Assert.Equal(550.0, .Segment(3).Trib.CBOD)
            Assert.Equal("Middle river", .Segment(2).USSection.Name)
            Assert.Equal(21.0, .Segment(3).USSection.Area)
            Assert.Equal(5.5, .Segment(4).Calibration.DOx)
        End With
        ' The grids still show the water-quality categories of the version switched back to.
        Assert.Equal(2.5, Val(f.fgUSBoundary(1, 2)))
        f = SaveAndReopen(f)
        With PD()
            Assert.Equal(50.0, .Branch(2).USBoundary.Flow.LandUsePct(2))
            Assert.Equal(16.0, .Segment(3).Depth)
            Assert.Equal(550.0, .Segment(3).Trib.CBOD)
        End With
        ' Choosing another branch keeps the edits of the branch left.
        f.cboBranch.SelectedIndex = 2
        f.fgSegments(1, 4) = 12.0
        ' Leaving the branch saves its grid before branch 1 is shown.
        f.cboBranch.SelectedIndex = 1
        Assert.Equal(12.0, PD.Segment(4).Depth)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub BranchesAreAddedAndDeletedThroughTheirDialogs()
        Dim f = OpenMain(DataFile("edit2.est"))
        ' Declared before it is assigned so that the callback can refer to the closer and change
        ' the answer it gives each dialog.
        Dim closer As DialogCloser = Nothing
        Dim offered As Object = Nothing
        closer = New DialogCloser(DialogResult.OK,
            Sub(frm)
                If TypeOf frm Is frmInsertBranch Then
                    With CType(frm, frmInsertBranch)
                        .txtBranchName.Text = "Side Canal"
                        ' Captures the segment preselected in the dialog's list when it opened.
                        offered = .lstSegment.SelectedItem
                        .txtNumSegments.Text = "2"
                    End With
                End If
                ' OK for the insert and delete dialogs, and Yes for any other prompt raised on the
                ' way.
                closer.Answer = If(TypeOf frm Is frmInsertBranch OrElse TypeOf frm Is frmDeleteBranch, DialogResult.OK, DialogResult.Yes)
            End Sub)
        Using closer
            ' The segment the branch is added at is chosen in the dialog when it opens.
            CallPrivate(f, "AddBranch", 3)
            Assert.StartsWith("3 - ", CStr(offered))
            With ThisProject.ProjectData
                Assert.Equal(3, .NumBranches)
                Assert.Equal("Side Canal", .Branch(3).Name)
                Assert.Equal(3, .Branch(3).DSConfluenceSegment)
                Assert.Equal(7, .NumSegments)
            End With
            ' Item n of the branch box reads "n. name", so the new branch is item 3.
            Assert.Equal("3. Side Canal", f.cboBranch.Items(3))
            ' Deleting branch 3 removes its two segments too, bringing the counts back to 2
            ' branches and 5 segments.
            CallPrivate(f, "DeleteBranch", 3)
        End Using
        Assert.Equal(2, ThisProject.ProjectData.NumBranches)
        Assert.Equal(5, ThisProject.ProjectData.NumSegments)
        Assert.Equal(3, f.cboBranch.Items.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SegmentsAreInsertedAndDeletedThroughTheirDialogs()
        Dim f = OpenMain(DataFile("edit2.est"))
        Dim closer As DialogCloser = Nothing
        Dim offered As Object = Nothing
        closer = New DialogCloser(DialogResult.OK,
            Sub(frm)
                If TypeOf frm Is frmInsertSegment Then
                    With CType(frm, frmInsertSegment)
                        offered = .lstSegment.SelectedItem
                        .optAfter.Checked = True
                        .txtSegmentName.Text = "Added reach"
                    End With
                End If
                closer.Answer = If(TypeOf frm Is frmInsertSegment OrElse TypeOf frm Is frmDeleteSegment, DialogResult.OK, DialogResult.Yes)
            End Sub)
        Using closer
            ' An edit not yet saved is kept through the insertion's reload.
            f.txtProjDesc1.Text = "Edited before inserting"
            ' The dialog chooses "after", so one segment goes in after segment 2 and becomes
            ' segment 3 of branch 1.
            CallPrivate(f, "InsertSegment", 2, False, 1)
            ' The insertion reloads the form, so finding the typed text in the model shows the
            ' form was saved before the reload.
            Assert.Equal("Edited before inserting", ThisProject.ProjectData.Description(0))
            Assert.Equal("2 - Mid river", offered)
            Assert.Equal(6, ThisProject.ProjectData.NumSegments)
            Assert.Equal("Added reach", ThisProject.ProjectData.Segment(3).USSection.Name)
            Assert.Equal(4, ThisProject.ProjectData.Branch(1).NumSegments)
            ' Removing segment 3 moves "Below creek" back to number 3.
            CallPrivate(f, "DeleteSegment", 3)
        End Using
        Assert.Equal(5, ThisProject.ProjectData.NumSegments)
        Assert.Equal("Below creek", ThisProject.ProjectData.Segment(3).USSection.Name)
        ' Two segments before the creek's head, then the main stem's last segment deleted: the
        ' creek's links run through both new segments, and the main stem ends the model again.
        closer = New DialogCloser(DialogResult.OK, Sub(frm) closer.Answer = If(TypeOf frm Is frmInsertSegment OrElse TypeOf frm Is frmDeleteSegment, DialogResult.OK, DialogResult.Yes))
        Using closer
            ' Two segments before the creek head (segment 4): the new ones become 4 and 5, and the
            ' creek runs 4, 5, 6, 7, with a USSegment of 0 marking the branch top.
            CallPrivate(f, "InsertSegment", 4, False, 2)
            With ThisProject.ProjectData
                Assert.Equal({0, 4, 5, 6}, {.Segment(4).USSegment, .Segment(5).USSegment, .Segment(6).USSegment, .Segment(7).USSegment})
            End With
            ' Deleting main-stem segment 3 makes segment 2 the end of the model and shifts the
            ' creek down one: 3 to 6, linked 0, 3, 4, 5.
            CallPrivate(f, "DeleteSegment", 3)
        End Using
        With ThisProject.ProjectData
            Assert.Equal(clsProject.EOM, .Segment(2).DSSegment)
            Assert.Equal({0, 3, 4, 5}, {.Segment(3).USSegment, .Segment(4).USSegment, .Segment(5).USSegment, .Segment(6).USSegment})
        End With
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ThePercentColumnFollowsTheFacilityAndShowsWhetherItTotals100()
        Dim f = OpenMain(DataFile("edit2.est"))
        f.Show()
        f.TabMain.SelectedIndex = 2
        f.TabBranch.SelectedIndex = 5
        ' The file already has one facility, so the added one is row 2 and selected, with 0
        ' percent for segment 2.
        CallPrivate(f, "btnAddWTF_Click", f.btnAddWTF, EventArgs.Empty)
        Dim fg = f.fgWTFSegments
        Assert.Equal(2, f.fgWTFs.Row)
        Assert.Equal(0.0, Val(fg(2, 2)))
        ' Grid row r is segment r: 60 + 40 = 100, so the good picture shows.
        fg(4, 2) = 60.0
        fg(5, 2) = 40.0
        CallPrivate(f, "fgO2Segments_AfterEdit", fg, New RowColEventArgs(5, 2))
        Assert.True(f.picWTFGood.Visible)
        Assert.Equal("Sum of all percentages entered above = 100", f.lblSumWTF.Text)
        ' Choosing the first facility keeps the second one's percentages and shows the first's.
        f.fgWTFs.Row = 1
        Assert.Equal(100.0, Val(fg(2, 2)))
        Assert.Equal(60.0, ThisProject.ProjectData.WTF(2).PctDist(4))
        f.fgWTFs.Row = 2
        ' 60 + 30 = 90, so the bad picture replaces the good one.
        fg(5, 2) = 30.0
        CallPrivate(f, "fgO2Segments_AfterEdit", fg, New RowColEventArgs(5, 2))
        Assert.True(f.picWTFBad.Visible)
        Assert.False(f.picWTFGood.Visible)
        Assert.Equal("Sum of all percentages entered above = 90", f.lblSumWTF.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub NaturalDOIsImportedFromAnotherVersionOrFromAnNdoFile()
        Dim f = OpenMain(DataFile("edit2.est"))
        ' Project(1) is the second version; its segments get DO values of 7.1 to 7.5.
        ThisProject.ProjectData.DOStd.DOStdType = clsProject.enumDOStd.doNatural
        For s As Integer = 1 To 5
            Project(1).ProjectData.Segment(s).DOx = 7 + s / 10
        Next
        ' LoadForm refreshes the window from the changed model, so the natural-DO standard is in
        ' force before the import.
        CallPrivate(f, "LoadForm")
        Dim ndo As String = Path.Combine(TempFolder(), "nat.ndo")
        Dim useFile As Boolean = False
        Using New DialogCloser(DialogResult.OK,
            Sub(frm)
                If useFile Then
                    CType(frm, frmImportDoStd).txtFilename.Text = ndo
                    CType(frm, frmImportDoStd).optImportFromDOStandardFile.Checked = True
                End If
            End Sub)
            ' useFile is still False, so the dialog's default applies: segment 3 takes 7.3 from
            ' the other version, and grid row 1 shows segment 1's 7.1.
            CallPrivate(f, "btnImportStd_Click", f.btnImportStd, EventArgs.Empty)
            Assert.Equal(7.3, ThisProject.ProjectData.Segment(3).DoStd.MinDO, 6)
            Assert.Equal(7.1, Val(f.fgStandards(1, 2)), 5)
            Assert.Contains("Second Version", f.txtNotes.Text)
            ' An .ndo file: the lines of the model file after its first, nine of them, as a
            ' header, then a heading line, then one row per segment valued 6 + s/10, so segment 3
            ' reads 6.3.
            File.WriteAllText(ndo, String.Join(vbCrLf, File.ReadAllLines(DataFile("edit2.est")).Skip(1).Take(9)) & vbCrLf &
                              """Data "",""No."",""DO Std""" & vbCrLf &
                              String.Join(vbCrLf, Enumerable.Range(1, 5).Select(Function(s) """Seg No = """ & "," & s & "," & (6 + s / 10))) & vbCrLf)
            useFile = True
            CallPrivate(f, "btnImportStd_Click", f.btnImportStd, EventArgs.Empty)
        End Using
        Assert.Equal(6.3, ThisProject.ProjectData.Segment(3).DoStd.MinDO, 6)
        Assert.Contains("nat.ndo", f.txtNotes.Text)
        f.Dispose()
    End Sub

    ''' <summary>Types into the grid's cursor cell, each character as a keystroke reaches the grid (WM_CHAR).</summary>
    Private Shared Sub TypeInto(fg As MyFlexGrid, Text As String)
        For Each ch As Char In Text
            ' Each character goes through the grid's own WndProc, so whatever it does with typed
            ' keys applies as with a keyboard.
            CallPrivate(fg, "WndProc", Message.Create(fg.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero))
        Next
    End Sub

    <Fact>
    Public Sub ANonNumericEntryInANumericCellIsRefusedWithItsReason()
        Dim f = OpenMain(DataFile("edit2.est"))
        f.Show()
        f.TabMain.SelectedIndex = 2
        f.TabBranch.SelectedIndex = 2
        Dim fg = f.fgSegments
        ' Row 1, column 5 of the segment grid, a numeric column, is made the cursor cell.
        fg.Select(1, 5, True)
        TypeInto(fg, "x1")
        ' FinishEditing returns False when the entry is refused; the editor stays open with the
        ' reason on the ErrorProvider.
        Assert.False(fg.FinishEditing(False))
        Assert.Contains("must be a number", f.ErrorProvider.GetError(fg))
        ' A number in the editor lets the edit finish, clearing the error and storing 27.
        fg.Editor.Text = "27"
        Assert.True(fg.FinishEditing(False))
        Assert.Equal("", f.ErrorProvider.GetError(fg))
        Assert.Equal(27.0, Val(fg(1, 5)))
        ' Scale factors sit in column 1, which SetRow types as text; they are numbers all the same.
        f.TabMain.SelectedIndex = 1
        f.TabModel.SelectedIndex = 3
        f.fgScaleFactors.Select(2, 1, True)
        TypeInto(f.fgScaleFactors, "abc")
        Assert.False(f.fgScaleFactors.FinishEditing(False))
        ' Names take any text.
        f.fgScaleFactors.FinishEditing(True)
        f.TabMain.SelectedIndex = 2
        f.TabBranch.SelectedIndex = 0
        f.fgGeneral.Select(1, 1, True)
        TypeInto(f.fgGeneral, "Main Stem 2")
        Assert.True(f.fgGeneral.FinishEditing(False))
        f.Dispose()
    End Sub

    ''' <summary>A new branch begins as a copy of the one before it, with land-use percentages of its own.</summary>
    <Fact>
    Public Sub ANewBranchHasItsOwnLandUsePercentages()
        ' A new project starts with one branch, whose copy the added branch begins as.
        Dim p As New clsProject
        p.AddBranch("Creek", 1, 1)
        ' The added branch gets 42 while branch 1 keeps 100, so the two branches do not share one
        ' percentage array.
        p.ProjectData.Branch(2).USBoundary.Flow.LandUsePct(1) = 42
        Assert.Equal(100.0, p.ProjectData.Branch(1).USBoundary.Flow.LandUsePct(1))
    End Sub

End Class
