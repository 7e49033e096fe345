''' <summary>
''' The start: a model opened the way Initialize opens the file named on the command line, and the
''' start screen when no file opens.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub SampleLoadsIntoProjectAndGrids()
        Dim f = OpenMain(DataFile("example.est"))
        Assert.Equal(1, NumProjects)
        Assert.Same(Project(0), ThisProject)
        Assert.Equal(DataFile("example.est"), FileName)
        Assert.Equal("Example Estuary", f.txtProjName.Text)
        Assert.Equal({"(Display All Branches)", "1. Main Stem", "2. Creek"}, f.cboBranch.Items.Cast(Of String))
        ' All branches are shown: two branch rows and five segment rows under their headings.
        Assert.Equal(3, f.fgGeneral.Rows.Count)
        Assert.Equal("Creek", f.fgGeneral(2, 1))
        Assert.Equal(6, f.fgSegments.Rows.Count)
        Assert.True(f.msFileSave.Enabled)
    End Sub

    <Fact>
    Public Sub StartWithoutFileLeavesProjectMenusDisabled()
        Dim f = OpenMain()
        For Each item As ToolStripItem In {f.msFileSave, f.msFileSaveAs, f.msFileClose, f.msModelRun, f.msVersionSave, f.tsBtnSave, f.tsBtnRun}
            Assert.False(item.Enabled, item.Name)
        Next
        Assert.True(f.msFileOpen.Enabled)
        ' Mono's close validates every control through ValidateChildren; with no project open that
        ' must pass, and File > Exit closes the window.
        Assert.True(f.ValidateChildren())
        f.Show()
        Using New DialogCloser(DialogResult.OK)
            f.msFileExit.PerformClick()
        End Using
        Assert.True(f.IsDisposed)
    End Sub

End Class
