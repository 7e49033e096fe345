Imports System.IO
Imports ClosedXML.Excel

''' <summary>
''' Formal reports (BuildReport), the report document frmPrint with its destinations, the output
''' and report options dialogs and the Excel workbooks, driven through the menus as a user would.
''' </summary>
Public Class ReportTests

    ''' <summary>Runs a menu item; the options dialog of its type is set by Options, a save dialog gets FileName.</summary>
    Private Shared Sub Run(Item As ToolStripItem, FileName As String, Optional Options As Action(Of Form) = Nothing)
        ' Forms are sorted by assembly: any form from the program's own assembly goes to Options,
        ' so Options must be supplied whenever the menu item opens one of the program's dialogs.
        Using New DialogCloser(DialogResult.OK, Sub(d)
                                                    If d.GetType.Assembly Is GetType(frmPrint).Assembly Then
                                                        Options(d)
                                                    ElseIf d.Text = "Save As" Then
                                                        AnswerFileDialog(d, FileName)
                                                    End If
                                                End Sub)
            ' The tests read the written file as soon as this returns, so the menu's work,
            ' including each modal dialog it shows, has to finish inside this call.
            Item.PerformClick()
        End Using
    End Sub

    ''' <summary>Opens a control's context menu as a right click does (WM_CONTEXTMENU).</summary>
    Private Shared Sub OpenContextMenu(c As Control)
        ' A point 5 pixels inside the control's top-left corner, in screen coordinates, which is
        ' what WM_CONTEXTMENU carries.
        Dim pt = c.PointToScreen(New Point(5, 5))
        ' wParam is the window handle, and lParam packs the point with y in the high word and x in
        ' the low word. For a point at (120, 300), lParam is 300 << 16 Or 120 = 19660920.
        SendMessage(c, &H7B, c.Handle.ToInt32, pt.Y << 16 Or pt.X)
    End Sub

    ''' <summary>The Report Options dialog, as the user fills it in and presses OK.</summary>
    Private Shared Sub SetReportOptions(f As frmMain, Output As String, Header As Boolean, Optional Heading3 As String = Nothing)
        ' The file name is empty because no save dialog takes part; the callback only fills in
        ' frmReportOptions.
        Run(f.msReportsOptions, "", Sub(d)
                                        With CType(d, frmReportOptions)
                                            ' Nothing leaves the third heading line that the
                                            ' project already holds.
                                            If Heading3 IsNot Nothing Then .txtHeading3.Text = Heading3
                                            .chkHeader.Checked = Header
                                            .chkFooter.Checked = True
                                            ' The radio button is looked up by the name "opt" &
                                            ' Output, so Output must match a button suffix such as
                                            ' "File".
                                            CType(.frameSendTo.Controls("opt" & Output), RadioButton).Checked = True
                                            .btnOK.PerformClick()
                                        End With
                                    End Sub)
    End Sub

    ''' <summary>
    ''' Report files are tab-separated, so each line splits into its cells; an empty line gives one
    ''' empty cell.
    ''' </summary>
    Private Shared Function Cells(Line As String) As String()
        Return Line.Split(ChrW(9))
    End Function

    <Fact>
    Public Sub InputReportGoesToTextFileWithTheReportOptions()
        Dim f = OpenMain(DataFile("reports.est"))
        Dim txt = Path.Combine(TempFolder, "geometry.txt")
        SetReportOptions(f, "File", True, "Third line")
        ' The output choice is written to the user settings when OK is pressed, so it holds for
        ' later reports.
        Assert.Equal("3", GetSetting("GAEST", "Reports", "Output"))
        ' The third heading line is index 2 of ReportHeading and is stored in the project rather
        ' than in the settings.
        Assert.Equal("Third line", ThisProject.ProjectData.ReportHeading(2))
        Run(f.msReportsGeometry, txt)
        Dim lines = File.ReadAllLines(txt)
        ' With the header on, the three heading lines come before the report title.
        Assert.Equal({"Reports Test Estuary", "Heading line two", "Third line", "Estuary Geometry"}, lines.Take(4))
        Dim hdg = Cells(lines(4))
        Assert.Equal({"Seg. No.", "Upstream Section Name", "Branch Name", "River Mile", "Volume MG", "Length ft", "Width ft", "Depth ft"}, hdg)
        ' Only data rows, those starting with a segment number or with the DsBdy boundary row, are
        ' checked for a full set of cells; titles and blank lines are skipped.
        For Each l In lines.Skip(5).Where(Function(x) IsNumeric(Cells(x)(0)) Or Cells(x)(0) = "DsBdy")
            Assert.Equal(hdg.Length, Cells(l).Length)
        Next
        ' Segment 1: 651.66 MG over 5280 ft by 12 ft is 1375 ft wide.
        Assert.Equal({"1", "Head of tide", "Main Stem", "13.00", "651.660", "5280.000", "1375", "12.000"}, Cells(lines.First(Function(x) x.StartsWith("1" & vbTab))))
        ' The main stem ends at the downstream boundary, river mile 10.
        Assert.Equal("10", Cells(lines.First(Function(x) x.StartsWith("DsBdy")))(3))
        ' Without the heading lines the report starts with its title.
        SetReportOptions(f, "File", False)
        ' A second file name keeps the first report's file from being overwritten.
        Run(f.msReportsGeometry, txt & "2")
        Assert.Equal("Estuary Geometry", File.ReadAllLines(txt & "2")(0))
    End Sub

    <Fact>
    Public Sub InputSummaryReportsListTheSettingsBoundariesAndFacilities()
        Dim f = OpenMain(DataFile("reports.est"))
        f.Show()
        SetReportOptions(f, "File", False)
        Dim dir = TempFolder()
        ' Each report is written to a file named after its menu item, so the reports in the folder
        ' don't overwrite each other.
        Dim Report = Function(Item As ToolStripMenuItem) As String()
                         Run(Item, Path.Combine(dir, Item.Name & ".txt"))
                         Return File.ReadAllLines(Path.Combine(dir, Item.Name & ".txt"))
                     End Function
        Dim general = Report(f.msReportsGeneral)
        ' Each setting appears as a label cell and a value cell after a leading tab.
        For Each l In {"Segments:" & vbTab & "5", "O2 Injection Facilities:" & vbTab & "1", "Include Chloride:" & vbTab & "Off", "River Mile:" & vbTab & "10 mi."}
            Assert.Contains(vbTab & l, general)
        Next
        ' The downstream boundary table holds one row, the model's own boundary: CBOD 1, CBOD2 0,
        ' NBOD 0.5, deficit 0.5, salinity 25000, NH3 0.05, substance 0.
        Dim branch = Report(f.msReportsBranch).SkipWhile(Function(l) l <> "Downstream Model Boundary Water Quality").Skip(2).TakeWhile(Function(l) l.Contains(vbTab))
        ' SkipWhile finds the table title, Skip(2) passes the title and its heading row, and
        ' TakeWhile stops at the first line with no tab, which ends the table.
        Assert.Equal({String.Join(vbTab, "", "Downstream Boundary", "1.00", "0.00", "0.50", "0.50", "25000.00", "0.05", "0.000e00")}, branch)
        ' Each facility with its quality, then the segments it discharges to and their sum.
        Dim wtf = Report(f.msReportsWTFs)
        ' The facility's row comes first, then each receiving segment's share in percent, and then
        ' the shares' sum.
        For Each l In {String.Join(vbTab, "1", "Town WWTP", "5.00", "30.00", "4.00", "20.00", "5.00", "0.00", "5.00", "1.000e02"), vbTab & "2. Mid river" & vbTab & vbTab & "100", vbTab & "Sum" & vbTab & vbTab & "100"}
            Assert.Contains(l, wtf)
        Next
        Dim o2 = Report(f.msReportsO2Inj)
        ' The aerator's flow is split 40 and 60 between segments 4 and 5, which sums to 100.
        For Each l In {"1" & vbTab & "Creek aerator" & vbTab & "250.00", vbTab & "4. Creek head" & vbTab & vbTab & "40", vbTab & "5. Creek middle" & vbTab & vbTab & "60", vbTab & "Sum" & vbTab & vbTab & "100"}
            Assert.Contains(l, o2)
        Next
        f.Close()
    End Sub

    ''' <summary>The main window and its results window after Model > Run.</summary>
    Private Shared Function RunModel(ByRef f As frmMain) As frmReport
        ' Results windows left by earlier tests are closed so that Single below sees only the
        ' window this run opens.
        For Each r In Application.OpenForms.OfType(Of frmReport).ToList : r.Close() : Next
        f = OpenMain(DataFile("reports.est"))
        ' Any question the run asks is answered Yes.
        Using New DialogCloser(DialogResult.Yes)
            f.msModelRun.PerformClick()
        End Using
        ' Single fails if the run opened no results window or more than one.
        Return Application.OpenForms.OfType(Of frmReport).Single
    End Function

    <Fact>
    Public Sub EveryReportShowsUnderEachHeadingTheValueItNames()
        Dim f As frmMain = Nothing
        RunModel(f)
        Dim vars = [Enum].GetValues(GetType(clsProject.enumReportVars)).Cast(Of clsProject.enumReportVars).ToList
        ' The selection relies on the enum's order: every variable up to Chloride is checked for
        ' the custom report, so Custom builds with columns.
        For Each v In vars.Where(Function(x) x <= clsProject.enumReportVars.Chloride)
            SaveSetting("GAEST", "CustomReportVars", ThisProject.GetReportHdg(v), "True")
        Next
        ' Counts the compared cells, so the test cannot pass by comparing none.
        Dim Checked As Integer = 0
        For Each rpt As clsProject.enumReports In [Enum].GetValues(GetType(clsProject.enumReports))
            ' The matrix has a column per segment; the input summaries and facility tables are
            ' built for printing only.
            ' ReaerationInput is on no menu and has no columns.
            If ItemIn(rpt, clsProject.enumReports.SegmentTransport, clsProject.enumReports.GeneralInput, clsProject.enumReports.BranchInput,
                      clsProject.enumReports.WTFInput, clsProject.enumReports.O2InjInput, clsProject.enumReports.ReaerationInput) Then Continue For
            ' Each report is built on its own into a fresh grid, and outputNone sends nothing to a
            ' printer or file.
            Dim fg As New MyFlexGrid
            Using dc As New DialogCloser
                ThisProject.BuildReport({rpt}, fg, enumOutput.outputNone)
                ' Any message shown while a report is built fails the test with that report's name
                ' and the message text.
                Assert.True(dc.Texts.Count = 0, rpt.ToString & ": " & dc.AllTexts)
            End Using
            For c = 0 To fg.Cols.Count - 1
                ' Grid headings put a line feed between the name and the unit, while GetReportHdg
                ' uses "|". "DO" & vbLf & "mg/L" becomes "DO|mg/L".
                Dim hdg = CStr(fg(0, c)).Replace(vbLf, "|")
                ' Several variables can share one heading, so a cell may match the value of any of
                ' them.
                Dim named = vars.Where(Function(x) ThisProject.GetReportHdg(x) = hdg).ToList
                Assert.True(named.Any, rpt.ToString & ": " & hdg)
                For r = 1 To fg.Rows.Count - 1
                    ' Rows whose first cell is not a segment number, such as headings, are not
                    ' compared.
                    If Not IsNumeric(fg(r, 0)) Then Continue For
                    Dim seg = CInt(fg(r, 0))
                    ' "- - -" is removed from the expected value, so where a value is missing the
                    ' grid cell must be empty.
                    Assert.Contains(CStr(fg(r, c)), named.Select(Function(x) ThisProject.GetReportVar(x, seg).Replace("- - -", "")))
                    ' SOD rates, below 1 here, keep two decimals.
                    If named.Contains(clsProject.enumReportVars.SOD) Then Assert.Matches("^\d+\.\d\d$", CStr(fg(r, c)))
                    Checked += 1
                Next
            Next
        Next
        ' More than 1000 comparisons show that the loops covered the reports' columns and rows.
        Assert.True(Checked > 1000, CStr(Checked))
    End Sub

    <Fact>
    Public Sub CustomTableShowsTheCheckedVariables()
        Dim f As frmMain = Nothing
        Dim rf = RunModel(f)
        ' The loop starts at item 1 and leaves item 0 as it is; only the two named variables end
        ' up checked.
        rf.TabMain.SelectedIndex = 1
        For i = 1 To rf.lstVariables.Items.Count - 1
            rf.lstVariables.SetItemChecked(i, {"Width ft", "DO mg/L"}.Contains(CStr(rf.lstVariables.Items(i))))
        Next
        ' Choosing the category saves the checks and builds the table.
        rf.cboCategoryTable.SelectedIndex = rf.cboCategoryTable.Items.Count - 1
        ' The custom table starts with the segment number, followed by the checked variables in
        ' list order.
        Assert.Equal({"Seg." & vbLf & "No.", "Width" & vbLf & "ft", "DO" & vbLf & "mg/L"}, Enumerable.Range(0, rf.fgDetails.Cols.Count).Select(Function(c) CStr(rf.fgDetails(0, c))))
        ' With no variable chosen, a combined report stops at the custom table instead of showing
        ' the table before it again.
        SaveSetting("GAEST", "CustomReportVars", "Width|ft", "False")
        SaveSetting("GAEST", "CustomReportVars", "DO|mg/L", "False")
        Using dc As New DialogCloser
            ' The DO summary is built first; the custom part then finds no variable and shows its
            ' "You must select" message.
            ThisProject.BuildReport({clsProject.enumReports.DoSummaryRpt, clsProject.enumReports.Custom}, New MyFlexGrid, enumOutput.outputNone)
            Assert.Contains("You must select", dc.AllTexts)
        End Using
    End Sub

    ''' <summary>The page that the chart's Print... previews, as an 850 by 1100 picture.</summary>
    Private Shared Function ChartPages(cht As C1.Win.Chart.FlexChart) As Bitmap
        ' The Print... item is reached through the menu that the simulated right click opens.
        OpenContextMenu(cht)
        ' The preview must give exactly one page, and it is redrawn at a fixed size so that the
        ' pixel rectangles below mean the same for both charts.
        Return New Bitmap(PreviewPages(Sub() cht.ContextMenuStrip.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = "&Print...").PerformClick()).Single, 850, 1100)
    End Function

    <Fact>
    Public Sub ChartsPrintInsideTheMarginsAtTheirOwnShape()
        Dim f = OpenMain(DataFile("reports.est"))
        f.Show()
        f.TabMain.SelectedIndex = 4
        f.chtProfile.Size = New Size(800, 400)
        f.TabMain.SelectedIndex = 2
        f.TabBranch.SelectedIndex = 2
        f.fgSegments.mnuFGShowGraph.PerformClick()
        ' The grid's graph is the FlexChart whose Tag is the grid itself.
        Dim cht = f.fgSegments.Parent.Controls.OfType(Of C1.Win.Chart.FlexChart).Single(Function(c) c.Tag Is f.fgSegments)
        ' Both charts are given the same 2:1 shape.
        cht.Size = New Size(800, 400)
        For Each page In {ChartPages(f.chtProfile), ChartPages(cht)}
            ' i walks the rectangle row by row: i Mod width is the x offset and i \ width is the y
            ' offset. For a width of 550, i = 551 is the pixel (x0+1, y0+1). Every pixel must be
            ' brighter than 0.9.
            Dim Blank = Function(x0 As Integer, y0 As Integer, x1 As Integer, y1 As Integer) Enumerable.Range(0, (x1 - x0) * (y1 - y0)).All(Function(i) page.GetPixel(x0 + i Mod (x1 - x0), y0 + i \ (x1 - x0)).GetBrightness > 0.9)
            ' A chart twice as wide as high spans the margins and is centred at half their height.
            Assert.False(Blank(150, 400, 700, 650))
            ' The band below the chart stays empty, so the chart kept its shape and was not
            ' stretched to the page.
            Assert.True(Blank(150, 760, 700, 950))
            ' The left margin strip stays blank on both pages.
            Assert.True(Blank(0, 100, 45, 1000))
        Next
        f.Close()
    End Sub

    <Fact>
    Public Sub RateThetasStandUnderTheirRates()
        Dim f As frmMain = Nothing
        Dim rf = RunModel(f)
        SetReportOptions(f, "File", False)
        Dim dir = TempFolder()
        With ThisProject.ProjectData.Theta
            ' Keyed by column heading, so each rate column can find its theta; K-NH3 and K-TNH3
            ' share Knh3.
            Dim theta As New Dictionary(Of String, Double) From {{"K-CBOD 1/day", .K1d}, {"K-CBOD2 1/day", .KCBOD2}, {"K-NBOD 1/day", .K3d},
                {"K-NH3 1/day", .Knh3}, {"K-TNH3 1/day", .Knh3}, {"K-Fecal 1/day", .Ksubstance}, {"Reaeration 1/day", .K2}, {"Segment SOD mg/L", .Ksod}, {"Net P/R mg/L/d", .Kpr}}
            For Each item In {f.msReportsDecay, rf.msReportDecayRates, rf.msReportReaeration}
                Dim txt = Path.Combine(dir, item.Name & ".txt")
                Run(item, txt)
                Dim lines = File.ReadAllLines(txt)
                Dim hdg = Cells(lines(1))
                ' The single line starting with "Theta" is the row of thetas.
                Dim th = Cells(lines.Single(Function(x) x.StartsWith("Theta")))
                ' The row's label sits in the Branch Name column, not in the first cell.
                Assert.Equal("Rate Thetas", th(hdg.ToList.IndexOf("Branch Name")))
                For c = 2 To th.Length - 1
                    ' From column 2 on, each cell that is not "- - -" must equal its column's
                    ' theta written with three decimals.
                    If th(c) <> "- - -" Then Assert.Equal(theta(hdg(c)).ToString("0.000"), th(c))
                Next
                ' More than four cells means that rate columns were present to compare.
                Assert.True(th.Length > 4, item.Text)
            Next
        End With
    End Sub

    <Fact>
    Public Sub ResultsReportsCombineIntoOneWorkbookOfComputedValues()
        Dim f As frmMain = Nothing
        Dim rf = RunModel(f)
        Dim xlsx = Path.Combine(TempFolder, "results.xlsx")
        Run(rf.msReportMultiple, xlsx, Sub(d)
                                           With CType(d, frmMultipleReports)
                                               For i = 0 To .lstReports.Items.Count - 1
                                                   ' Only the first and fifth reports in the list are
                                                   ' checked.
                                                   .lstReports.SetItemChecked(i, i = 0 Or i = 4)
                                               Next
                                               .optExcel.Checked = True
                                               ' Combine puts both reports on one sheet, which is
                                               ' why Worksheets.Single is used below.
                                               .chkCombine.Checked = True
                                               .btnMultiple.PerformClick()
                                           End With
                                       End Sub)
        Using wb As New XLWorkbook(xlsx)
            Dim ws = wb.Worksheets.Single
            Dim titles = ws.CellsUsed.Select(Function(c) c.GetString).ToList
            Assert.Contains("Calculated Segment Results", titles)
            Assert.Contains("Dissolved Oxygen Summary", titles)
            ' The DO heading keeps its line feed in the workbook cell.
            Dim hdr = ws.CellsUsed.First(Function(c) c.GetString = "DO" & vbLf & "mg/L")
            ' Segment 1's row is found by the text "1" in column A.
            Dim seg1 = ws.Column(1).CellsUsed.First(Function(c) c.GetString = "1")
            Assert.Equal(Math.Round(ThisProject.ProjectData.Segment(1).DOx, 2), seg1.WorksheetRow.Cell(hdr.Address.ColumnNumber).GetDouble)
            ' The cell holds the number rounded to two decimals and also displays it with two
            ' decimals.
            Assert.Equal(ThisProject.ProjectData.Segment(1).DOx.ToString("0.00"), seg1.WorksheetRow.Cell(hdr.Address.ColumnNumber).GetFormattedString)
        End Using
    End Sub

    ''' <summary>The output options dialog: what to output, without the graphs, then OK.</summary>
    Private Shared Function Options(Opt As String) As Action(Of Form)
        ' Returns a callback for Run; Opt is the name of a radio button in frameWhat.
        Return Sub(d)
                   With CType(d, frmPrintOptions)
                       CType(.frameWhat.Controls(Opt), RadioButton).Checked = True
                       ' Graphs are left out, so only the text output is produced.
                       .chkAllGraphs.Checked = False
                       .btnOK.PerformClick()
                   End With
               End Sub
    End Function

    <Fact>
    Public Sub AResultsTabSendsEveryCategoryUnderATitleAFileNameCanHold()
        Dim f As frmMain = Nothing
        Dim rf = RunModel(f)
        For Each t In {5, 6}
            Dim txt = Path.Combine(TempFolder, "tab.txt")
            rf.TabMain.SelectedIndex = t
            Run(rf.msFileSendToTextFile, txt, Options("optThisTab"))
            Dim text = File.ReadAllText(txt)
            ' The partition and calibration lists hold the same categories.
            For Each c In rf.cboCategoryCal.Items
                ' Each category of the list appears in its tab's title after "--All Branches_ ", a
                ' form that can also serve as a file name.
                Assert.Contains(If(t = 5, "Partition", "Calibration") & "--All Branches_ " & CStr(c), text)
            Next
        Next
        f.Close()
    End Sub

    <Fact>
    Public Sub MainWindowSendsItsTabsToTextAndTheSameCellsToExcel()
        Dim f = OpenMain(DataFile("reports.est"))
        Dim dir = TempFolder()
        Run(f.msFileText, Path.Combine(dir, "all.txt"), Options("optAllTabs"))
        Dim all = File.ReadAllText(Path.Combine(dir, "all.txt"))
        For Each s In {vbTab & "Model Name:" & vbTab & "Reports Test Estuary", "Program Switches", "Rate Thetas", "Scale Factors", "Segments", "Network Diagram"}
            Assert.Contains(s, all)
        Next
        f.TabMain.SelectedIndex = 1
        Run(f.msFileText, Path.Combine(dir, "tab.txt"), Options("optThisTab"))
        Run(f.msFileExcel, Path.Combine(dir, "tab.xlsx"), Options("optThisTab"))
        Dim lines = File.ReadAllLines(Path.Combine(dir, "tab.txt"))
        Assert.Contains("Program Switches", lines)
        ' A single tab's output does not begin with the model-name line that the all-tabs output
        ' contains.
        Assert.DoesNotContain("Model Name:", lines(0))
        Using wb As New XLWorkbook(Path.Combine(dir, "tab.xlsx"))
            Dim ws = wb.Worksheets.Single
            For r = 0 To lines.Length - 1
                Dim expect = Cells(lines(r))
                For c = 0 To expect.Length - 1
                    ' Text line r, cell c maps to worksheet row r+1, column c+1 because Excel
                    ' counts from 1; line feeds inside workbook cells match spaces in the text
                    ' file.
                    Assert.Equal(expect(c), ws.Cell(r + 1, c + 1).GetFormattedString.Replace(vbLf, " "))
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub MainWindowPrintsItsTabsPagedOnThePageSetup()
        Dim f = OpenMain(DataFile("reports.est"))
        ' Kept as a function so that the same preview can run again after the page settings
        ' change.
        Dim Preview = Function() PreviewPages(Sub() f.msFilePreview.PerformClick(), Options("optAllTabs"))
        Dim pages = Preview()
        ' The tabs fill more than one page, with text on each, and the network diagram's red
        ' segments on one of them.
        Assert.True(pages.Count > 1)
        ' Every page carries text, which is taken to mean more than 1000 dark pixels.
        Assert.All(pages, Sub(p) Assert.True(PixelsWhere(p, Function(c) c.GetBrightness < 0.4).Count > 1000))
        ' Exactly one page holds more than 100 strongly red pixels.
        Assert.Single(pages, Function(p) PixelsWhere(p, Function(c) c.R > 150 And c.G < 100 And c.B < 100).Count > 100)
        ' Page Setup edits the global page settings, which the printout follows: a landscape page
        ' holds fewer lines.
        PageSettings.Landscape = True
        ' Finally restores portrait even if the assertion fails, so the global page settings don't
        ' carry over into later tests.
        Try
            Assert.True(Preview().Count > pages.Count)
        Finally
            PageSettings.Landscape = False
        End Try
    End Sub

    <Fact>
    Public Sub GraphsGoToExcelAsTheirDataAndPicture()
        Dim f As frmMain = Nothing
        Dim rf = RunModel(f)
        ' The results window's calibration graph, sent on its own.
        Dim xlsx = Path.Combine(TempFolder, "cal.xlsx")
        rf.TabMain.SelectedIndex = 6
        rf.TabCal.SelectedIndex = 1
        Run(rf.msFileSendToExcel, xlsx, Sub(d)
                                            CType(d, frmPrintOptions).optThisGrid.Checked = True
                                            CType(d, frmPrintOptions).btnOK.PerformClick()
                                        End Sub)
        Using wb As New XLWorkbook(xlsx)
            Dim ws = wb.Worksheets.Single
            ' The exported sheet's first cell holds the graph's title.
            Assert.StartsWith("Calibration--", ws.Cell(1, 1).GetString)
            Assert.Equal(1, ws.Pictures.Count)
            ' Missing points are NaN, so the first real y value is the one compared; the data rows
            ' start at worksheet row 4, so point i sits in row 4+i.
            Dim ys = rf.chtCalibration.Series(0).GetValues(0)
            Dim i0 = Array.FindIndex(ys, Function(v) Not Double.IsNaN(v))
            Assert.Equal(ys(i0), ws.Cell(4 + i0, 2).GetDouble, 9)
        End Using
        ' A grid column shown as a graph, exported from the graph's own menu.
        f.Show()
        f.TabMain.SelectedIndex = 2
        f.TabBranch.SelectedIndex = 2
        ' Column 2 of the segment grid is the one shown as a graph.
        f.fgSegments.Col = 2
        f.fgSegments.mnuFGShowGraph.PerformClick()
        Dim cht = f.fgSegments.Parent.Controls.OfType(Of C1.Win.Chart.FlexChart).Single(Function(c) c.Tag Is f.fgSegments)
        ' The graph's menu is opened first, as a user would, before its Excel item is clicked.
        OpenContextMenu(cht)
        xlsx = Path.Combine(TempFolder, "grid.xlsx")
        Run(f.fgSegments.mnuChtExcel, xlsx)
        f.Close()
        Using wb As New XLWorkbook(xlsx)
            Dim ws = wb.Worksheets.Single
            ' Grid row 1 of the graphed column lands in worksheet row 4, column 2.
            Assert.Equal(CDbl(f.fgSegments(1, 2)), ws.Cell(4, 2).GetDouble, 2)
            Assert.Equal(1, ws.Pictures.Count)
        End Using
    End Sub
End Class
