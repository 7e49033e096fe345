''' <summary>
''' The context menu of the program's grids (MyFlexGrid), on the main window's segment grid of the
''' two-branch example, its prompts answered as a user would.
''' </summary>
Public Class GridTests

    Private Shared Function SegmentGrid() As MyFlexGrid
        Dim f = OpenMain(DataFile("example.est"))
        f.Show()
        f.TabMain.SelectedIndex = 2
        f.TabBranch.SelectedIndex = 2
        Return f.fgSegments
    End Function

    ''' <summary>Runs a menu item, typing Answers into its prompts in turn; returns the texts of its dialogs.</summary>
    Private Shared Function Run(Item As ToolStripMenuItem, ParamArray Answers() As String) As String
        Dim Pending As New Queue(Of String)(Answers)
        Using closer As New DialogCloser(DialogResult.OK, Sub(d)
                                                              For Each box In AllControls(d).OfType(Of TextBox)
                                                                  box.Text = Pending.Dequeue
                                                              Next
                                                          End Sub)
            Item.PerformClick()
            Return closer.AllTexts
        End Using
    End Function

    ''' <summary>The texts of the cells of a column below its heading, "" for an empty one.</summary>
    Private Shared Function Column(fg As MyFlexGrid, Col As Integer) As String()
        Return Enumerable.Range(1, fg.Rows.Count - 1).Select(Function(r) If(fg(r, Col) Is Nothing, "", fg(r, Col).ToString)).ToArray
    End Function

    <Fact>
    Public Sub CellCommandsChangeTheSelectedCells()
        Dim fg = SegmentGrid()
        ' Lengths and volumes of segments 1-2, copied and pasted from segment 4's length on.
        fg.Select(1, 2, 2, 3, False)
        Run(fg.mnuFGCopy)
        fg.Select(4, 2, False)
        Run(fg.mnuFGPaste)
        Assert.Equal({"5280", "5280", "5280", "5280", "5280"}, Column(fg, 2))
        Assert.Equal({"651.66", "750.39", "888.62", "651.66", "750.39"}, Column(fg, 3))
        ' Fill copies the cursor cell (depth 12) over the selection.
        fg.Select(1, 4, 3, 4, False)
        Run(fg.mnuFGFill)
        Assert.Equal({"12", "12", "12", "6", "6"}, Column(fg, 4))
        ' Temperatures plus 2, SOD times 3, pH a series up from 7.5 by 0.1.
        fg.Select(1, 5, 5, 5, False)
        Run(fg.mnuFGAdd, "2")
        Assert.Equal({"30", "30", "30", "30", "30"}, Column(fg, 5))
        fg.Select(2, 7, 4, 7, False)
        Run(fg.mnuFGMultiply, "3")
        Assert.Equal({"1", "3", "3", "1.5", "0.5"}, Column(fg, 7))
        fg.Select(1, 6, 5, 6, False)
        Run(fg.mnuFGSeries, "0.1")
        Assert.Equal({"7.5", "7.6", "7.7", "7.8", "7.9"}, Column(fg, 6))
        ' Delete empties the selection.
        fg.Select(5, 2, 5, 3, False)
        Run(fg.mnuFGDelete)
        Assert.Equal({"", ""}, {Column(fg, 2)(4), Column(fg, 3)(4)})
        ' Find takes a pattern and looks row by row; Find Next goes on from the cell after it.
        Run(fg.mnuFGFind, "*.5")
        Assert.Equal({1, 6}, {fg.Row, fg.Col})
        Run(fg.mnuFGFindNext)
        Assert.Equal({4, 7}, {fg.Row, fg.Col})
        ' Search & Replace changes the text in every cell that holds it and says how often.
        Assert.Contains("A total of 5 replacements", Run(fg.mnuFGReplace, "30", "31"))
        Assert.Equal({"31", "31", "31", "31", "31"}, Column(fg, 5))
        fg.FindForm.Dispose()
    End Sub

    <Fact>
    Public Sub RowCommandsAppendInsertAndDeleteRows()
        Dim fg = SegmentGrid()
        Run(fg.mnuFGAppend, "2")
        Assert.Equal({"1", "2", "3", "4", "5", "", ""}, Column(fg, 0))
        ' Two rows selected by dragging upward: two empty rows go in above them, and out again.
        fg.Select(3, 1, 2, 1, False)
        Run(fg.mnuFGInsert)
        Assert.Equal({"1", "", "", "2", "3", "4", "5", "", ""}, Column(fg, 0))
        Run(fg.mnuFGDeleteRows)
        Assert.Equal({"Head of tide", "Mid river", "Below creek", "Creek head", "Creek middle", "", ""}, Column(fg, 1))
        fg.FindForm.Dispose()
    End Sub
End Class
