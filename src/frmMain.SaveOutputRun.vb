' Handles the main form's saving, closing, output, model runs and report menus for the loaded set
' of project versions. The methods share the Project array, NumProjects, ThisProject, FileName and
' colfrmReport. SaveIfModified gates CloseFile by reading every version's Modified flag, which the
' handlers wired by SetupEventHandler set on ThisProject as the user edits. SaveForm is called
' before saving, output, calculation and single-report menus so the form's current values reach
' the project first. RunModel relies on CalcModel to recalculate every version in turn. Each
' report window it or ShowPartition opens stays in colfrmReport until CloseReportForms closes it.
Imports System.Drawing.Printing
Imports C1.Win.FlexGrid
Imports C1.Win.FlexChart

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the caller may go on to discard or replace the loaded projects; the
    ''' Yes/No/Cancel prompt appears only if at least one project version is marked modified.
    ''' </summary>
    Private Function SaveIfModified() As Boolean
        Dim MayContinue As Boolean

        Try
            ' An open cell editor is a child of its grid, so finishing the edit first commits the
            ' pending cell value before the Modified flags below are read.
            If ActiveControl IsNot Nothing AndAlso TypeOf ActiveControl.Parent Is MyFlexGrid Then
                CType(ActiveControl.Parent, MyFlexGrid).FinishEditing()
            End If
            Dim AnyModified As Boolean = False
            With Project
                ' Every version in Project is checked, not only ThisProject, so a change in any
                ' version triggers the prompt; with NumProjects = 0 the loop is skipped and the
                ' caller may go on.
                For ProjNum As Integer = 0 To NumProjects - 1
                    If Project(ProjNum).ProjectData.Modified Then AnyModified = True
                Next
            End With

            ' MayContinue is True when the caller may go on (Yes saves first, No discards) and
            ' False only when the user picks Cancel.
            If AnyModified Then
                ' Some projects have been modified and need to be saved
                Select Case MessageBox.Show("The contents of the project have changed." & vbCr & vbCr & "Do you want to save the changes?", "GaEst", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Case Windows.Forms.DialogResult.Yes
                        ' SaveFile falls back to SaveFileAs when no file name is set; MayContinue
                        ' is still set True afterwards whether or not that dialog wrote a file.
                        SaveFile()
                        MayContinue = True
                    Case Windows.Forms.DialogResult.No
                        MayContinue = True
                    Case Windows.Forms.DialogResult.Cancel
                        MayContinue = False
                End Select
            Else
                MayContinue = True
            End If
            Return MayContinue
        Catch ex As Exception
            ErrorMsg("", ex)
            ' After an error the caller does not proceed, as if the user had picked Cancel.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves to the current FileName in the native format and the version picked in cboVersion, or
    ''' asks for a name when none is set; the status text and cursor are reset on both paths.
    ''' </summary>
    Private Sub SaveFile()
        Me.Cursor = Cursors.WaitCursor
        ' SaveForm pushes form values into the project before either path writes it.
        SaveForm()
        If FileName = "" Then
            SaveFileAs()
        Else
            WriteProgress(0, 100, "", Me)
            ' The file goes on the recent-files list only when WriteProject reports success;
            ' FileName is already set, so nothing else changes.
            If WriteProject(FileName, False, cboVersion.SelectedIndex) Then
                Call mru.AddFile(FileName)
            End If
            WriteProgress(100, 100, "", Nothing)
        End If
        StatusBarPanelText.Text = ""
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Offers four save formats; FilterIndex is 1-based, so 1 is the native .est format, 2 the DOS
    ''' .est format, 3 calibration data and 4 DO standards data.
    ''' </summary>
    Private Sub SaveFileAs()
        With SaveFileDialog
            .DefaultExt = "EST"
            .Filter = "GaEst Model Files (*.est)|*.est|DOS GaEst Version 2.12 Files (*.est)|*.est|Field Calibration Files (*.cal)|*.cal|DO Standards Files (*.std)|*.std"
            .AddExtension = True
            .ValidateNames = True
            ' The dialog starts in the folder of the current file when one is loaded.
            If FileName <> "" Then
                .InitialDirectory = System.IO.Path.GetDirectoryName(FileName)
            End If
            If .ShowDialog = DialogResult.OK Then
                SaveForm()
                WriteProgress(0, 100, "", Me)
                Select Case .FilterIndex
                    Case 1  ' est
                        If WriteProject(.FileName, False, cboVersion.SelectedIndex) Then
                            mru.AddFile(.FileName)
                            ' Only the native format makes the written file the current FileName;
                            ' the DOS, calibration and standards exports leave FileName, and so
                            ' the title set below, unchanged.
                            FileName = .FileName
                        End If
                    Case 2  ' DOS est
                        ' The DOS format is written with version index 0 instead of the cboVersion
                        ' selection.
                        If WriteProject(.FileName, True, 0) Then
                            mru.AddFile(.FileName)
                        End If
                    Case 3  ' cal
                        ' Calibration and standards exports write from ThisProject alone and do
                        ' not add the file to the recent-files list.
                        ThisProject.WriteCalibrationData(.FileName)
                    Case 4  ' std
                        ThisProject.WriteStdData(.FileName, False)
                End Select
                WriteProgress(100, 100, "", Nothing)
                Me.Text = "Georgia Estuary Editor - " & FileName
                StatusBarPanelText.Text = ""
            End If
        End With
    End Sub

    ''' <summary>
    ''' Closes and disposes each open report window, then replaces colfrmReport with an empty
    ''' collection so no references to the disposed forms remain.
    ''' </summary>
    Private Sub CloseReportForms()
        For Each frm As Form In colfrmReport
            frm.Close()
            frm.Dispose()
        Next
        colfrmReport = New Microsoft.VisualBasic.Collection
    End Sub

    Private Sub CloseFile()
        ' Nothing is cleared if the user cancels the save prompt or SaveIfModified hits an error.
        If SaveIfModified() Then
            CloseReportForms()
            FileName = ""
            NumProjects = 0
            Project = Nothing
            ' The Other Project Files list belongs to the project file, not to each version.
            NumOtherProjectFiles = 0
            ' ReDim leaves one slot at index 0; the loop in Output reads indices 1 to
            ' NumOtherProjectFiles, so with the count at 0 the list reads as empty.
            ReDim OtherProjectFiles(0)
            cboVersion.Items.Clear()
            Me.Text = "Georgia Estuary Editor"
            StatusBarPanelText.Text = "Select File|Open to open an existing project or Model|Create/Build to create a new one."
            EnableMenus(False)
        End If
    End Sub

    ''' <summary>
    ''' Shows the defaults dialog modally and disposes it once it closes.
    ''' </summary>
    Private Sub ModelDefaults()
        Dim frm As frmDefaults
        frm = New frmDefaults
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Builds printed, previewed, file or Excel output from the main tabs: TabMain index 0 is the
    ''' model description, 1 the switches and settings, 2 the branch grids, 3 the network diagram
    ''' and 4 the longitudinal profile. With optAllTabs checked every section is collected into one
    ''' frmPrint, except that the profile charts also need chkAllGraphs; otherwise only the selected
    ''' tab is.
    ''' </summary>
    Private Sub Output(ByVal outputTo As enumOutput)
        SaveForm()
        Dim frmPOptions As New frmPrintOptions
        frmPOptions.OutputTo = outputTo
        ' Tab 2 holds the branch grids, so its title is taken from the inner TabBranch tab instead
        ' of the outer tab.
        frmPOptions.IsGrid = (TabMain.SelectedIndex = 2)
        frmPOptions.TabName = CStr(IIf(TabMain.SelectedIndex = 2, TabBranch.SelectedTab.Text, TabMain.SelectedTab.Text))
        ' Cancelling the options dialog leaves before anything is built or TabMain is hidden.
        If frmPOptions.ShowDialog(Me) = DialogResult.Cancel Then frmPOptions.Dispose() : Exit Sub
        ' The options dialog may change the destination, so its value replaces the argument.
        outputTo = frmPOptions.OutputTo

        Dim frmP As New frmPrint
        frmP.Initialize(True)
        ' TabMain stays hidden while grids and charts are captured and is shown again before
        ' printing.
        TabMain.Visible = False

        ' Model Name and Description

        If TabMain.SelectedIndex = 0 Or frmPOptions.optAllTabs.Checked Then
            With ThisProject.ProjectData
                ' Each entry is written as "~label:~value|"; the three extra description lines get
                ' empty labels, so they follow the Description row without a label of their own.
                frmP.AddGridContents("Model Name and Description", _
                    String.Format("~Model Name:~{0}|~Description:~{1}|~~{2}|~~{3}|~~{4}|~Comments:~{5}|~Segments:~{6}|~Branches:~{7}|", _
                    .Name, .Description(0), .Description(1), .Description(2), .Description(3), .Comments, .NumSegments, .NumBranches), 11, 8, 0)
            End With
        End If

        ' Program Switches List
        If TabMain.SelectedIndex = 1 Or frmPOptions.optAllTabs.Checked Then
            With ThisProject.ProjectData
                frmP.AddGridContents("Program Switches", String.Format(
                    "~Calculate CBOD2:~{5}|~Calculate SOD:~{0}|~Calculate Net P/R:~{1}|~Calculate NH3:~{2}|~Calculate Arbitrary Substance:~{3}: {4}",
                    OnOff(.SODFlag), OnOff(.NetPRFlag), OnOff(.ToxicFlag), OnOff(.Substance.Flag), .Substance.Name, OnOff(.CBOD2Flag)), 6, 3, 0)
                frmP.AddGridContents("DO Standards", String.Format(
                    "~Method Used:~{0}|~Fixed Minimum DO:~{1} (mg/L)|~DO Standard Note:~{2}|",
                    clsProject.DOStdDesc(.DOStd.DOStdType), .DOStd.MinDO, .DOStd.Notes), 3, 3, 0)
                frmP.AddGridContents("DO Saturation Equation", String.Format(
                    "~Equation Used:~{0}|~Based On:~{1}|~Salinity/Chloride Conversion:~{2}",
                    clsProject.DOSatEqnDesc(.DOSatEqn), clsProject.DOSatBasisDesc(.DOSatBasis), clsProject.SalConvDesc(.SalConv.SalConvType) & IIf(.SalConv.SalConvType = clsProject.enumSalConv.scSiteSpecific, " (A=" & .SalConv.Coefficient.ToString("0.000") & ", B=" & .SalConv.Exponent.ToString("0.000") & ")", "")), 4, 3, 0)
                frmP.AddGridContents("Unionized Ammonia Criteria", String.Format(
                    "~Criteria Used:~{0}",
                    clsProject.NH3CritDesc(.NH3Crit.NH3CritType) & IIf(.NH3Crit.NH3CritType = clsProject.enumNH3Crit.SiteSpecific, " (CMC=" & .NH3Crit.CMC.ToString("0.000") & ", CCC=" & .NH3Crit.CCC.ToString("0.000") & ")", "")), 2, 3, 0)
                frmP.AddGridContents("Downstream River Mile", String.Format(
                    "~River Mile:~{0} mi.|",
                    .DSBoundary.RMile), 2, 3, 0)
                Dim s As String = ""
                ' Other project files are 1-based; with none the text becomes "~None" and the row
                ' count passed is Max(1, 0) = 1.
                For i As Integer = 1 To NumOtherProjectFiles
                    s &= "~" & OtherProjectFiles(i) & "|"
                Next
                If s = "" Then s = "~None"
                frmP.AddGridContents("Other Project Files", s, Max(1, NumOtherProjectFiles), 2, 0)
            End With
            ' These grids are taken straight from their controls, passing 1 where SendGrid passes
            ' its ColShift.
            frmP.AddGridContents("Rate Thetas", fgKinetics, 1, False)
            frmP.AddGridContents("Scale Factors", fgScaleFactors, 1, False)
        End If

        ' General, Upstream, Segments, Sections, Marshes, WTFs, Calibration, Kinetics grids
        If TabMain.SelectedIndex = 2 Or frmPOptions.optAllTabs.Checked Then
            ' Indices 0 to 8 match the nine TabBranch tabs, and Choose(i + 1, ...) picks the title
            ' and grid for each; the downstream boundary grid shares tab 1 and is sent right after
            ' the upstream one.
            For i As Integer = 0 To 8
                If TabBranch.SelectedIndex = i Or frmPOptions.optAllTabs.Checked Then
                    ' Every category combo chosen here is Nothing, so SendGrid adds each grid once
                    ' under its plain title; AllCategories is True unless the "this grid only"
                    ' option is checked.
                    SendGrid(CType(Choose(i + 1, "Branches", "Upstream Boundary", "Segments", "Sections", "Marsh Loads", "Waste Discharges", "O2 Injection", "Calibration", "Standards"), String), _
                      CType(Choose(i + 1, fgGeneral, fgUSBoundary, fgSegments, fgSections, fgTribs, fgWTFs, fgO2, fgCalibration, fgStandards), MyFlexGrid), frmP, _
                      Not CBool(frmPOptions.optThisGrid.Checked), CType(Choose(i + 1, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing), System.Windows.Forms.ComboBox))
                    If i = 1 Then
                        SendGrid("Downstream Boundary", fgDSBoundary, frmP, Not CBool(frmPOptions.optThisGrid.Checked), Nothing)
                    End If
                End If
            Next
        End If

        ' Network diagram
        If TabMain.SelectedIndex = 3 Or frmPOptions.optAllTabs.Checked Then
            ' DrawNetwork runs first for the form's own picture, whose image height sizes the
            ' off-screen PictureBox; its width is eight default print-grid columns.
            DrawNetwork()
            Dim pic As New PictureBox
            pic.Width = frmP.fgPrint.Cols.DefaultSize * 8
            pic.Height = picNetwork.Image.Height
            ' The segment-property text selects a branch or segment number: "Branch
            ' 3".Substring(6) is " 3" and Val gives 3, "Segment 12".Substring(7) is " 12" giving
            ' 12, and any other text gives 0 for both.
            ThisProject.DrawNetwork(pic, vsNetwork, chkSegmentName.Checked, CInt(If(cboSegmentProp.Text Like "Branch*", Val(cboSegmentProp.Text.Substring(6)), 0)), CInt(If(cboSegmentProp.Text Like "Segment*", Val(cboSegmentProp.Text.Substring(7)), 0)))
            If frmPOptions.optAllTabs.Checked Then
                frmP.AddImage(pic.Image, "Network Diagram")
            Else
                ' Outputting only this tab closes frmP and sets it to Nothing, which skips the
                ' shared Print step at the end; the diagram goes straight to the chosen
                ' destination.
                frmP.Close()
                frmP = Nothing
                Select Case outputTo
                    Case enumOutput.outputExcel
                        Dim xls As New clsExcel
                        xls.AddSheet("Network Diagram")
                        ' The image reaches Excel through the clipboard, replacing whatever the
                        ' clipboard held.
                        Clipboard.SetDataObject(pic.Image)
                        xls.PasteToSheet(False)
                        xls.Save(frmPOptions.FileName)
                        xls.Close()
                    Case enumOutput.outputPreview
                        PrintNetwork(True)
                    Case enumOutput.outputPrint
                        PrintNetwork(False)
                    Case enumOutput.outputFile
                        MessageBox.Show("Cannot send network diagram to a text file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Select
            End If
        End If

        ' Longitudinal Profile
        If TabMain.SelectedIndex = 4 Or (frmPOptions.optAllTabs.Checked And frmPOptions.chkAllGraphs.Checked = True) Then
            ' Output for this chart alone bypasses frmP the same way as the network diagram;
            ' text-file output is refused for charts.
            If frmPOptions.optThisGrid.Checked Then
                frmP.Close()
                frmP = Nothing
                Select Case outputTo
                    Case enumOutput.outputExcel
                        Dim xls As New clsExcel
                        xls.ExportC1Chart(chtProfile, FontScaleFactor, "", lyrProfile)
                        xls.Close()
                    Case enumOutput.outputPreview
                        PrintChart(chtProfile, True)
                    Case enumOutput.outputPrint
                        PrintChart(chtProfile, False)
                    Case enumOutput.outputFile
                        MessageBox.Show("Cannot send chart image to a text file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Select
            Else
                Dim xls As clsExcel
                ' The Excel object is created only for Excel output, and the loop and the Close
                ' below use the same test before touching it.
                If outputTo = enumOutput.outputExcel Then xls = New clsExcel
                ' Each profile category is selected in turn before chtProfile is captured, so one
                ' image or sheet is produced per category; afterwards the first category is left
                ' selected, not the one selected before.
                For i As Integer = 0 To cboProfileCat.Items.Count - 1
                    cboProfileCat.SelectedIndex = i
                    If outputTo = enumOutput.outputExcel Then
                        xls.ExportC1Chart(chtProfile, FontScaleFactor, "Longitudinal Profile--" & cboProfileCat.Text, lyrProfile)
                    Else
                        frmP.AddImage(chtProfile, "Longitudinal Profile--" & cboProfileCat.Text)
                    End If
                Next
                If outputTo = enumOutput.outputExcel Then xls.Close()
                cboProfileCat.SelectedIndex = 0
            End If
        End If

        TabMain.Visible = True
        ' frmP is Nothing only when a single network or profile output was already sent, so this
        ' prints everything else that was collected.
        If Not frmP Is Nothing Then
            frmP.Print(outputTo)
            frmP.Close()
            frmP.Dispose()
            frmP = Nothing
        End If
        frmPOptions.Dispose()
        frmPOptions = Nothing
    End Sub

    ''' <summary>
    ''' Adds a grid to frm once, titled "Title--category" when a combo is given, or once per
    ''' category by stepping the combo through its items.
    ''' </summary>
    Private Sub SendGrid(ByVal Title As String, ByVal fg As MyFlexGrid, ByVal frm As frmPrint, ByVal AllCategories As Boolean, ByVal cboCategory As System.Windows.Forms.ComboBox, Optional ByVal ColShift As Integer = 0)
        If AllCategories And Not cboCategory Is Nothing Then
            ' The loop stops at Count - 2, so the last combo item is never exported on its own;
            ' the combo is then reset to its first item.
            For i As Integer = 0 To cboCategory.Items.Count - 2
                Dim sTitle As String
                cboCategory.SelectedIndex = i
                sTitle = Title & "--" & cboCategory.Text
                frm.AddGridContents(sTitle, fg, ColShift, False)
            Next
            cboCategory.SelectedIndex = 0
        Else
            If Not cboCategory Is Nothing Then Title &= "--" & cboCategory.Text
            frm.AddGridContents(Title, fg, ColShift, False)
        End If
    End Sub

    ''' <summary>
    ''' Recalculates every project version in order and returns False as soon as one is cancelled,
    ''' has a segment length of zero or less, or raises an error; otherwise it re-points ThisProject
    ''' to the cboVersion selection and returns True.
    ''' </summary>
    Private Function CalcModel() As Boolean
        Try
            ' The snapshot is taken before SaveForm, so LastProjectData holds ThisProject's values
            ' from before the form's current edits are written.
            ThisProject.LastProjectData = ThisProject.ProjectData.Copy
            SaveForm()
            With Project
                For ProjVersion As Integer = 0 To NumProjects - 1
                    Dim proj As clsProject
                    proj = Project(ProjVersion)
                    If proj.CalcProcess(False) Then
                        Dim PD As clsProject.structProject
                        PD = proj.ProjectData
                        ' check for weird segment lengths
                        With PD
                            ' Segments are 1-based; the first segment with a length of zero or
                            ' less stops the run with a warning naming the version and segment.
                            For i As Integer = 1 To .NumSegments
                                Dim s As clsProject.structSegment
                                s = .Segment(i)
                                If s.Length <= 0# Then
                                    MessageBox.Show("Segment lengths have inappropriate values in " & _
                                        "the project version named " & Project(ProjVersion).ProjectData.Name & " at Segment " & i & ". " & s.USSection.Name & ": " & _
                                        "This may be because you loaded a legacy file or inserted one or more " & _
                                        "Segments and failed to set the stream Segment lengths to appropriate values." & _
                                        "You must reset these to non-zero values before performing a simulation.", _
                                        "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    ' Exit Function returns the Boolean default, False, so the
                                    ' caller treats this like a cancelled run and later versions
                                    ' are not calculated.
                                    Exit Function
                                End If
                            Next
                        End With
                        ' get and print the results
                        If proj.CalcRun() Then
                            proj.CalcDoStd()
                        Else
                            ' it was cancelled
                            Return False
                        End If
                    Else
                        ' it was cancelled
                        Return False
                    End If
                Next
                ' ThisProject is re-pointed to the selected version after all versions are
                ' calculated, so later code works on that version's object.
                ThisProject = Project(cboVersion.SelectedIndex)
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
        ' Only a run with no caught error reaches this point and returns True.
        Return True

    End Function

    ''' <summary>
    ''' Runs the model, shows the error list unless suppressed, and opens a report window for the
    ''' selected version, on tab 5 when ShowPartition is True.
    ''' </summary>
    Private Sub RunModel(Optional ByVal ShowPartition As Boolean = False)
        Dim frmR As frmReport
        ' Before the first run LastProjectData is seeded from the current data; CalcModel then
        ' takes the snapshot again.
        If ThisProject.NumPriorRuns = 0 Then
            ThisProject.LastProjectData = ThisProject.ProjectData.Copy
        End If
        If CalcModel() Then
            ' NumPriorRuns counts successful calculations and is raised before the error list is
            ' shown, so answering No there still counts the run.
            ThisProject.NumPriorRuns += 1
            ' The error list is skipped when suppressed or when its trimmed text starts with
            ' "Maximum ".
            If Not SuppressErrorList And Not Trim(ThisProject.GetErrorList()) Like "Maximum *" Then
                Dim frm As New frmErrors
                frm.txtErrors.Text = ThisProject.GetErrorList()
                If frm.ShowDialog(Me) = DialogResult.No Then
                    frm.Dispose()
                    Exit Sub
                End If
                ' SuppressErrorList keeps the suppress choice for every later run made from this form.
                SuppressErrorList = frm.chkSuppress.Checked
                frm.Dispose()
                frm = Nothing
            End If
            frmR = New frmReport
            With frmR
                .ThisProjectNum = cboVersion.SelectedIndex
                If ShowPartition Then .TabMain.SelectedIndex = 5
                .Show()
            End With
            ' Keeping the report in colfrmReport lets CloseReportForms close it when the project
            ' is closed.
            colfrmReport.Add(frmR)
        End If
    End Sub

    Private Sub ShowPartition()
        Dim frmR As frmReport
        ' The partition compares the last two runs, so with fewer than two prior runs the user is
        ' offered a run; otherwise the report opens straight on tab 5.
        If ThisProject.NumPriorRuns < 2 Then
            Dim s As String
            s = "The current partition is a comparison of the prior two model runs. "
            If ThisProject.NumPriorRuns = 0 Then
                s &= "Because you have not yet made any model runs for this version, the current partition cannot be displayed." & vbCr & vbCr & "Do you want to run the model now? If you do, the partition results will not be very meaningful because the prior model run results will appear as all zeros."
            Else
                s &= "At this time only one run has been calculated for this model version so the current partition cannot be displayed." & vbCr & vbCr & "Do you want to run the model now so that a partition can be computed and displayed?"
            End If
            If MessageBox.Show(s, "Display Current Partition", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                ' RunModel(True) opens the report on the partition tab even when this run brings
                ' NumPriorRuns only from 0 to 1.
                RunModel(True)
            End If
        Else
            frmR = New frmReport
            frmR.ThisProjectNum = cboVersion.SelectedIndex
            With frmR
                .TabMain.SelectedIndex = 5
                .Show()
            End With
            colfrmReport.Add(frmR)
        End If
    End Sub


    Private Sub mnuRptOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msReportsOptions.Click
        Dim frm As New frmReportOptions
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Lists nine input reports, restoring each checkbox from the "Input &lt;name&gt;" setting
    ''' under GAEST/Reports (default False), and on OK saves the choices back.
    ''' </summary>
    Private Sub mnuRptMult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msReportsMultiple.Click
        Dim frm As New frmMultipleReports
        With frm
            Dim s(8) As String
            Dim lst As CheckedListBox
            s(0) = "General Settings"
            s(1) = "Branches & Boundaries"
            s(2) = "Estuary Geometry"
            s(3) = "Instream Water Quality & Rates"
            s(4) = "Decay Rates at 20C"
            s(5) = "Marsh Flows"
            s(6) = "Marsh Loadings"
            s(7) = "Waste Treatment Facilities"
            s(8) = "Oxygen Injection Facilities"
            lst = .lstReports
            ' The order of s must match the Choose lists below, since item index i maps to the
            ' report type at position i + 1.
            For i As Integer = 0 To s.Length - 1
                lst.Items.Add(s(i), CBool(GetSetting("GAEST", "Reports", "Input " & s(i), CStr(False))))
            Next
            If .ShowDialog(Me) = DialogResult.OK Then
                Dim fg As New MyFlexGrid
                Dim l As CheckedListBox
                l = frm.lstReports
                If frm.chkCombine.Checked Then
                    ' Combined output sends every checked report to one BuildReport call, so items
                    ' 0 and 3 checked give rpts = {GeneralInput, WaterQualityInput}; with nothing
                    ' checked the upper bound is -1 and the array is empty.
                    Dim rpts(l.CheckedItems.Count - 1) As clsProject.enumReports
                    Dim j As Integer = 0
                    For i As Integer = 0 To l.Items.Count - 1
                        SaveSetting("GAEST", "Reports", "Input " & l.Items.Item(i), CStr(l.GetItemChecked(i)))
                        If l.GetItemChecked(i) Then
                            rpts(j) = CInt(Choose(i + 1, clsProject.enumReports.GeneralInput, clsProject.enumReports.BranchInput, _
                                clsProject.enumReports.GeometryInput, clsProject.enumReports.WaterQualityInput, _
                                clsProject.enumReports.DecayInput, clsProject.enumReports.MarshFlowInput, _
                                clsProject.enumReports.MarshLoadInput, clsProject.enumReports.WTFInput, _
                                clsProject.enumReports.O2InjInput))
                            j += 1
                        End If
                    Next
                    ThisProject.BuildReport(rpts, fg, OutputTo, 0)
                Else
                    ' Separate output reuses a one-element array, calling BuildReport once per
                    ' checked item with rpts(0) overwritten each time and the same grid fg.
                    Dim rpts((0)) As clsProject.enumReports
                    For i As Integer = 0 To l.Items.Count - 1
                        SaveSetting("GAEST", "Reports", "Input " & l.Items.Item(i), CStr(l.GetItemChecked(i)))
                        If l.GetItemChecked(i) Then
                            rpts(0) = CInt(Choose(i + 1, clsProject.enumReports.GeneralInput, clsProject.enumReports.BranchInput, _
                                clsProject.enumReports.GeometryInput, clsProject.enumReports.WaterQualityInput, _
                                clsProject.enumReports.DecayInput, clsProject.enumReports.MarshFlowInput, _
                                clsProject.enumReports.MarshLoadInput, clsProject.enumReports.WTFInput, _
                                clsProject.enumReports.O2InjInput))
                            ThisProject.BuildReport(rpts, fg, OutputTo, 0)
                        End If
                    Next
                End If
            End If
        End With
        frm.Dispose()
        frm = Nothing
    End Sub

    ''' <summary>
    ''' One handler serves every report menu item; the clicked item's text is compared with each
    ''' item's text to pick the report type, and the destination comes from the "Output" setting
    ''' under GAEST/Reports, default 0.
    ''' </summary>
    Private Sub mnuRpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msReportsGeneral.Click, msReportsBranch.Click, msReportsGeometry.Click, msReportsWaterQuality.Click, msReportsDecay.Click, msReportsMarshFlows.Click, msReportsMarshLoads.Click, msReportsWTFs.Click, msReportsO2Inj.Click, msReportsAll.Click
        Dim [type] As clsProject.enumReports
        SaveForm()
        Dim f As New MyFlexGrid
        ' If two items had the same text, the first matching Case would win.
        Select Case CType(CType(sender, ToolStripMenuItem).Text, String)
            Case msReportsGeneral.Text
                [type] = clsProject.enumReports.GeneralInput
            Case msReportsBranch.Text
                [type] = clsProject.enumReports.BranchInput
            Case msReportsGeometry.Text
                [type] = clsProject.enumReports.GeometryInput
            Case msReportsWaterQuality.Text
                [type] = clsProject.enumReports.WaterQualityInput
            Case msReportsMarshFlows.Text
                [type] = clsProject.enumReports.MarshFlowInput
            Case msReportsMarshLoads.Text
                [type] = clsProject.enumReports.MarshLoadInput
            Case msReportsWTFs.Text
                [type] = clsProject.enumReports.WTFInput
            Case msReportsO2Inj.Text
                [type] = clsProject.enumReports.O2InjInput
            Case msReportsDecay.Text
                [type] = clsProject.enumReports.DecayInput
            Case msReportsAll.Text
                [type] = clsProject.enumReports.AllDataInput
        End Select
        ThisProject.BuildReport(New clsProject.enumReports() {[type]}, f, CType(GetSetting("GAEST", "Reports", "Output", CStr(0)), enumOutput), 0)
    End Sub

    ''' <summary>
    ''' Walks ctrl and all nested child controls recursively, attaching the handlers below so edits
    ''' mark ThisProject modified and clear the ErrorProvider message; calling it twice on the same
    ''' controls would attach each handler twice.
    ''' </summary>
    Private Sub SetupEventHandler(ByVal ctrl As Control)

        If TypeOf ctrl Is TextBox Then
            AddHandler ctrl.KeyPress, AddressOf Controls_KeyPress
            AddHandler ctrl.Validated, AddressOf Controls_Validated
        End If
        If TypeOf ctrl Is MyFlexGrid Then
            AddHandler CType(ctrl, MyFlexGrid).AfterEdit, AddressOf Controls_AfterEdit
            AddHandler ctrl.Validated, AddressOf Controls_Validated
        End If

        ' Radio buttons, check boxes and the two reset buttons mark the project modified on any
        ' click, even if the value ends unchanged.
        If TypeOf ctrl Is RadioButton Or TypeOf ctrl Is CheckBox Or _
            ctrl Is btnResetAll Or ctrl Is btnReset Then
            AddHandler ctrl.Click, AddressOf Controls_Click
        End If

        For Each c As Control In ctrl.Controls
            SetupEventHandler(c)
        Next

    End Sub

    Private Sub Controls_Validated(ByVal sender As Object, ByVal e As EventArgs)
        ' Control passed Validation event handler - clear error message
        ErrorProvider.SetError(sender, "")
    End Sub

    Private Sub Controls_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Control passed KeyPress event handler - clear error message and project has been modified, need save
        ErrorProvider.SetError(sender, "")
        ' Any character key marks the project modified, even when the text ends up the same.
        ThisProject.ProjectData.Modified = True
    End Sub

    Private Sub Controls_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Control passed Click event handler - project has been modified, need save
        ThisProject.ProjectData.Modified = True
    End Sub

    Private Sub Controls_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        ' Control passed AfterEdit event handler - clear error message and project has been modified, need save
        ErrorProvider.SetError(sender, "")
        ' Only ThisProject is flagged, while SaveIfModified checks every version.
        ThisProject.ProjectData.Modified = True
    End Sub

End Class
