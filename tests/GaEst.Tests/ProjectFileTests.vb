Imports System.IO

''' <summary>
''' Project files: open, save, close and recent files, several versions in one file, the DOS 2.12
''' copy and the calibration, standards and natural DO files, with the format slips mended on the way.
''' </summary>
Public Class ProjectFileTests

    ''' <summary>The main window on example.est with example_1branch.est added as a second version.</summary>
    Private Shared Function OpenTwoVersions() As frmMain
        Dim f = OpenMain(DataFile("example.est"))
        Dim n As Integer
        ' As Version > Add from Other GaEst File does after its dialog.
        Assert.True(ReadProject(DataFile("example_1branch.est"), False, True, n))
        f.cboVersion.Items.Add(Project(1).ProjectData.Name)
        Return f
    End Function

    <Fact>
    Public Sub SaveCloseAndOpenLastKeepVersionsSelectionAndOtherFiles()
        Dim f = OpenTwoVersions()
        f.cboVersion.SelectedIndex = 1
        Dim d = TempFolder(), est = Path.Combine(d, "two.est"), other = Path.Combine(d, "notes.txt")
        File.WriteAllText(other, "notes")
        NumOtherProjectFiles = 1 : OtherProjectFiles = {"", other}
        FileName = est
        Using dc As New DialogCloser
            f.msFileSave.PerformClick()
            f.msFileClose.PerformClick()
            Assert.Equal(0, NumProjects)
            Assert.False(f.msFileSave.Enabled)
            f.msFileOpenLast.PerformClick()
            Assert.Empty(dc.Texts)
        End Using
        Assert.Equal(est, FileName)
        Assert.Equal(2, NumProjects)
        Assert.Equal(1, f.cboVersion.SelectedIndex)
        Assert.Same(Project(1), ThisProject)
        Assert.Equal("One Branch Example", f.txtProjName.Text)
        Assert.Equal({"Example Estuary", "One Branch Example"}, f.cboVersion.Items.Cast(Of String))
        Assert.Equal(1, NumOtherProjectFiles)
        Assert.Equal(other, OtherProjectFiles(1))
        ' The reopened project saves to the same text.
        Dim again = Path.Combine(d, "again.est")
        Assert.True(WriteProject(again, False, 1))
        Assert.Equal(File.ReadAllText(est), File.ReadAllText(again))
    End Sub

    <Fact>
    Public Sub ChosenVersionsGoToNewFileAndJoinAppendsModel()
        Dim f = OpenTwoVersions()
        Dim d = TempFolder(), outFile = Path.Combine(d, "one.est")
        Project(1).ProjectData.Modified = True
        WriteVersion(outFile, 1, f.ProgressBar, 0)
        WriteVersion("", 1, f.ProgressBar, 0)
        WriteVersion("", -1, f.ProgressBar, 0)
        ' Writing a copy leaves the version unsaved and the open file unchanged.
        Assert.True(Project(1).ProjectData.Modified)
        Assert.Equal(DataFile("example.est"), FileName)
        Dim sel As Integer
        Assert.True(ReadProject(outFile, False, False, sel))
        Assert.Equal(1, NumProjects)
        Assert.Equal("One Branch Example", Project(0).ProjectData.Name)

        ' Join: the file's model is appended onto the open version.
        OpenMain(DataFile("example.est"))
        Assert.True(ReadProject(outFile, True, False, sel))
        Assert.Equal(1, NumProjects)
        Assert.Equal(3, ThisProject.ProjectData.NumBranches)
        Assert.Equal(8, ThisProject.ProjectData.NumSegments)
        Assert.Equal(DataFile("example.est"), FileName)
    End Sub

    <Fact>
    Public Sub CalibrationFileWrittenByGaEstReadsBack()
        OpenMain(DataFile("example.est"))
        Dim cal = Path.Combine(TempFolder(), "field.cal")
        With ThisProject.ProjectData
            .Segment(4).Calibration.DOx = 6.25
            Assert.True(ThisProject.WriteCalibrationData(cal))
            .Segment(4).Calibration.DOx = Double.NaN
            Assert.True(ThisProject.ReadCalibrationData(cal))
            Assert.Equal(6.25, .Segment(4).Calibration.DOx)
            Assert.Equal("Example Estuary", .Name)
        End With
    End Sub

    <Fact>
    Public Sub StandardsAndNaturalDOFilesReadIntoSegments()
        OpenMain(DataFile("example.est"))
        Dim d = TempFolder(), std = Path.Combine(d, "by segment.std"), ndo = Path.Combine(d, "natural.ndo")
        With ThisProject.ProjectData
            For i = 1 To .NumSegments
                .Segment(i).DoStd.MinDO = i
                .Segment(i).DOx = 6 + i / 10
            Next
            ThisProject.WriteStdData(std, False)
            ThisProject.WriteStdData(ndo, True)
            Assert.True(ThisProject.ReadStdData(ndo))
            Assert.Equal(6.4, .Segment(4).DoStd.MinDO)
            Assert.True(ThisProject.ReadStdData(std))
            Assert.Equal(4.0, .Segment(4).DoStd.MinDO)
        End With
    End Sub

    <Fact>
    Public Sub DosCopyReadsBackWithFlowsInCfs()
        OpenMain(DataFile("example_legacy212.est"))
        Dim usFlow = ThisProject.ProjectData.Branch(1).USBoundary.Flow.Flow
        Dim tribFlow = ThisProject.ProjectData.Segment(2).Trib.Flow.Flow
        Assert.Equal(800.0, usFlow, 2)
        ThisProject.ProjectData.Modified = True
        Dim dos = Path.Combine(TempFolder(), "copy.est")
        ' The copy cannot hold the file's oxygen injection and says so.
        Using dc As New DialogCloser(DialogResult.OK)
            Assert.True(WriteProject(dos, True, 0))
            Assert.Contains("oxygen injection", dc.AllTexts)
        End Using
        Assert.True(ThisProject.ProjectData.Modified)
        Assert.Equal(DataFile("example_legacy212.est"), ThisProject.ProjectData.FileName)
        Dim sel As Integer
        Assert.True(ReadProject(dos, False, False, sel))
        Assert.Equal(usFlow, Project(0).ProjectData.Branch(1).USBoundary.Flow.Flow, 3)
        Assert.Equal(tribFlow, Project(0).ProjectData.Segment(2).Trib.Flow.Flow, 3)
    End Sub

    <Fact>
    Public Sub RecentFilesNewestFirstOnePerFileKeptBetweenRuns()
        Const Key As String = "Software\VB and VBA Program Settings\GaEstTests"
        Dim clicked As New List(Of String)
        Dim handler As clsMruStripMenu.ClickedHandler = Sub(n, fn) clicked.Add(n & " " & fn)
        Dim mru As New clsMruStripMenu(New ToolStripMenuItem, handler, Key, 3)
        For Each fn In {"a.est", "b.est", "a.est", "c.est", "d.est"}
            mru.AddFile(fn)
        Next
        mru.RemoveFile("c.est")
        mru.SaveToRegistry()
        Dim menu As New ToolStripMenuItem
        Dim mru2 As New clsMruStripMenu(menu, handler, Key, 3)
        Assert.Equal({"&1 d.est", "&2 a.est"}, menu.DropDownItems.Cast(Of ToolStripItem).Select(Function(x) x.Text))
        menu.DropDownItems(1).PerformClick()
        Assert.Equal({"2 a.est"}, clicked)
        DeleteSetting("GaEstTests")
    End Sub

    <Fact>
    Public Sub VersionBoxSwitchKeepsEditsOfShownVersion()
        Dim f = OpenTwoVersions()
        f.txtProjDesc1.Text = "edited"
        f.cboVersion.SelectedIndex = 1
        Assert.Same(Project(1), ThisProject)
        Assert.Equal("One Branch Example", f.txtProjName.Text)
        f.cboVersion.SelectedIndex = 0
        Assert.Equal("edited", Project(0).ProjectData.Description(0))
        Assert.Equal("edited", f.txtProjDesc1.Text)
    End Sub

    <Fact>
    Public Sub FileNotAModelGivesErrorAndLeavesProjectAsItWas()
        Dim f = OpenMain(DataFile("example.est"))
        NumOtherProjectFiles = 1 : OtherProjectFiles = {"", "notes.txt"}
        Dim versions = Project, shown = ThisProject
        Dim bad = Path.Combine(TempFolder(), "bad.est")
        File.WriteAllText(bad, "This is not a model" & vbCrLf & "hello,world" & vbCrLf)
        Dim sel As Integer
        Using dc As New DialogCloser
            Assert.False(ReadProject(bad, False, False, sel))
            Assert.Contains("An error occurred while reading the file: " & bad, dc.AllTexts)
        End Using
        Assert.Same(versions, Project)
        Assert.Same(shown, ThisProject)
        Assert.Equal(1, NumProjects)
        Assert.Equal(DataFile("example.est"), FileName)
        Assert.Equal("notes.txt", OtherProjectFiles(NumOtherProjectFiles))
    End Sub

End Class
