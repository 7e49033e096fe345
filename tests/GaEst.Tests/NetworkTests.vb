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
        ' Below the diagram the scale gives the miles of one inch: the middles of segments 1 and 3,
        ' a mile long each, are 2 miles apart.
        Dim img = CType(f.picNetwork.Image, Bitmap)
        Dim label As New Bitmap(img.Width, img.Height)
        Using g = Graphics.FromImage(label)
            g.Clear(Color.White)
            Dim mi = Math.Round(2 / (ThisProject.ProjectData.Segment(1).Pt.X - ThisProject.ProjectData.Segment(3).Pt.X) * g.DpiX, 2)
            DrawText(g, "Horizontal Scale: 1""=" & mi & " mi", 0, img.Height, 0, StringAlignment.Near, StringAlignment.Far)
        End Using
        Dim BottomRows = Function(b As Bitmap) Enumerable.Range(b.Width * (b.Height - 20), b.Width * 20).Select(Function(i) b.GetPixel(i Mod b.Width, i \ b.Width).ToArgb)
        Assert.Equal(BottomRows(label), BottomRows(img))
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
    Public Sub ClickingASegmentShowsItsPropertiesWhoseEditsAreKeptWhenTheChoiceChangesAndOnSave()
        Dim f = OpenNetworkTab()
        Dim pt As PointF = ThisProject.ProjectData.Segment(4).Pt
        CallPrivate(f, "picNetwork_MouseUp", f.picNetwork, New MouseEventArgs(MouseButtons.Left, 1, CInt(pt.X), CInt(pt.Y), 0))
        Assert.StartsWith("Segment 4.", f.cboSegmentProp.Text)
        Dim seg4 As Integer = f.cboSegmentProp.SelectedIndex
        Dim fg = f.fgSegmentProp
        Dim row As Integer = Enumerable.Range(1, fg.Rows.Count - 1).First(Function(r) CStr(fg(r, 0)) = "Depth (ft)")
        fg(row, 1) = "7.5"
        f.cboSegmentProp.SelectedIndex = 0
        Assert.Equal(7.5, ThisProject.ProjectData.Segment(4).Depth)
        ' Unobserved calibration values (NaN in the grid) stay unobserved.
        Assert.True(Double.IsNaN(ThisProject.ProjectData.Segment(4).Calibration.DOx))
        ' An edit still in the grid when the model is saved from the tab is saved with it.
        f.cboSegmentProp.SelectedIndex = seg4
        fg(row, 1) = "8.5"
        FileName = Path.Combine(TempFolder(), "saved.est")
        f.msFileSave.PerformClick()
        Dim est As String = FileName
        f.Dispose()
        f = OpenMain(est)
        Assert.Equal(8.5, ThisProject.ProjectData.Segment(4).Depth)
        Assert.True(Double.IsNaN(ThisProject.ProjectData.Segment(4).Calibration.DOx))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DiagramCopiesToTheClipboardAndPrintsAsLargeAsTheMarginsAllow()
        Dim f = OpenNetworkTab()
        Dim img = CType(f.picNetwork.Image, Bitmap)
        Clipboard.Clear()
        f.mnuNetworkCopy.PerformClick()
        ' Mono keeps a copied picture in its X11 driver's store and gives none back through
        ' Clipboard.GetImage, so the store is read.
        Dim store = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Clipboard", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        Dim copied = CType(store.GetType.GetField("image_source", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(store), Image)
        Assert.Equal(img.Size, copied.Size)
        ' One page, the diagram from the top left margin, scaled to the margins' width or height.
        Dim page = PreviewPages(Sub() f.mnuNetworkPrint.PerformClick()).Single
        Dim RedBox = Function(b As Bitmap)
                         Dim red = PixelsWhere(b, Function(c) c.R > 150 And c.G < 100 And c.B < 100)
                         Return Rectangle.FromLTRB(red.Min(Function(p) p.X), red.Min(Function(p) p.Y), red.Max(Function(p) p.X), red.Max(Function(p) p.Y))
                     End Function
        Dim drawn = RedBox(img), printed = RedBox(page)
        With PageSettings
            Dim ratio = Math.Min((.PaperSize.Width - .Margins.Left - .Margins.Right) / img.Width, (.PaperSize.Height - .Margins.Top - .Margins.Bottom) / img.Height)
            Assert.InRange(printed.Left, .Margins.Left + drawn.Left * ratio - 2, .Margins.Left + drawn.Left * ratio + 2)
            Assert.InRange(printed.Right, .Margins.Left + drawn.Right * ratio - 2, .Margins.Left + drawn.Right * ratio + 2)
            Assert.InRange(printed.Bottom, .Margins.Top + drawn.Bottom * ratio - 2, .Margins.Top + drawn.Bottom * ratio + 2)
        End With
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
    Public Sub OtherFilesAreAddedRemovedByDeleteOpenedAndKeptInTheProjectFile()
        Dim f = OpenMain(DataFile("example.est"))
        f.Show()
        f.TabMain.SelectedIndex = 5
        Dim dir As String = TempFolder()
        Dim notes As String = Path.Combine(dir, "notes.txt"), map As String = Path.Combine(dir, "map.pdf")
        File.WriteAllText(notes, "field notes")
        File.WriteAllText(map, "")
        Using New DialogCloser(DialogResult.OK, Sub(d) AnswerFileDialog(d, notes))
            f.mnuOtherAdd.PerformClick()
        End Using
        Using closer As New DialogCloser
            CallPrivate(f, "lvFileList_DragDrop", f.lvFileList, New DragEventArgs(New DataObject(DataFormats.FileDrop, {map}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
            ' No shell icons here: the file is listed all the same, without a message.
            Assert.Empty(closer.Texts)
        End Using
        Assert.Equal({"notes.txt", "map.pdf"}, f.lvFileList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        CallPrivate(f, "tbProjectFiles_ItemClicked", f.tbProjectFiles, New ToolStripItemClickedEventArgs(f.tbBtnProjList))
        Assert.Equal(View.List, f.lvFileList.View)
        ' Right after adding, a click on the first file, then the Delete key, which goes to the
        ' control that has the focus.
        Dim items = CType(GetType(ListView).GetField("item_control", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f.lvFileList), Control)
        Dim pt As Point = f.lvFileList.Items(0).Bounds.Location + New Size(5, 5)
        SendMessage(items, &H201, 1, pt.Y << 16 Or pt.X)
        SendMessage(items, &H202, 0, pt.Y << 16 Or pt.X)
        For Each c In AllControls(f).Where(Function(x) x.Focused)
            SendMessage(c, &H101, Keys.Delete, 0)
        Next
        Assert.Equal({"map.pdf"}, f.lvFileList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        ' Open hands the selected file to the desktop's opener.
        f.lvFileList.Items(0).Selected = True
        Assert.Equal({map}, Opened(1, Sub() f.mnuOtherOpen.PerformClick()))
        f = SaveAndReopen(f)
        Assert.Equal(1, NumOtherProjectFiles)
        Assert.Equal(map, f.lvFileList.Items(0).Tag)
        f.Dispose()
    End Sub
End Class
