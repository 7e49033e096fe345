Imports System.IO

''' <summary>
''' Project files: open, save, save as, close and recent files, several versions in one file, the
''' DOS 2.12 copy and the calibration and standards files, with the format slips mended on the way.
''' </summary>
Public Class ProjectFileTests

    ''' <summary>
    ''' The main window on example.est with example_1branch.est added as a second version through
    ''' Version > Add from Other GaEst File.
    ''' </summary>
    Private Shared Function OpenTwoVersions() As frmMain
        Dim f = OpenMain(DataFile("example.est"))
        WithFile(f.msVersionAdd, DataFile("example_1branch.est"))
        Return f
    End Function

    ''' <summary>Runs a menu item whose file dialog is answered with a name and a file type; returns the dialogs' texts.</summary>
    Private Shared Function WithFile(Item As ToolStripItem, FileName As String, Optional FileType As Integer = 0) As String
        Using dc As New DialogCloser(DialogResult.OK, Sub(d) If d.Controls.OfType(Of ComboBox).Any Then AnswerFileDialog(d, FileName, FileType))
            Item.PerformClick()
            Return dc.AllTexts
        End Using
    End Function

    ''' <summary>The versions read from a project file; an error it shows fails the test.</summary>
    Private Shared Function Reopened(FileName As String) As clsProject.structProject
        Using dc As New DialogCloser
            Assert.True(ReadProject(FileName, False, False, 0), dc.AllTexts)
        End Using
        Return Project(0).ProjectData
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
    Public Sub VersionsAreAddedFromAnotherFileAndTheChosenOnesSavedToANewFile()
        Dim f = OpenTwoVersions()
        ' The file's versions follow the open ones; the first stays shown and the project is unsaved.
        Assert.Equal({"Example Estuary", "One Branch Example"}, f.cboVersion.Items.Cast(Of String))
        Assert.Same(Project(0), ThisProject)
        Assert.True(ThisProject.ProjectData.Modified)
        Dim outFile = Path.Combine(TempFolder(), "one.est")
        Using New DialogCloser(DialogResult.OK, Sub(d)
                                                    If TypeOf d Is frmVersions Then
                                                        CType(d, frmVersions).lstVersions.SetSelected(1, True)
                                                    Else
                                                        AnswerFileDialog(d, outFile)
                                                    End If
                                                End Sub)
            f.msVersionSave.PerformClick()
        End Using
        ' Writing a copy leaves the project unsaved and the open file unchanged.
        Assert.True(Project(0).ProjectData.Modified)
        Assert.Equal(DataFile("example.est"), FileName)
        Reopened(outFile)
        Assert.Equal({"One Branch Example"}, Project.Take(NumProjects).Select(Function(p) p.ProjectData.Name))
    End Sub

    <Fact>
    Public Sub SaveAsWritesTheProjectOrADos212CopyThatOpensAgain()
        ' The 2.12 file's model with its second facility deleted: fewer than the three the layout holds.
        Dim f = OpenMain(DataFile("example_legacy212.est"))
        f.fgWTFs.Row = 2
        Using New DialogCloser(DialogResult.Yes)
            CallPrivate(f, "btnDeleteWTF_Click", f.btnDeleteWTF, EventArgs.Empty)
        End Using
        Dim usFlow = ThisProject.ProjectData.Branch(1).USBoundary.Flow.Flow
        Dim tribFlow = ThisProject.ProjectData.Segment(2).Trib.Flow.Flow
        Assert.Equal(800.0, usFlow, 2)
        Dim d = TempFolder(), dos = Path.Combine(d, "dos.est"), est = Path.Combine(d, "saved.est")
        ' The copy cannot hold the oxygen injection and says so; the project stays unsaved in its file.
        Assert.Contains("oxygen injection", WithFile(f.msFileSaveAs, dos, 2))
        Assert.True(ThisProject.ProjectData.Modified)
        Assert.Equal(DataFile("example_legacy212.est"), FileName)
        WithFile(f.msFileSaveAs, est, 1)
        Assert.Equal(est, FileName)
        Assert.Equal(2, Reopened(est).NumWTFs)
        With Reopened(dos)
            Assert.Equal(3, .NumSegments)
            Assert.Equal(usFlow, .Branch(1).USBoundary.Flow.Flow, 3)
            Assert.Equal(tribFlow, .Segment(2).Trib.Flow.Flow, 3)
            Assert.Equal(3, .NumWTFs)
            Assert.Equal("Oxygenator", .WTF(2).Name)
        End With
    End Sub

    <Fact>
    Public Sub CalibrationAndStandardsSavedAsOpenIntoAnotherModelKeepingItsName()
        ' Field DO and DO standards of the one-branch example go to a .cal and a .std file.
        Dim f = OpenMain(DataFile("example_1branch.est"))
        ThisProject.ProjectData.Segment(2).Calibration.DOx = 6.25
        ThisProject.ProjectData.Segment(2).DoStd.MinDO = 4
        CallPrivate(f, "LoadForm")
        Dim d = TempFolder(), cal = Path.Combine(d, "field.cal"), std = Path.Combine(d, "by segment.std")
        WithFile(f.msFileSaveAs, cal, 3)
        WithFile(f.msFileSaveAs, std, 4)
        Assert.Equal(DataFile("example_1branch.est"), FileName)
        ' File > Open of each into a model of as many segments, named otherwise and with an oxygen
        ' injection: the files' headers name the other model and no injection.
        f = OpenMain(DataFile("example_legacy212.est"))
        Dim Name = ThisProject.ProjectData.Name
        WithFile(f.msFileOpen, cal, 2)
        WithFile(f.msFileOpen, std, 3)
        With ThisProject.ProjectData
            Assert.Equal(6.25, .Segment(2).Calibration.DOx)
            Assert.Equal(4.0, .Segment(2).DoStd.MinDO)
            Assert.Equal(Name, .Name)
            Assert.Equal(1, .NumO2Injections)
        End With
    End Sub

    <Fact>
    Public Sub RecentFilesNewestFirstOnePerFileKeptBetweenRuns()
        If GetSetting("GaEst", "MRU", "File1") <> "" Then DeleteSetting("GaEst", "MRU")
        Dim d = TempFolder(), a = Path.Combine(d, "a.est"), b = Path.Combine(d, "b.est")
        File.Copy(DataFile("example.est"), a)
        File.Copy(DataFile("example_1branch.est"), b)
        Dim f = OpenMain()
        Dim Recent = Function() f.msFileMru.DropDownItems.Cast(Of ToolStripItem).Select(Function(x) x.Text).ToArray
        For Each fn In {a, b, a}
            WithFile(f.msFileOpen, fn)
        Next
        Assert.Equal({"&1 " & a, "&2 " & b}, Recent())
        ' A file that no longer opens leaves the list when it is chosen.
        File.Delete(b)
        Using New DialogCloser
            f.msFileMru.DropDownItems(1).PerformClick()
        End Using
        Assert.Equal({"&1 " & a}, Recent())
        ' The list is kept when the window closes and comes back in the next one.
        f.Show()
        f.Close()
        f = OpenMain()
        Assert.Equal({"&1 " & a}, Recent())
        f.Dispose()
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
