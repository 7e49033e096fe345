' Sets up the main window for a session and handles its window-level events. Initialize restores
' the saved window position, the recent-file list, page margins and help paths, then opens any
' project named on the command line and fills the version list. EnableMenus switches the watermark
' panel, menus and toolbar between the no-project and project-open states. The tab, version and
' branch handlers share one order of steps: SaveForm, SaveProperties or SaveBranch first writes
' the controls back into ThisProject, and only then LoadForm, LoadProperties or LoadBranch refills
' the controls from it. The branch and segment edit handlers wrap a modal dialog in the same
' save-then-reload order, and closing can be cancelled by SaveIfModified before the settings are
' written back.
Imports System.ComponentModel
Imports C1.Win.Chart
Imports C1.Win.Chart.Annotation
Imports System.Drawing.Printing
Imports C1.Win.FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates colfrmReport, mru, PageSettings and PrinterSettings, which later handlers rely on,
    ''' so it has to run before any project is opened; frmMain_Closed saves mru and PageSettings
    ''' again.
    ''' </summary>
    Friend Sub Initialize()
        colfrmReport = New Collection
        GetWindowPos("GAEST", Me)
        ' Centres the watermark in the client area: with a client height of 600 and a panel height
        ' of 200, Top becomes (600 - 200) / 2 = 200.
        pnlWatermark.Top = (ClientSize.Height - pnlWatermark.Height) / 2
        pnlWatermark.Left = (ClientSize.Width - pnlWatermark.Width) / 2

        ' setup mru list using msFileMRU as the base menu item 
        mru = New clsMruStripMenu(msFileMru, AddressOf mnuFileMRU_Click, "Software\VB and VBA Program Settings\GaEst", 9)

        ' initialize global page and printer setting objects
        PageSettings = New PageSettings()
        PrinterSettings = New PrinterSettings()

        ' read custom page setup parameters
        With PageSettings
            ' Margins are in hundredths of an inch, so the defaults give half an inch on three
            ' sides and one inch at the bottom; Val turns the stored text back into a number.
            .Margins.Left = Val(GetSetting("GAEST", "PageSettings", "Left", 50))
            .Margins.Right = Val(GetSetting("GAEST", "PageSettings", "Right", 50))
            .Margins.Top = Val(GetSetting("GAEST", "PageSettings", "Top", 50))
            .Margins.Bottom = Val(GetSetting("GAEST", "PageSettings", "Bottom", 100))
            ' GetSetting returns text, so the stored "True" or "False" is converted to Boolean on
            ' assignment.
            .Landscape = GetSetting("GAEST", "PageSettings", "Landscape", False)
        End With

        OutputTo = GetSetting("GAEST", "Reports", "Output", 0)

        'Replace \t with tab characeters in the help menu
        For Each mnuitem As ToolStripItem In msHelp.DropDownItems
            ' VB strings have no escape sequences, so the designer text holds a literal
            ' backslash-t pair, and this swaps it for a real tab character.
            mnuitem.Text = mnuitem.Text.Replace("\t", ControlChars.Tab)
        Next

        ReplaceTooltipAndHelpText(Me, ToolTip, HelpProvider)
        SetupEventHandler(Me)
        ' set help files names (offline)
        Dim helpDir As String, manualDir As String
        ' Under a debugger, help and manuals are read from fixed development folders; otherwise
        ' both come from the help folder next to the executable.
        If Debugger.IsAttached Then
            helpDir = "D:\Projects-TALVONOR 2022\HTML Help\GaEst\"
            manualDir = "D:\Projects-TALVONOR 2022\GaEST\Document\"
        Else
            helpDir = Application.StartupPath & "\help\"
            manualDir = Application.StartupPath & "\help\"
        End If
        ' The paths are only built here; whether the files exist is not checked.
        HelpFile = helpDir & "GaEst.chm"
        ManualFileBackground = manualDir & "GaEst Background.pdf"
        ManualFileSelriNix = manualDir & "SelriNix.pdf"
        ManualFileTALVONOR = manualDir & "Brunswick.pdf"
        ManualFileRB3 = manualDir & "GaEst RB3.pdf"
        ManualFileNH3 = manualDir & "AmmoniaSalt1989.pdf"
        VersionFile = manualDir & "Version History.txt"

        ' replace vertical bars for tabcontrol with linefeed
        With TabMain
            For i = 0 To .TabPages.Count - 1
                ' A "|" in a caption becomes a line break, which gives two-line tab captions that
                ' TabMain_DrawItem later draws itself.
                .TabPages(i).Text = .TabPages(i).Text.Replace("|", Environment.NewLine)
            Next
        End With

        ' re-order TabBranch tabs for eventual use with Calibration objects
        With TabBranch
            ' The nine pages are placed by index. TabBranch_SelectedIndexChanged depends on
            ' tpBrGeneral and tpUSBoundary staying at 0 and 1.
            ' Cleared and added again in order: Mono's TabPages(i) = page refuses a page that is
            ' already in the collection.
            .TabPages.Clear()
            .TabPages.Add(tpBrGeneral)
            .TabPages.Add(tpUSBoundary)
            .TabPages.Add(tpSegments)
            .TabPages.Add(tpSections)
            .TabPages.Add(tpTribs)
            .TabPages.Add(tpDischarges)
            .TabPages.Add(tpO2Injection)
            .TabPages.Add(tpCalibration)
            .TabPages.Add(tpStandards)
        End With

        ' don't allow changes in first column
        fgSegmentProp.Cols(0).AllowEditing = False
        fgSegmentProp.AllowMerging = AllowMergingEnum.Nodes

        cboVersion.Items.Clear()

        ' setup graph annotation layer
        lyrProfile = New AnnotationLayer(chtProfile)

        ' set focus to TabMain and initialize 
        TabMain.Select()
        ' With no project open, the watermark shows and TabMain stays hidden until a file loads.
        EnableMenus(False)

        ' Open file specified by the command line
        FileName = Microsoft.VisualBasic.Command().Replace(Chr(34), "")
        ' The whole command line is treated as a single path with its double quotes removed, so a
        ' quoted path that contains spaces still works; an empty command line skips loading.
        If FileName <> "" Then
            WriteProgress(0, 100, "", Me)
            Dim selVer As Integer = 0
            ' If ReadProject returns False, the menus stay disabled, but the progress bar and
            ' status text are still reset below.
            If ReadProject(FileName, False, False, selVer) Then
                cboVersion.Items.Clear()
                For i = 0 To NumProjects - 1
                    cboVersion.Items.Add(Project(i).ProjectData.Name)
                Next

                ' select the current version
                If cboVersion.Items.Count > 0 AndAlso (selVer <= cboVersion.Items.Count - 1) Then
                    cboVersion.SelectedIndex = selVer
                    ThisProject = Project(selVer)
                End If

                ' The file is added to the recent list only after a successful read and load.
                LoadForm()
                mru.AddFile(FileName)
                EnableMenus(True)
                Cursor = Cursors.Default
            End If
            WriteProgress(100, 100, "", Nothing)
            TabMain.SelectedIndex = 0
            StatusBarPanelText.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' tf is True when a project is open, and most items simply follow it. Compare, Remove and
    ''' Order depend only on NumProjects &gt; 1, and the calculator is always enabled.
    ''' </summary>
    Private Sub EnableMenus(ByVal tf As Boolean)
        pnlWatermark.Visible = Not tf
        TabMain.Visible = tf

        msFileText.Enabled = tf
        msFileExcel.Enabled = tf
        msFileSetup.Enabled = tf
        msFilePreview.Enabled = tf
        msFilePrint.Enabled = tf
        msFileSave.Enabled = tf
        msFileSaveAs.Enabled = tf
        msFileClose.Enabled = tf

        msModelRun.Enabled = tf
        msModelPartition.Enabled = tf

        msVersionCompare.Enabled = (NumProjects > 1)
        msVersionRemove.Enabled = (NumProjects > 1)
        msVersionOrder.Enabled = (NumProjects > 1)
        msVersionAdd.Enabled = tf
        msVersionSave.Enabled = tf
        msModelJoin.Enabled = tf

        msReportsGeneral.Enabled = tf
        msReportsBranch.Enabled = tf
        msReportsGeometry.Enabled = tf
        msReportsWaterQuality.Enabled = tf
        msReportsDecay.Enabled = tf
        msReportsMarshFlows.Enabled = tf
        msReportsMarshLoads.Enabled = tf
        msReportsWTFs.Enabled = tf
        msReportsO2Inj.Enabled = tf
        msReportsAll.Enabled = tf
        msReportsMultiple.Enabled = tf
        msReportsOptions.Enabled = tf

        msToolsCalculator.Enabled = True
        msToolsInterpolate.Enabled = tf
        msToolsResTime.Enabled = tf
        msToolsHAR03.Enabled = tf

        cboVersion.Enabled = tf
        lblVersion.Enabled = tf
        ' Shows the position of the selected version: index 1 of 3 entries gives "Model Version
        ' (2/3):".
        lblVersion.Text = IIf(cboVersion.SelectedIndex = -1, "Model Version:", String.Format("Model Version ({0}/{1}):", cboVersion.SelectedIndex + 1, cboVersion.Items.Count))

        tsBtnPartition.Enabled = tf
        tsBtnClose.Enabled = tf
        tsBtnExcel.Enabled = tf
        tsBtnPreview.Enabled = tf
        tsBtnPrint.Enabled = tf
        tsBtnRun.Enabled = tf
        tsBtnSave.Enabled = tf
        tsBtnMult.Enabled = tf
    End Sub

    ''' <summary>
    ''' Recurses through every descendant control and puts the error icon at the top right of each
    ''' control whose name starts with "fg".
    ''' </summary>
    Private Sub SetFGErrorProviderAlignment(ByVal CtlParent As Control)
        Dim thisCtl As Control
        For Each thisCtl In CtlParent.Controls
            If thisCtl.Name Like "fg*" Then
                ErrorProvider.SetIconAlignment(thisCtl, ErrorIconAlignment.TopRight)
            End If
            SetFGErrorProviderAlignment(thisCtl)
        Next
    End Sub

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        ' When SaveIfModified returns False, closing is cancelled and the Closed handlers do not
        ' run.
        If SaveIfModified() = False Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Mono validates every control when the window closes, Windows only the one being left; the
    ''' grids' checks assume the latter.
    ''' </summary>
    Public Overrides Function ValidateChildren() As Boolean
        ' Validate raises Validating and Validated only for the control losing focus and returns
        ' False if that validation is cancelled.
        Return Validate()
    End Function

    ''' <summary>
    ''' Writes back the values that Initialize reads; the margins are stored as numbers and read
    ''' again with Val.
    ''' </summary>
    Private Sub frmMain_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        SaveWindowPos("GAEST", Me)
        ' save mru list 
        mru.SaveToRegistry()
        ' print related settings
        With PageSettings
            SaveSetting("GAEST", "PageSettings", "Left", .Margins.Left)
            SaveSetting("GAEST", "PageSettings", "Right", .Margins.Right)
            SaveSetting("GAEST", "PageSettings", "Top", .Margins.Top)
            SaveSetting("GAEST", "PageSettings", "Bottom", .Margins.Bottom)
            SaveSetting("GAEST", "PageSettings", "Landscape", .Landscape)
        End With
    End Sub

    Private Sub btnCheck_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCheck.Click
        ' The confirmation appears only when CalcProcess returns True.
        If ThisProject.CalcProcess(False) Then MessageBox.Show("Your model geometry was examined and found to be correct.", "Check Geometry", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReset.Click
        ' Resets the project's error list, then LoadForm redraws the controls so the reset shows.
        ThisProject.ProjectData.Errors.Initialize()
        LoadForm()
    End Sub

    Private Sub cboBranchProfile_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboBranchProfile.SelectedIndexChanged
        ' The profile chart is redrawn whenever the branch, the category or the legend option
        ' changes.
        DrawGraph()
    End Sub

    Private Sub cboProfileCat_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboProfileCat.SelectedIndexChanged
        DrawGraph()
    End Sub

    Private Sub chkLegend_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkLegend.CheckedChanged
        DrawGraph()
    End Sub


    ''' <summary>
    ''' Runs after the window has closed; an empty ShutdownCommandline starts nothing.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' launch shutdown utility if specified 
        If ShutdownCommandline <> "" Then StartProcess(ShutdownCommandline, Nothing)
    End Sub

    Private Sub frmMain_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp
        ' If it's the Enter key, then select the next control unless:
        '   the control is within a flexgrid
        '   the control is the project comment textbox
        Dim oCtl As Control = ActiveControl
        If Not oCtl Is Nothing Then
            ' Enter moves forward in the tab order and Shift+Enter moves back, wrapping at the
            ' ends. Grids and the comments box keep Enter for themselves. Or and And do not
            ' short-circuit here, so oCtl.Parent is read even when the first test already matches.
            If e.KeyCode = Keys.Enter And Not (oCtl.GetType = GetType(MyFlexGrid) Or oCtl.Parent.GetType = GetType(MyFlexGrid) Or oCtl.Name = txtProjComments.Name) Then
                SelectNextControl(oCtl, Not e.Shift, True, True, True)
            End If
        End If
    End Sub

    Private Sub frmMain_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        ' prevent beep when return key is pressed within a grid 
        If e.KeyChar = vbCr And ActiveControl.GetType = GetType(TextBox) Then
            If ActiveControl.Name <> txtProjComments.Name Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub chkSubst1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSubst1.CheckedChanged
        With DirectCast(sender, CheckBox)
            lblSubst1Name.Enabled = .Checked
            txtSubst1Name.Enabled = .Checked
        End With
    End Sub

    Private Sub optStdFixed_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optStdFixed.CheckedChanged
        txtMinDO.Enabled = optStdFixed.Checked
    End Sub

    Private Sub optStdNatural_CheckChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optStdNatural.CheckedChanged
        txtPctNat.Enabled = optStdNatural.Checked
    End Sub

    Private Sub btnResetAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnResetAll.Click
        With fgScaleFactors
            For r = 1 To .Rows.Count - 1
                ' Every data row below the header gets 1 in the last column, except rows 12 and
                ' 13, which get 0; with 15 rows, rows 1 to 11 and row 14 get 1.
                .Item(r, .Cols.Count - 1) = IIf(r = 12 Or r = 13, 0, 1)
            Next
        End With
        UpdateScaleFactorLabel()
    End Sub

    Private Sub TabMain_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles TabMain.DrawItem
        ' Shifts the text area down by 2 pixels and shortens it to match. The text is centred
        ' horizontally in blue. The font and format are created and disposed on each call because
        ' DrawItem fires for every tab on every repaint.
        Dim rec As New RectangleF(e.Bounds.X, e.Bounds.Y + 2, e.Bounds.Width, e.Bounds.Height - 2)

        Dim tabName As String = TabMain.TabPages(e.Index).Text

        ' DrawItem event enables emplementation of the graphical tab
        Dim sf As New StringFormat With {.Alignment = StringAlignment.Center}
        Dim thisfont As New Font("Segoe UI", 10, FontStyle.Regular)
        e.Graphics.DrawString(tabName, thisfont, Brushes.Blue, rec, sf)
        thisfont.Dispose()
        sf.Dispose()
    End Sub

    Private Sub TabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabMain.SelectedIndexChanged, TabBranch.SelectedIndexChanged, TabModel.SelectedIndexChanged
        ' Static, so it keeps its value between calls and is shared by all three tab controls that
        ' raise this handler; it starts at 0. It always holds a TabMain index, whichever control
        ' raised the event.
        Static LastSelectedIndex_TabControl As Integer
        Try
            If ThisProject Is Nothing Then Exit Sub
            ' A last index of 3 means the properties tab was being left, so only the segment
            ' properties are saved, keyed by the selected entry in cboSegmentProp.
            If LastSelectedIndex_TabControl = 3 Then
                SaveProperties(cboSegmentProp.SelectedIndex)
            Else
                SaveForm()
            End If
            ' Tab 3 loads the properties and draws the network, and tab 4 sets up the chart context
            ' menu and redraws the profile. Every other tab reloads the whole form.
            If TabMain.SelectedIndex = 3 Then
                LoadProperties()
                DrawNetwork()
            ElseIf TabMain.SelectedIndex = 4 Then
                SetupChartContextMenu(chtProfile, False, False)
                DrawGraph()
            Else
                LoadForm()
            End If
            LastSelectedIndex_TabControl = TabMain.SelectedIndex
            ' Tab 4 leaves PropertiesInUse unchanged, so moving from tab 3 to tab 4 keeps it True.
            If TabMain.SelectedIndex <> 4 Then PropertiesInUse = (TabMain.SelectedIndex = 3)
        Catch ex As Exception
            ' Any failure in saving or loading is reported, and the new tab stays selected.
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub TabBranch_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabBranch.SelectedIndexChanged
        ' This runs together with TabControl_SelectedIndexChanged. On the first two pages the
        ' branch list is reset to its first entry, or to -1 if it is empty, which can raise
        ' cboBranch_SelectedIndexChanged.
        If TabBranch.SelectedIndex <= 1 Then cboBranch.SelectedIndex = IIf(cboBranch.Items.Count = 0, -1, 0)
    End Sub

    Private Sub cboVersion_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboVersion.SelectedIndexChanged
        ' Starts at 0, so the first switch saves the version being left. With only one version,
        ' nothing happens.
        Static LastSelectedIndex_Version As Integer
        If cboVersion.Items.Count > 1 Then
            Dim selBr As Integer = cboBranch.SelectedIndex
            ' Must run while ThisProject still refers to the old version, so that its edits go
            ' back into it.
            If LastSelectedIndex_Version <> -1 Then SaveForm()
            ThisProject = Project(cboVersion.SelectedIndex)
            LoadForm()
            LastSelectedIndex_Version = cboVersion.SelectedIndex
            cboVersion.ToolTipText = ThisProject.ProjectData.Name
            lblVersion.Text = IIf(cboVersion.SelectedIndex = -1, "Model Version:", String.Format("Model Version ({0}/{1}):", cboVersion.SelectedIndex + 1, cboVersion.Items.Count))
            ' Keeps the same branch position, limited to the new version's branch count: selBr 4
            ' with 3 branches gives 2, and 0 branches gives -1.
            cboBranch.SelectedIndex = Min(selBr, cboBranch.Items.Count - 1)
        End If
    End Sub

    Private Sub cboVersion_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cboVersion.Click
        ' Any click flags the project as modified, even one that keeps the same version.
        ThisProject.ProjectData.Modified = True
    End Sub

    Private Sub btnAddBranch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddBranch.Click
        AddBranch(clsProject.EOM)
    End Sub

    ''' <summary>
    ''' SaveForm runs first so grid edits survive the reload. LoadForm runs even when the dialog is
    ''' cancelled.
    ''' </summary>
    Private Sub AddBranch(Optional ByVal DSSegment As Integer = clsProject.EOM)
        Try
            SaveForm()
            Dim oFrm As New frmInsertBranch
            oFrm.DSSegment = DSSegment
            If oFrm.ShowDialog = DialogResult.OK Then
                ' Val takes the leading number from the chosen list entry and from the count text,
                ' and gives 0 for text that is not numeric.
                ThisProject.AddBranch(oFrm.txtBranchName.Text, Val(oFrm.lstSegment.SelectedItem), Val(oFrm.txtNumSegments.Text))
            End If
            oFrm.Dispose()
            oFrm = Nothing
            LoadForm()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnDeleteBranch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteBranch.Click
        ' Takes the branch number from column 0 of the current row; an empty cell gives 0, which
        ' leaves the dialog's own default in place.
        Dim ThisBranch As Integer = Val(fgGeneral(fgGeneral.Row, 0))
        DeleteBranch(ThisBranch)
    End Sub

    Private Sub DeleteBranch(Optional ByVal ThisBranch As Integer = 0)
        Try
            SaveForm()
            Dim oFrm As New frmDeleteBranch
            If ThisBranch <> 0 Then oFrm.ThisBranch = ThisBranch
            If oFrm.ShowDialog = DialogResult.OK Then
                ' Unlike AddBranch, the form is reloaded only when the dialog returns OK.
                ThisProject.DeleteBranch(oFrm.ThisBranch, True)
                LoadForm()
            End If
            oFrm.Dispose()
            oFrm = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnDeleteSegment_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteSegment.Click
        Dim ThisSegment As Integer = Val(fgSegments(fgSegments.Row, 0))
        DeleteSegment(ThisSegment)
    End Sub

    Private Sub DeleteSegment(Optional ByVal ThisSegment As Integer = 0)
        Try
            SaveForm()
            Dim oFrm As New frmDeleteSegment
            If ThisSegment <> 0 Then oFrm.ThisSegment = ThisSegment
            If oFrm.ShowDialog = DialogResult.OK Then
                ThisProject.DeleteSegment(oFrm.ThisSegment, False)

                ' The geometry is recomputed before the reload; the result of CalcProcess is not
                ' checked.
                ThisProject.CalcProcess(False)

                LoadForm()
            End If
            oFrm.Dispose()
            oFrm = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnInsertSegment_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInsertSegment.Click
        Dim DSSegment As Integer
        With fgSegments
            ' A single row is only the header, so the branch has no segments yet. The new segment
            ' follows the last one overall: with 20 segments, the branch's USSegment becomes 21
            ' and the dialog is forced to insert after 20. Branch numbers are the combo index plus
            ' one.
            If .Rows.Count = 1 Then
                ' Inserting first segment of first branch 
                DSSegment = ThisProject.ProjectData.NumSegments
                ThisProject.ProjectData.Branch(cboBranch.SelectedIndex + 1).USSegment = DSSegment + 1
                InsertSegment(DSSegment, True, 1)
            Else
                DSSegment = .Item(.Row, 0)
                ' The number of segments is the size of the row selection in either direction: Row
                ' 5 with RowSel 3 gives 3.
                InsertSegment(DSSegment, False, Math.Abs(.RowSel - .Row) + 1)
            End If
        End With
    End Sub

    Private Sub InsertSegment(ByVal r As Integer, Optional ByVal forceAfter As Boolean = False, Optional ByVal NumSegments As Integer = 1)
        Try
            SaveForm()
            Dim oFrm As New frmInsertSegment
            oFrm.txtNumSegments.Text = NumSegments
            If forceAfter Then
                oFrm.optAfter.Checked = True
                oFrm.optBefore.Enabled = False
            End If
            oFrm.InsSegment = r
            ' On Cancel the form has already been saved but is not reloaded. Any other result goes
            ' ahead with the insert.
            If oFrm.ShowDialog(Me) = DialogResult.Cancel Then
                oFrm.Dispose()
                Exit Sub
            End If
            ' r is replaced by the segment chosen in the dialog, which drives both the insert and
            ' the reselection below.
            r = Val(oFrm.lstSegment.SelectedItem)
            ThisProject.InsertSegments(r, oFrm.optAfter.Checked, Val(oFrm.txtNumSegments.Text), oFrm.txtSegmentName.Text)
            oFrm.Dispose()
            oFrm = Nothing
            ThisProject.CalcProcess(False)
            LoadForm()
            With cboSegmentProp
                For i As Integer = 0 To .Items.Count - 1
                    ' The first entry in list order that matches wins, and the pattern is a
                    ' prefix, so for r = 1 an entry "Segment 12" listed before "Segment 1" would
                    ' be selected.
                    If .Items(i) Like "Segment " & r & "*" Then
                        .SelectedIndex = i
                        Exit For
                    End If
                Next
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboBranch.SelectedIndexChanged
        ' A cleared selection (-1) skips saving and loading and leaves LastSelectedIndex_Branch
        ' unchanged.
        If cboBranch.SelectedIndex <> -1 Then
            ' Mono raises SelectionChangeCommitted after this event, so the branch being left is
            ' saved here before the grids are reloaded.
            SaveBranch(LastSelectedIndex_Branch)
            LoadBranch()
            LastSelectedIndex_Branch = cboBranch.SelectedIndex
        End If
    End Sub

    Private Sub cboBranch_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboBranch.SelectionChangeCommitted
        ' Which branch gets saved is decided only by LastSelectedIndex_Branch, which
        ' cboBranch_SelectedIndexChanged updates after its own save.
        SaveBranch(LastSelectedIndex_Branch)
    End Sub

End Class
