Imports System.IO

''' <summary>
''' The Network, Profiles and Other Files tabs, through the main window's own handlers on the
''' two-branch example (segments 1-3 on the main stem, 4-5 on the creek joining segment 2).
''' </summary>
Public Class NetworkTests

    Private Function OpenNetworkTab() As frmMain
        Dim f = OpenMain(DataFile("example.est"))
        f.Show()
        f.TabMain.SelectedIndex = 3
        Return f
    End Function

    ''' <summary>Saves the open model to a temporary file and opens that file again.</summary>
    Private Function SaveAndReopen(f As frmMain) As frmMain
        Dim est As String = Path.Combine(TempFolder(), "saved.est")
        Assert.True(WriteProject(est, False, 0))
        f.Dispose()
        Return OpenMain(est)
    End Function

    <Fact>
    Public Sub NetworkTabDrawsTheDiagramAndShowsWhetherTheStructureChecksOut()
        Dim f = OpenNetworkTab()
        Assert.NotNull(f.picNetwork.Image)
        Assert.True(f.picGreen.Visible)
        Dim plainHeight As Integer = f.picNetwork.Image.Height
        ' Names are written below each segment, so the drawing grows; redrawing keeps the warnings
        ' of the last run.
        ThisProject.ProjectData.Errors.SOD.SegmentList = "3, "
        f.chkSegmentName.Checked = True
        Assert.True(f.picNetwork.Image.Height > plainHeight)
        Assert.Equal("3, ", ThisProject.ProjectData.Errors.SOD.SegmentList)
        ' A second branch flowing to the end of the model is a structure error.
        ThisProject.ProjectData.Branch(2).DSConfluenceSegment = clsProject.EOM
        f.cboSegmentProp.SelectedIndex = f.cboSegmentProp.FindString("Branch 2.")
        Assert.True(f.picRed.Visible)
        Assert.False(f.picGreen.Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ClickingASegmentShowsItsPropertiesAndEditsAreSavedWhenTheChoiceChanges()
        Dim f = OpenNetworkTab()
        Dim pt As PointF = ThisProject.ProjectData.Segment(4).Pt
        CallPrivate(f, "picNetwork_MouseUp", f.picNetwork, New MouseEventArgs(MouseButtons.Left, 1, CInt(pt.X), CInt(pt.Y), 0))
        Assert.StartsWith("Segment 4.", f.cboSegmentProp.Text)
        Dim fg = f.fgSegmentProp
        Dim row As Integer = Enumerable.Range(1, fg.Rows.Count - 1).First(Function(r) CStr(fg(r, 0)) = "Depth (ft)")
        fg(row, 1) = "7.5"
        CallPrivate(f, "fgSegmentProp_RowColChange", fg, EventArgs.Empty)
        f.cboSegmentProp.SelectedIndex = 0
        Assert.Equal(7.5, ThisProject.ProjectData.Segment(4).Depth)
        ' Unobserved calibration values (NaN in the grid) stay unobserved.
        Assert.True(Double.IsNaN(ThisProject.ProjectData.Segment(4).Calibration.DOx))
        f = SaveAndReopen(f)
        Assert.Equal(7.5, ThisProject.ProjectData.Segment(4).Depth)
        Assert.True(Double.IsNaN(ThisProject.ProjectData.Segment(4).Calibration.DOx))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SavingFromTheNetworkTabKeepsAPropertyEdit()
        Dim f = OpenNetworkTab()
        Dim pt As PointF = ThisProject.ProjectData.Segment(4).Pt
        CallPrivate(f, "picNetwork_MouseUp", f.picNetwork, New MouseEventArgs(MouseButtons.Left, 1, CInt(pt.X), CInt(pt.Y), 0))
        Dim fg = f.fgSegmentProp
        fg(Enumerable.Range(1, fg.Rows.Count - 1).First(Function(r) CStr(fg(r, 0)) = "Depth (ft)"), 1) = "7.5"
        FileName = Path.Combine(TempFolder(), "saved.est")
        f.msFileSave.PerformClick()
        Dim est As String = FileName
        f.Dispose()
        f = OpenMain(est)
        Assert.Equal(7.5, ThisProject.ProjectData.Segment(4).Depth)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub NetworkMenuAppendsSegmentsToTheChosenBranch()
        Dim f = OpenNetworkTab()
        f.cboSegmentProp.SelectedIndex = f.cboSegmentProp.FindString("Branch 2.")
        Using New DialogCloser(DialogResult.OK)
            f.mnuNetworkAppendSegments.PerformClick()
        End Using
        With ThisProject.ProjectData
            Assert.Equal(6, .NumSegments)
            Assert.Equal(3, .Branch(2).NumSegments)
        End With
        f.cboBranch.SelectedIndex = 1
        Assert.Equal(4, f.fgSegments.Rows.Count)
        f = SaveAndReopen(f)
        Assert.Equal(3, ThisProject.ProjectData.Branch(2).NumSegments)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ProfilePlotsTheCategoryAgainstRiverMileWithSegmentNumbers()
        Dim f = OpenMain(DataFile("example.est"))
        f.cboBranchProfile.SelectedIndex = 1
        f.cboProfileCat.SelectedIndex = 0
        f.chkSegmentNumbers.Checked = True
        Assert.Equal(1, f.chtProfile.Series.Count)
        ' Section areas 15, 18 and 20 at the middles of the three one-mile segments below mile 13.
        Assert.Equal({15.0, 18.0, 20.0}, f.chtProfile.Series(0).GetValues(0))
        Assert.Equal({12.5, 11.5, 10.5}, f.chtProfile.Series(0).GetValues(1))
        Dim lyr = CType(GetType(frmMain).GetField("lyrProfile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), C1.Win.Chart.Annotation.AnnotationLayer)
        Assert.Equal(3, lyr.Annotations.Count)
        ' An edit on the Branch/Seg tab shows when the Profiles tab is opened.
        f.Show()
        f.TabMain.SelectedIndex = 2
        f.fgSections(1, 3) = 30
        f.TabMain.SelectedIndex = 4
        Assert.Equal(30.0, f.chtProfile.Series(0).GetValues(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub OtherFilesAreAddedByDropRemovedByDeleteAndKeptInTheProjectFile()
        Dim f = OpenMain(DataFile("example.est"))
        Dim notes As String = Path.Combine(TempFolder(), "notes.txt")
        File.WriteAllText(notes, "field notes")
        Using closer As New DialogCloser
            CallPrivate(f, "lvFileList_DragDrop", f.lvFileList, New DragEventArgs(New DataObject(DataFormats.FileDrop, {notes}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
            ' No shell icons here: the file is listed all the same, without a message.
            Assert.Empty(closer.Texts)
        End Using
        Assert.Equal("notes.txt", f.lvFileList.Items(0).Text)
        CallPrivate(f, "tbProjectFiles_ItemClicked", f.tbProjectFiles, New ToolStripItemClickedEventArgs(f.tbBtnProjList))
        Assert.Equal(View.List, f.lvFileList.View)
        f = SaveAndReopen(f)
        Assert.Equal(1, NumOtherProjectFiles)
        Assert.Equal(notes, f.lvFileList.Items(0).Tag)
        f.Show()
        f.TabMain.SelectedIndex = 5
        f.lvFileList.Items(0).Selected = True
        CallPrivate(f, "lvFileList_KeyUp", f.lvFileList, New KeyEventArgs(Keys.Delete))
        Assert.Equal(0, f.lvFileList.Items.Count)
        Assert.Equal(0, NumOtherProjectFiles)
        f.Dispose()
    End Sub
End Class
