' Builds the report window's output and display logic: it gathers grids, warning text and chart
' images from the tabs into a print form for printing, preview, Excel or text, and it fills the
' tabular and matrix grids through ThisProject.BuildReport. Output steps each category combo's
' SelectedIndex in turn before reading the same grid or chart, so each pass reads whatever that
' selection leaves in the control, and it then resets the combo to its first entry. FillTable and
' FillMatrix both mark cells whose text starts with an underscore and restyle them as underlined.
' The graph options dialog round-trips the shared GraphOptions settings and redraws all three
' charts on OK, while the tab and context-menu handlers adjust which controls and menu items
' apply.
Option Explicit On

Imports C1.Win.FlexGrid

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the print options dialog, then, unless it is cancelled, adds one section per tab: a
    ''' tab's section is included when that tab is selected or when the all-tabs option is checked.
    ''' Grids and images accumulate in one frmPrint that is printed at the end. A single-chart
    ''' request instead discards frmPrint and sends the chart straight to Excel or the printer.
    ''' </summary>
    Private Sub Output(ByVal outputTo As modGaEst.enumOutput)
        Dim frmOptions As New frmPrintOptions
        Dim sErrors As String
        ' The destination goes to the options dialog together with the grid flag and tab name set
        ' below, so the dialog knows what kind of output is being prepared.
        frmOptions.OutputTo = outputTo
        'this displays the check box as being checked when the report tab is grids
        'but is unchecked when the graphs tab is showing
        frmOptions.IsGrid = (TabMain.SelectedIndex <> 4) And Not (TabMain.SelectedIndex = 5 And TabPart.SelectedIndex = 1) And Not (TabMain.SelectedIndex = 6 And TabCal.SelectedIndex = 1)

        'New 9/23/2005 to handle the switching around of excel report vars
        frmOptions.TabName = TabMain.SelectedTab.Text


        ' Any result other than Cancel continues, so the dialog does not have to return OK
        ' specifically.
        If frmOptions.ShowDialog(Me) <> DialogResult.Cancel Then
            Dim frmPrint As frmPrint
            Dim I As Integer
            Dim sBranchText As String
            Dim TableString As String
            Dim J As Integer


            frmPrint = New frmPrint
            ' The print form is set up before any AddGridContents or AddImage call adds content to
            ' it.
            frmPrint.Initialize(True)

            ' The main tab control stays hidden while the category combos are stepped through
            ' below, so the switching is not shown on screen, and it is made visible again just
            ' before printing.
            TabMain.Visible = False

            ' Index 0 is the DO summary grid, which is added whatever the output type.
            If TabMain.SelectedIndex = 0 Or frmOptions.optAllTabs.Checked Then
                'Output DO summary (even if text)
                frmPrint.AddGridContents("DO Summary", fgSummary, 0, False)
            End If

            '[modified 8/24/2007 to allow printing selected grids]
            'Output detailed (again, even if text)
            If TabMain.SelectedIndex = 1 Or frmOptions.optAllTabs.Checked Then
                ' With branch index 0 this gives "Tabular Results--All Branches--", and with a
                ' branch whose text is "3" it gives "Tabular Results--Branch 3--". The "--" added
                ' after it then makes four dashes before the category name.
                sBranchText = "Tabular Results--" & IIf(cboBranch.SelectedIndex = 0, "All Branches", "Branch " & cboBranch.Text) & "--"
                ' optThisGrid unchecked means every category is output, not only the one on
                ' screen.
                If Not frmOptions.optThisGrid.Checked Then
                    'print all
                    For I = 0 To cboCategoryTable.Items.Count - 2
                        ' The loop stops at Count - 2, so the last entry is left out. FillTable
                        ' treats that entry as the custom report.
                        cboCategoryTable.SelectedIndex = I
                        ' For example, "Tabular Results--All Branches----Segment Results" when
                        ' that is the category text.
                        TableString = sBranchText & "--" & cboCategoryTable.Text
                        'replace any invalid file chartacters in the string with an underscore
                        For J = 0 To ":\/?[]".Length() - 1
                            ' Indexing the literal gives one Char per pass, and each of the six
                            ' characters is replaced by an underscore. For example, "Branch 1/2"
                            ' becomes "Branch 1_2", while dashes and spaces are left alone.
                            TableString = TableString.Replace(":\/?[]"(J), "_")
                        Next
                        ' Reads fgDetails right after the selection change above, so it captures
                        ' the grid as it stands for that category.
                        frmPrint.AddGridContents(TableString, fgDetails, 0, False)
                    Next I
                    ' Leaves the combo on its first entry, not on the one the user was viewing
                    ' before output.
                    cboCategoryTable.SelectedIndex = 0
                Else
                    'print just this one
                    TableString = sBranchText & "--" & cboCategoryTable.Text
                    'replace any invalid file chartacters in the string with an underscore
                    For J = 0 To ":\/?[]".Length() - 1
                        TableString = TableString.Replace(":\/?[]"(J), "_")
                    Next
                    ' Single-grid mode outputs only the category currently selected in the combo.
                    frmPrint.AddGridContents(TableString, fgDetails, 0, False)
                End If
            End If

            If TabMain.SelectedIndex = 2 Or frmOptions.optAllTabs.Checked Then
                ' Built the same way as the tabular heading, with a "Matrix Results--" prefix.
                sBranchText = "Matrix Results--" & IIf(cboBranch.SelectedIndex = 0, "All Branches", "Branch " & cboBranch.Text) & "--"
                If Not frmOptions.optThisGrid.Checked Then
                    'print all
                    For I = 0 To cboCategoryMatrix.Items.Count - 1
                        ' Unlike the tabular loop, this one covers every entry, including the
                        ' last.
                        cboCategoryMatrix.SelectedIndex = I
                        TableString = sBranchText & "--" & cboCategoryMatrix.Text
                        'replace any invalid file chartacters in the string with an underscore
                        For J = 0 To ":\/?[]".Length() - 1
                            ' Same character replacement as for the tabular titles.
                            TableString = TableString.Replace(":\/?[]"(J), "_")
                        Next
                        'DO Deficit couplings report is extremely wide (too wide to export AS TEXT)
                        If I <> 1 Then frmPrint.AddGridContents(TableString, fgMatrix, 0, False)
                    Next I
                    ' Resets the matrix combo to its first entry after the loop.
                    cboCategoryMatrix.SelectedIndex = 0
                Else
                    'print just this one
                    TableString = sBranchText & "--" & cboCategoryMatrix.Text
                    'replace any invalid file chartacters in the string with an underscore
                    For J = 0 To ":\/?[]".Length() - 1
                        TableString = TableString.Replace(":\/?[]"(J), "_")
                    Next
                    ' In this single-grid branch the entry at index 1 is still output if it is the
                    ' one selected, because the width exclusion applies only in the loop above.
                    frmPrint.AddGridContents(TableString, fgMatrix, 0, False)
                End If
            End If

            'Print whether Warning output tab or not
            If TabMain.SelectedIndex = 3 Or frmOptions.optAllTabs.Checked Then
                ' Splits only on the full CR+LF pair, so a line ending in a bare LF stays joined
                ' with the next one. An empty text box still yields one empty element.
                Dim ErrorLines() As String = txtErrors.Text.Split({vbCrLf}, StringSplitOptions.None)
                For J = 0 To ErrorLines.Length - 1
                    ' Wraps each line as "~line|". For example, "A" and "B" become "~A|~B|".
                    ' sErrors starts as Nothing, which VB concatenation treats as an empty string.
                    sErrors = sErrors & "~" & ErrorLines(J) & "|"
                Next
                ' This overload takes the marker string and the line count instead of a grid
                ' control.
                frmPrint.AddGridContents("Errors and Warnings", sErrors, ErrorLines.Length, 8, 0)
            End If

            'output graphs (even if only available in diagram type for text)
            If TabMain.SelectedIndex = 4 Or (frmOptions.optAllTabs.Checked And frmOptions.chkAllGraphs.Checked) Then
                ' Only slashes are turned into "--" here, and the colon and bracket replacement
                ' used by the other sections is not applied. For example, "Branch A/B" becomes
                ' "Branch A--B--".
                sBranchText = (IIf(cboBranch.SelectedIndex = 0, "All Branches", "Branch " & cboBranch.Text) & "--").Replace("/", "--")
                ' Single-chart mode sends the current chart directly to its destination and does
                ' not use the print form.
                If frmOptions.optThisGrid.Checked Then
                    ' Closing and clearing frmPrint means anything it had gathered is dropped, and
                    ' the final Print call is skipped.
                    If frmPrint IsNot Nothing Then frmPrint.Close() : frmPrint.Dispose() : frmPrint = Nothing

                    If outputTo = modGaEst.enumOutput.outputExcel Then
                        Dim oExcel As New clsExcel
                        ' The chart title is the branch text followed by the selected graph
                        ' category.
                        oExcel.ExportC1Chart(chtData, FontScaleFactor, sBranchText & cboCategoryGraph.Text, Nothing)
                        oExcel.Close()
                    ElseIf outputTo = 0 Then 'Print/Preview
                        ' The second argument is True on the preview path and False on the
                        ' direct-print path below.
                        PrintChart(chtData, True)
                    ElseIf outputTo = modGaEst.enumOutput.outputPrint Then
                        PrintChart(chtData, False)
                    Else
                        ' Text output has no chart form, so this destination only shows the
                        ' message.
                        MessageBox.Show("You cannot export a chart to a text file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    ' In all-graphs mode each category's chart is added to the print form as an
                    ' image, titled with the branch text and category.
                    For I = 0 To cboCategoryGraph.Items.Count - 1
                        cboCategoryGraph.SelectedIndex = I
                        frmPrint.AddImage(chtData, sBranchText & cboCategoryGraph.Text)
                    Next I
                    ' Resets the graph combo to its first entry.
                    cboCategoryGraph.SelectedIndex = 0
                End If
            End If

            'output partition
            If TabMain.SelectedIndex = 5 Or frmOptions.optAllTabs.Checked Then
                ' Example: "Partition--All Branches: " becomes "Partition--All Branches_ " after
                ' the replacement below, because the colon is one of the replaced characters.
                sBranchText = "Partition--" & IIf(cboBranch.SelectedIndex = 0, "All Branches", "Branch " & cboBranch.Text) & ": "

                For J = 0 To ":\/?[]".Length() - 1
                    sBranchText = sBranchText.Replace(":\/?[]"(J), "_")
                Next

                ' Sub-tab 0 is the partition table and sub-tab 1 is the partition chart. The
                ' all-tabs option outputs the table whatever sub-tab is showing.
                If TabPart.SelectedIndex = 0 Or frmOptions.optAllTabs.Checked Then
                    'output table
                    If Not frmOptions.optThisGrid.Checked Then
                        'print all
                        For I = 0 To cboCategoryPart.Items.Count - 1
                            cboCategoryPart.SelectedIndex = I
                            ' Each category's partition grid is added under the branch text
                            ' followed by the category name.
                            frmPrint.AddGridContents(sBranchText & cboCategoryPart.Text, fgPartition, 0, False)
                        Next I
                        cboCategoryPart.SelectedIndex = 0
                    Else
                        'print just this one
                        frmPrint.AddGridContents(sBranchText & cboCategoryPart.Text, fgPartition, 0, False)
                    End If
                End If

                'output graphs
                If TabPart.SelectedIndex = 1 Or (frmOptions.optAllTabs.Checked And frmOptions.chkAllGraphs.Checked) Then
                    'output graph
                    If frmOptions.optThisGrid.Checked Then
                        ' As on the graphs tab, single-chart output discards the print form, so no
                        ' Print call happens at the end.
                        If frmPrint IsNot Nothing Then frmPrint.Close() : frmPrint.Dispose() : frmPrint = Nothing

                        If outputTo = modGaEst.enumOutput.outputExcel Then
                            Dim oExcel As New clsExcel
                            oExcel.ExportC1Chart(chtPartition, FontScaleFactor, sBranchText & cboCategoryPart.Text, Nothing)
                            ' This Excel path saves to the file name chosen in the options dialog
                            ' before closing.
                            oExcel.Save(frmOptions.FileName)
                            oExcel.Close()
                        ElseIf outputTo = modGaEst.enumOutput.outputPrint Then
                            PrintChart(chtPartition, False)
                        ElseIf outputTo = 0 Then 'Print/Preview
                            PrintChart(chtPartition, True)
                        Else
                            MessageBox.Show("You cannot export a chart to a text file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Else
                        ' Adds the partition chart once per category, as images in the print form.
                        For I = 0 To cboCategoryPart.Items.Count - 1
                            cboCategoryPart.SelectedIndex = I
                            frmPrint.AddImage(chtPartition, sBranchText & cboCategoryPart.Text)
                        Next I
                        cboCategoryPart.SelectedIndex = 0

                    End If
                End If
            End If

            'output calibration
            If TabMain.SelectedIndex = 6 Or frmOptions.optAllTabs.Checked Then
                ' Built like the partition heading. The colon becomes an underscore in the loop
                ' below.
                sBranchText = "Calibration--" & IIf(cboBranch.SelectedIndex = 0, "All Branches", "Branch " & cboBranch.Text) & ": "
                For J = 0 To ":\/?[]".Length() - 1
                    sBranchText = sBranchText.Replace(":\/?[]"(J), "_")
                Next


                ' Sub-tab 0 is the calibration table and sub-tab 1 is the calibration chart,
                ' handled the same way as the partition sub-tabs.
                If TabCal.SelectedIndex = 0 Or frmOptions.optAllTabs.Checked Then
                    'output table
                    If Not frmOptions.optThisGrid.Checked Then
                        'print all
                        For I = 0 To cboCategoryCal.Items.Count - 1
                            cboCategoryCal.SelectedIndex = I
                            ' Each calibration grid is titled with the branch text followed by the
                            ' category name.
                            frmPrint.AddGridContents(sBranchText & cboCategoryCal.Text, fgCalibration, 0, False)
                        Next I
                        cboCategoryCal.SelectedIndex = 0
                    Else
                        'print just this one
                        frmPrint.AddGridContents(sBranchText & cboCategoryCal.Text, fgCalibration, 0, False)
                    End If
                End If

                'output graphs
                If TabCal.SelectedIndex = 1 Or (frmOptions.optAllTabs.Checked And frmOptions.chkAllGraphs.Checked) Then
                    If frmOptions.optThisGrid.Checked Then
                        ' Single-chart output discards the print form here too.
                        If frmPrint IsNot Nothing Then frmPrint.Close() : frmPrint.Dispose() : frmPrint = Nothing

                        If outputTo = modGaEst.enumOutput.outputExcel Then
                            Dim oExcel As New clsExcel
                            oExcel.ExportC1Chart(chtCalibration, FontScaleFactor, sBranchText & cboCategoryCal.Text, Nothing)
                            ' Saves the exported calibration chart to the file name from the
                            ' options dialog, then closes Excel.
                            oExcel.Save(frmOptions.FileName)
                            oExcel.Close()
                        ElseIf outputTo = modGaEst.enumOutput.outputPrint Then
                            PrintChart(chtCalibration, False)
                        ElseIf outputTo = 0 Then 'Print/Preview
                            PrintChart(chtCalibration, True)
                        Else
                            MessageBox.Show("You cannot export a chart to a text file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If


                    Else
                        ' Adds each calibration category's chart as an image, then resets the
                        ' combo to its first entry.
                        With cboCategoryCal
                            For I = 0 To .Items.Count - 1
                                .SelectedIndex = I
                                frmPrint.AddImage(chtCalibration, sBranchText & .Text)
                            Next I
                            .SelectedIndex = 0
                        End With
                    End If
                End If
            End If

            'printing
            TabMain.Visible = True
            ' frmPrint is Nothing only when a single-chart branch above closed it, and in that
            ' case the chart has already gone to its destination.
            If frmPrint IsNot Nothing Then frmPrint.Print(outputTo)

        End If
        ' Runs for both Cancel and continue, so the options dialog is always disposed.
        frmOptions.Dispose()
        frmOptions = Nothing
    End Sub

    ''' <summary>
    ''' Chooses which context-menu items apply to the control that opened the menu. Grid controls
    ''' whose names start with "fg" get Show Graph, chtGrid gets Return, and any other control gets
    ''' Graph Options.
    ''' </summary>
    Private Sub mnuPopup_Popup(sender As Object, e As EventArgs) Handles mnuPopup.Opening
        Dim oCtl As Control = mnuPopup.SourceControl

        ' Like "fg*" matches by name prefix, so any control named this way is treated as a grid.
        If oCtl.Name Like "fg*" Then
            mnuGraphOptions.Visible = False
            mnuShowGraph.Visible = True
            mnuReturn.Visible = False
        ElseIf oCtl.Name = "chtGrid" Then
            mnuGraphOptions.Visible = False
            mnuShowGraph.Visible = False
            mnuReturn.Visible = True
        Else
            mnuGraphOptions.Visible = True
            mnuShowGraph.Visible = False
            mnuReturn.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Menu entry point for the graph options dialog.
    ''' </summary>
    Private Sub mnuGraphOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGraphOptions.Click
        SetGraphOptions()
    End Sub

    ''' <summary>
    ''' Copies GraphOptions into the dialog, and only on OK copies the edited values back and
    ''' redraws the charts. Cancel leaves GraphOptions untouched.
    ''' </summary>
    Private Sub SetGraphOptions()
        Dim I As Integer
        Dim frmGraph As New frmGraphOptions
        With GraphOptions
            For I = 0 To frmGraph.lstDisplay.Items.Count - 1
                ' Choose is 1-based, so I + 1 maps list item 0 to Display_computed and item 12 to
                ' Monochrome_plots. This order must match the Select Case that reads the checks
                ' back.
                frmGraph.lstDisplay.SetItemChecked(I, Choose(I + 1, .Display_computed, .Display_calibration, .Display_DO_standards, .Label_computed_number, .Label_calibration_number, .Label_DOStd_number, .Label_computed_name, .Label_calibration_name, .Label_DOStd_name, .Label_sections, .Display_flyovers, .Colored_background, .Monochrome_plots))
            Next
            frmGraph.chkX.Checked = .AutoX
            frmGraph.txtMinX.Text = CStr(.MinX)
            frmGraph.txtMaxX.Text = CStr(.MaxX)
            frmGraph.chkY.Checked = .AutoY
            frmGraph.txtMinY.Text = CStr(.MinY)
            frmGraph.txtMaxY.Text = CStr(.MaxY)
            frmGraph.txtFootnote.Text = .Footnote
            ' Only OK writes anything back to GraphOptions.
            If frmGraph.ShowDialog = DialogResult.OK Then
                For I = 0 To frmGraph.lstDisplay.Items.Count - 1
                    Select Case I
                        ' Each case writes one field, in the same order as the Choose list used to
                        ' load the checks.
                        Case 0 : .Display_computed = frmGraph.lstDisplay.GetItemChecked(I)
                        Case 1 : .Display_calibration = frmGraph.lstDisplay.GetItemChecked(I)
                        Case 2 : .Display_DO_standards = frmGraph.lstDisplay.GetItemChecked(I)
                        Case 3 : .Label_computed_number = frmGraph.lstDisplay.GetItemChecked(I)
                        Case 4 : .Label_calibration_number = frmGraph.lstDisplay.GetItemChecked(I)
                        Case 5 : .Label_DOStd_number = frmGraph.lstDisplay.GetItemChecked(I)
                        Case 6 : .Label_computed_name = frmGraph.lstDisplay.GetItemChecked(I)
                        Case 7 : .Label_calibration_name = frmGraph.lstDisplay.GetItemChecked(I)
                        Case 8 : .Label_DOStd_name = frmGraph.lstDisplay.GetItemChecked(I)
                        Case 9 : .Label_sections = frmGraph.lstDisplay.GetItemChecked(I)
                        Case 10 : .Display_flyovers = frmGraph.lstDisplay.GetItemChecked(I)
                        Case 11 : .Colored_background = frmGraph.lstDisplay.GetItemChecked(I)
                        Case 12 : .Monochrome_plots = frmGraph.lstDisplay.GetItemChecked(I)
                    End Select
                Next

                .AutoX = frmGraph.chkX.Checked
                ' CSng throws InvalidCastException on non-numeric text such as an empty box. In
                ' that case AutoX is already updated and the fields after it are not.
                .MinX = CSng(frmGraph.txtMinX.Text)
                .MaxX = CSng(frmGraph.txtMaxX.Text)
                .AutoY = frmGraph.chkY.Checked
                .MinY = CSng(frmGraph.txtMinY.Text)
                .MaxY = CSng(frmGraph.txtMaxY.Text)
                ' The footnote is copied as plain text with no checks.
                .Footnote = frmGraph.txtFootnote.Text

                'sync all chart properties and data menu checks
                chkCalData.Checked = .Display_calibration
                ' Only these three check boxes mirror GraphOptions. The other display flags exist
                ' only in the dialog.
                chkStdData.Checked = .Display_DO_standards
                chkReachNumbers.Checked = .Label_computed_number

                ' All three charts are redrawn so the new settings show on every tab, not only the
                ' visible one.
                Call DrawGraph(enumChart.chtData)
                Call DrawGraph(enumChart.chtCalibration)
                Call DrawGraph(enumChart.chtPartition)
            End If
        End With
    End Sub

    Private Sub TabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabMain.SelectedIndexChanged
        ' Entering the DO summary tab selects the first branch, or -1 when the branch list is
        ' empty.
        If TabMain.SelectedTab Is tpDOSummary Then
            cboBranch.SelectedIndex = IIf(cboBranch.Items.Count = 0, -1, 0)
        ElseIf TabMain.SelectedTab Is tpGraphs Then
            ' Each chart tab sets up the context menu for its own chart control when it is
            ' selected.
            SetupChartContextMenu(chtData, False, False)
        ElseIf TabMain.SelectedTab Is tpPartitions Then
            SetupChartContextMenu(chtPartition, False, False)
        ElseIf TabMain.SelectedTab Is tpCalibration Then
            SetupChartContextMenu(chtCalibration, False, False)
        End If
        ' The branch combo is disabled only while tab index 0 is selected.
        cboBranch.Enabled = TabMain.SelectedIndex <> 0
    End Sub

    ''' <summary>
    ''' Rebuilds fgDetails for the selected branch and category. It hides the grid, builds the
    ''' report into it, underlines marked cells, and shows it again. For the last category, the
    ''' custom report, it first saves the variable check states and makes room for the variable
    ''' list.
    ''' </summary>
    Private Sub FillTable()
        Dim nBranch As Integer
        Dim Rpt() As clsProject.enumReports
        Dim I As Integer
        Dim J As Integer

        Call HideChart()
        ' With no branch or no category selected, the method exits after hiding the chart and
        ' leaves the grid unchanged.
        If cboBranch.SelectedIndex = -1 Or cboCategoryTable.SelectedIndex = -1 Then Exit Sub
        If cboCategoryTable.SelectedIndex = cboCategoryTable.Items.Count - 1 Then 'Custom report
            For I = 0 To lstVariables.Items.Count - 1
                ' Each check state is stored as the string "True" or "False" under the report
                ' heading for variable index I. This relies on the list order matching
                ' enumReportVars.
                Call SaveSetting("GAEST", "CustomReportVars", ThisProject.GetReportHdg(CType(I, clsProject.enumReportVars)), IIf(lstVariables.GetItemChecked(I), "True", "False"))
            Next
            frameVariables.Visible = True
            With fgDetails
                ' Leaves room for the variable frame. For example, a parent width of 800, Left of
                ' 8 and frame width of 200 give 800 - 24 - 200 = 576.
                .Width = .Parent.Width - .Left * 3 - frameVariables.Width
                ' The grid stays hidden while BuildReport repopulates it and is shown at the end.
                .Visible = False
            End With
        Else
            frameVariables.Visible = False
            With fgDetails
                ' Without the frame the grid keeps an equal margin on each side, so 800 - 16 = 784
                ' in the same example.
                .Width = .Parent.Width - .Left * 2
                .Visible = False
            End With
        End If

        ' Index 0 is the entry Output labels "All Branches", so BuildReport receives 0 for that
        ' case.
        nBranch = cboBranch.SelectedIndex    'Values changed--all-branches option

        ' Maps combo index to report type: 0 is SegmentFinal, 1 NaturalConditions, 2
        ' RateCoefficients, 3 AmmoniaRpt, 4 DOResults and 5 Custom. The result is wrapped in a
        ' one-element array.
        Rpt = {CType(Choose(cboCategoryTable.SelectedIndex + 1, clsProject.enumReports.SegmentFinal, clsProject.enumReports.NaturalConditions, clsProject.enumReports.RateCoefficients, clsProject.enumReports.AmmoniaRpt, clsProject.enumReports.DOResults, clsProject.enumReports.Custom), clsProject.enumReports)}
        ' outputNone builds the report into the grid for on-screen display only.
        ThisProject.BuildReport(Rpt, fgDetails, modGaEst.enumOutput.outputNone, nBranch)

        'Format grid
        With fgDetails
            ' Creates an underline style from the grid's own font family and size.
            .Styles.Add("UL").Font = New Font(fgDetails.Font.FontFamily, fgDetails.Font.SizeInPoints, FontStyle.Underline, GraphicsUnit.Point)
            For I = 0 To .Rows.Count - 1
                For J = 0 To .Cols.Count - 1
                    ' Cells whose text starts with an underscore are the ones to underline.
                    If .Item(I, J) Like "_*" Then
                        Dim rngCell As CellRange
                        rngCell = .GetCellRange(I, J)
                        rngCell.Style = .Styles("UL")
                        ' Replace removes every underscore in the cell, not only the leading one.
                        ' For example, "_Seg_Name" becomes "SegName".
                        .Item(I, J) = CStr(.Item(I, J)).Replace("_", "")
                    End If
                Next
            Next
        End With
        fgDetails.Visible = True
    End Sub

    ''' <summary>
    ''' Rebuilds fgMatrix for the report chosen by the matrix combo's text. It then underlines
    ''' marked cells, sizes the columns, and fills the description box for that report.
    ''' </summary>
    Private Sub FillMatrix()
        Dim nBranch As Integer
        Dim Rpt As clsProject.enumReports
        Dim I As Integer
        Dim J As Integer

        Call HideChart()
        If cboBranch.SelectedIndex = -1 Or cboCategoryMatrix.SelectedIndex = -1 Then Exit Sub
        nBranch = cboBranch.SelectedIndex    'Values changed--all-branches option
        'BuildReport handles All branches but only if UI ensures it exists
        'so choose first branch in UI and use all branches value to
        'call build report

        If cboCategoryMatrix.Text Like "Section Transport*" Then
            ' Reports are matched by text prefix, so the combo wording must keep these beginnings.
            Rpt = clsProject.enumReports.SectionTransport
        ElseIf cboCategoryMatrix.Text Like "Segment Transport*" Then
            Rpt = clsProject.enumReports.SegmentTransport
        ElseIf cboCategoryMatrix.Text Like "Salinity*" Then
            Rpt = clsProject.enumReports.Salinity
        ElseIf cboCategoryMatrix.Text Like "Chloride*" Then
            Rpt = clsProject.enumReports.Chloride
        ElseIf cboCategoryMatrix.Text Like "NH3*" Then
            Rpt = clsProject.enumReports.NH3
        ElseIf cboCategoryMatrix.Text Like "Arbitrary*" Then 'previously "Non-conventional*"
            Rpt = clsProject.enumReports.Substance
        ElseIf cboCategoryMatrix.Text Like "CBODu *" Then
            ' The space in "CBODu *" keeps this test from matching "CBODu2" entries, which fall
            ' through to the next test.
            Rpt = clsProject.enumReports.CBOD
        ElseIf cboCategoryMatrix.Text Like "CBODu2*" Then
            Rpt = clsProject.enumReports.CBOD2
        ElseIf cboCategoryMatrix.Text Like "NBODu*" Then
            Rpt = clsProject.enumReports.NBOD
        ElseIf cboCategoryMatrix.Text Like "DO Deficit Comp*" Then
            Rpt = clsProject.enumReports.DODeficit
        ElseIf cboCategoryMatrix.Text Like "*Couplings*" Then
            ' The "DO Deficit Comp*" test comes before this one, so only couplings text reaches
            ' it.
            Rpt = clsProject.enumReports.DODeficitCouplings
        Else
            ' Text that matches none of the patterns stops here without rebuilding the grid.
            MessageBox.Show("Invalid report selected in FillMatrix")
            Exit Sub
        End If

        ' BuildReport takes an array, so the single report is wrapped in one.
        ThisProject.BuildReport({Rpt}, fgMatrix, modGaEst.enumOutput.outputNone, nBranch)

        'Format grid
        With fgMatrix
            .Styles.Add("UL").Font = New Font(fgMatrix.Font.FontFamily, fgMatrix.Font.SizeInPoints, FontStyle.Underline, GraphicsUnit.Point)
            '1. Underline header
            For I = 0 To .Rows.Count - 1
                For J = 0 To .Cols.Count - 1
                    ' Same underscore marking as in FillTable: the cell is restyled and all its
                    ' underscores are removed.
                    If .Item(I, J) Like "_*" Then
                        Dim rngCell As CellRange
                        rngCell = .GetCellRange(I, J)
                        rngCell.Style = .Styles("UL")
                        .Item(I, J) = CStr(.Item(I, J)).Replace("_", "")
                    End If
                Next
            Next
            ' Column 1 is sized on its own. Columns 2 to the last are then sized over all rows
            ' with SameSize, so they share one width. Column 0 is left as built.
            .AutoSizeCol(1)
            .AutoSizeCols(0, 2, .Rows.Count - 1, .Cols.Count - 1, 0, AutoSizeFlags.SameSize)
        End With

        'displays a brief description of the result end of matrix viewing
        Dim strDesc As String = "Under development..."
        ' Each report reached above has a case, so the placeholder text stays only if Rpt takes
        ' some other value.
        Select Case Rpt

            Case clsProject.enumReports.SectionTransport
                ' VB strings have no escape sequences, so "\n" is a literal backslash and n, which
                ' is turned into a line break when the text is displayed.
                strDesc = "Section Transport Parameters\n\nAlpha and Beta are finite element weights at boundaries of" & _
                          " each segment (i.e., upstream and downstream sections). In simple terms, weights are based on the relative" & _
                          " lengths of the upstream and downstream segments. To minimize the chance that solution will contain negative" & _
                          " concentrations, Alpha = 1 - E'/Q but not less than 0.5, and Beta = 1 - Alpha.\n\nCum. F.W. Flow, mgd, is the" & _
                          " cumulative freshwater flow for the section (Q in the above equation)\n\nEPrime is the Bulk Dispersion" & _
                          " Coefficient, E' = EA/(length1 + length2)/2 where E is the dispersion coefficient for the section, A is the" & _
                          " cross sectional area, and length1 and 2 are the upstream and downstream segment lengths"
            Case clsProject.enumReports.SegmentTransport
                strDesc = "Segment Transport Matrix\n\nThis is the (n x n) Transport Matrix where n is the number of model" & _
                          " segments. For a single-branch model, this is a tri-diagonal matrix. Only the diagonal terms include" & _
                          " reaction rates in the form: Vk (segment volume times reaction rate).\n\nThis can be thought of as" & _
                          " 'internal' sources and sinks. This matrix is used to solve the system of linear equations and it" & _
                          " contains only known data (Alpha and Beta weights, freshwater flows, dispersion coefficients, k rates, and" & _
                          " segment volumes.\n\nThe solution vector is computed by inversing this matrix and multiplying it by the" & _
                          " Loading vector associated with each constituent."
            ' The constituent reports share one description. The inner Select Case only sets the
            ' name that goes in front of it.
            Case clsProject.enumReports.CBOD, clsProject.enumReports.CBOD2, clsProject.enumReports.DODeficit, clsProject.enumReports.NBOD, _
                 clsProject.enumReports.Salinity, clsProject.enumReports.Chloride, clsProject.enumReports.NH3, clsProject.enumReports.Substance
                '9-30-05 Add new 4 constituents (sal/cl/nh3/arbitrary)
                Select Case Rpt
                    Case clsProject.enumReports.Salinity
                        strDesc = "Salinity"
                    Case clsProject.enumReports.Chloride
                        strDesc = "Chloride"
                    Case clsProject.enumReports.NH3
                        strDesc = "NH3"
                    Case clsProject.enumReports.Substance
                        strDesc = "Arbitrary Substance"
                    Case clsProject.enumReports.CBOD
                        strDesc = "CBODu"
                    Case clsProject.enumReports.CBOD2
                        strDesc = "CBODu2"
                    Case clsProject.enumReports.NBOD
                        strDesc = "NBODu"
                    Case clsProject.enumReports.DODeficit
                        strDesc = "DO Deficit"
                End Select
                ' For example, Salinity gives "Salinity Computations and Results" followed by the
                ' shared explanation.
                strDesc = strDesc & " Computations and Results\n\nThe columns represent the computed concentration in each" & _
                          " segment, the Vk (volume times k rate) used in the diagonal of the Segment Transport Matrix, and the" & _
                          " Loading Vector, also known as a Forcing Function.\n\nEach item of the Loading Vector contains the sum" & _
                          " of all 'external' loads added to the segment from waste discharges, marshes, SOD, Net P/R, and natural" & _
                          " and mechanical reaeration."
            Case clsProject.enumReports.DODeficitCouplings
                strDesc = "DO Deficit Couplings\n\nThis table shows each of the separate DO Deficit loadings for each segment." & _
                          " It allows you to see the partition of internal deficit loading caused by the decay of non-conservative" & _
                          " substances as well as SOD and Net P/R.\n\n'Vks' is Volume x k Rate x Concentration, and it represents" & _
                          " deficit loading by each mechanism (decay of CBOD, SOD, etc.). "
        End Select
        ' Converts each literal "\n" to vbNewLine, so the double markers become blank lines
        ' between paragraphs.
        txtMatrixDesc.Text = strDesc.Replace("\n", vbNewLine)
        ' The grid is shown only after the description has been set.
        fgMatrix.Visible = True
    End Sub
End Class
