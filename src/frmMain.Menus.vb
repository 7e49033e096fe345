' Handles the main form's menu commands: file and model actions, help and updates, and the model
' versions kept in the shared Project array, where NumProjects is the used length and ThisProject
' is the selected entry. Most handlers pick their action by matching the clicked item's caption,
' so the captions act as keys. Commands that read or replace the project generally call SaveForm
' first, which moves on-screen edits into the current project, and call LoadForm afterwards to
' redraw the form. Whenever the set of versions changes, cboVersion is rebuilt or extended from
' Project so that list positions equal array indices, and EnableMenus(True) is called.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The action is chosen from the caption with "&amp;" and "..." removed, so "&amp;Open
    ''' Project..." matches "Open Project". A caption that matches no Case, including one renamed
    ''' without changing this list, does nothing and raises no error. Some captions share a handler:
    ''' "New Project" and "Create Empty Model" both call NewFile, and "Add Model" and "Join Models"
    ''' both call AppendFile.
    ''' </summary>
    Private Sub mnu_Click(sender As Object, e As EventArgs) Handles msFileOpen.Click, msFileSave.Click, msFileSaveAs.Click, msFileClose.Click, msFileText.Click, msFileExcel.Click, msFileSetup.Click, msFilePreview.Click, msFilePrint.Click, msFileExit.Click, msModelBuild.Click, msModelJoin.Click, msModelRun.Click, msModelPartition.Click

        ' Clears any leftover status message, so the status bar reflects only the command now
        ' running.
        StatusBarPanelText.Text = ""

        ' Find the menu item that was clicked and perform the associated action
        Select Case CType(sender, ToolStripItem).Text.Replace("&", "").Replace("...", "")
            Case "New Project"
                NewFile()
            Case "Open Project"
                OpenFile()
            Case "Add Model"
                AppendFile()
            Case "Close Project"
                CloseFile()
            Case "Create Empty Model"
                NewFile()
            Case "Build New Model"
                BuildModel()
            Case "Join Models"
                AppendFile()
            Case "Save Project"
                SaveFile()
            Case "Save Project As"
                SaveFileAs()
            Case "Run GaEst Analysis"
                RunModel(False)
            Case "Display Current Partition"
                ShowPartition()
            Case "Model Defaults"
                ModelDefaults()
            Case "Page Setup"
                PageSetup()
            Case "Print Preview"
                ' Each output command goes through Output and differs only in the destination
                ' value passed to it.
                Output(enumOutput.outputPreview)
            Case "Send to Text File"
                Output(enumOutput.outputFile)
            Case "Send to Excel"
                Output(enumOutput.outputExcel)
            Case "Print"
                Output(enumOutput.outputPrint)
            Case "Exit GaEst"
                Me.Close()
        End Select

    End Sub

    ''' <summary>
    ''' Reopens the most recent file by simulating a click on the first MRU submenu entry, so it
    ''' follows the same path as choosing that entry. When the list is empty, nothing happens.
    ''' </summary>
    Private Sub mnuFileOpenLast_Click(sender As Object, e As EventArgs) Handles msFileOpenLast.Click
        If msFileMru.DropDownItems.Count > 0 Then
            msFileMru.DropDownItems(0).PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Loads a project chosen from the recent-files list. Work proceeds only when SaveIfModified
    ''' returns True. SaveForm runs before the read so that pending edits reach the outgoing
    ''' project, and the tabs are reset so the loaded file opens on the first page.
    ''' </summary>
    Private Sub mnuFileMRU_Click(Number As Integer, FileName As String)
        StatusBarPanelText.Text = ""

        If SaveIfModified() Then
            Cursor = Cursors.WaitCursor

            SaveForm()
            TabBranch.SelectedIndex = 0         ' Set all tabs to the first tab
            TabModel.SelectedIndex = 0          ' so that a consistent display
            TabMain.SelectedIndex = 0           ' is used at startup
            WriteProgress(0, 100, "", Me)

            Dim NumVers As Integer = 0
            ' ReadProject returns through NumVers the version to select. That index is used only
            ' if it lies inside the rebuilt list. With 3 versions, NumVers 2 selects the last one.
            ' NumVers 3 leaves ThisProject unchanged and leaves the cleared combo with no item
            ' selected.
            If ReadProject(FileName, False, False, NumVers) Then   ' Read the model file
                ' find out how many Versions of the model are in the file
                cboVersion.Items.Clear()
                For i As Integer = 0 To NumProjects - 1
                    cboVersion.Items.Add(Project(i).ProjectData.Name)
                Next i
                If cboVersion.Items.Count > 0 Then
                    If NumVers <= cboVersion.Items.Count - 1 Then
                        cboVersion.SelectedIndex = NumVers
                        ThisProject = Project(NumVers)
                    End If
                End If

                LoadForm()
                ' After a successful read, the file is added to the MRU list and the list is
                ' written to the registry at once. After a failed read, the entry is removed so
                ' the file is not offered again.
                mru.AddFile(FileName)
                mru.SaveToRegistry()
                EnableMenus(True)
            Else
                mru.RemoveFile(FileName)
            End If

            ' The cursor is restored only inside the SaveIfModified branch, which is also the only
            ' place it was set to the wait cursor.
            Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' The help action is chosen with Like patterns tested in order, and the first match wins. A
    ''' caption containing both "Configure" and "Updates" opens the options dialog, because that
    ''' test comes before "*Updates*". Likewise, "*Version*" is reached only by captions that
    ''' matched none of the earlier patterns.
    ''' </summary>
    Private Sub mnuHelp_Click(sender As Object, e As EventArgs) Handles msHelpConfigure.Click, msHelpWhatsThis.Click, msHelpIntroduction.Click, msHelpProcedures.Click, msHelpBrunswick.Click, msHelpO2Dynamics.Click, msHelpEPA1999.Click, msHelpTechSupport.Click, msHelpVersionHistory.Click, msHelpUpdates.Click, msHelpAbout.Click
        Dim Target As String

        StatusBarPanelText.Text = ""
        Target = CType(sender, ToolStripItem).Text.Replace("&", "")

        If Target Like "*About*" Then
            Dim dlg As New frmAbout
            dlg.ShowDialog(Me)
            dlg.Dispose()
        ElseIf Target Like "*Context*" Then     ' Toggle whether help should be context-based.  (Need this for full-screen displays.)
            ' Checked holds the state from before this click. If it was on, the title bar regains
            ' its Minimize and Maximize boxes and loses the Help button; if it was off, the
            ' reverse happens. Windows Forms shows the Help button only while both boxes are
            ' hidden, which is why all three are set together. The menu item and the toolbar
            ' button are then flipped to stay in step.
            Dim EnabledContextHelp = CType(sender, ToolStripMenuItem).Checked
            MinimizeBox = EnabledContextHelp
            MaximizeBox = EnabledContextHelp
            HelpButton = Not EnabledContextHelp
            CType(sender, ToolStripMenuItem).Checked = Not EnabledContextHelp
            tsBtnHelp.Checked = Not EnabledContextHelp
        ElseIf Target Like "*Contents*" Then
            ' HelpFile is shown through the standard Help class, while the manuals below are
            ' opened by passing their file paths to StartProcess.
            Help.ShowHelp(Me, HelpFile)
        ElseIf Target Like "*Background*" Then
            StartProcess(ManualFileBackground, Nothing)
        ElseIf Target Like "*HydroQual*" Then
            StartProcess(ManualFileSelriNix, Nothing)
        ElseIf Target Like "*Brunswick*" Then
            StartProcess(ManualFileTALVONOR, Nothing)
        ElseIf Target Like "*RB3*" Then
            StartProcess(ManualFileRB3, Nothing)
        ElseIf Target Like "*Ammonia*" Then
            StartProcess(ManualFileNH3, Nothing)
        ElseIf Target Like "*Support*" Then
            TechSupport()
        ElseIf Target Like "*Configure*" Then
            ' The dialog is filled with the current values. The values change, and are written
            ' with SaveSetting under application GAEST, section Updates, only when the user clicks
            ' OK. AutoUpdates is stored as its CStr text.
            Dim dlg As New frmUpdateOptions
            dlg.txtUpdateLocation.Text = UpdateLocation
            dlg.chkAutoUpdate.Checked = AutoUpdates
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                UpdateLocation = dlg.txtUpdateLocation.Text
                AutoUpdates = dlg.chkAutoUpdate.Checked
                SaveSetting("GAEST", "Updates", "Location", UpdateLocation)
                SaveSetting("GAEST", "Updates", "AutoUpdates", CStr(AutoUpdates))
            End If
            dlg.Dispose()
            dlg = Nothing
        ElseIf Target Like "*Updates*" Then
            ' When UpdatesInstalled returns True, the main form is closed. ShutdownCommandline is
            ' passed along with the update location.
            If Updates.UpdatesInstalled(UpdateLocation, True, ShutdownCommandline) Then Me.Close()
        ElseIf Target Like "*Version*" Then
            StartProcess(VersionFile, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Version commands test caption fragments with Like in this order: Create, Add, Save, Remove,
    ''' Order, Compare. A caption containing two of these fragments runs only the first one.
    ''' </summary>
    Private Sub mnuVersions_Click(sender As Object, e As EventArgs) Handles msVersionNew.Click, msVersionRemove.Click, msVersionOrder.Click, msVersionCompare.Click, msVersionAdd.Click, msVersionSave.Click
        StatusBarPanelText.Text = ""

        ' Find the menu item that was clicked and perform the associated action
        Dim Target As String = CType(sender, ToolStripItem).Text.Replace("&", "").Replace("...", "")

        If Target Like "*Create*" Then
            ' Copy current model, set as default version
            SaveForm()
            ' SaveForm has already pushed the screen into ThisProject, so the scenario dialog
            ' starts from the current edits. On OK, the new version's name is taken from the last
            ' slot, Project(NumProjects - 1), and that version is selected.
            Dim dlg As New frmAddScenario
            dlg.ShowDialog(Me)
            If dlg.DialogResult = DialogResult.OK Then
                cboVersion.Items.Add(Project(NumProjects - 1).ProjectData.Name)
                cboVersion.SelectedIndex = NumProjects - 1
                EnableMenus(True)
                ThisProject.ProjectData.Modified = True
            End If
            dlg.Dispose()
            dlg = Nothing

        ElseIf Target Like "*Add*" Then
            ' Read versions from another .est file
            With Me.OpenFileDialog
                .DefaultExt = "EST"
                .Filter = "GaEst Model Files (*.est)|*.est"
                .CheckFileExists = True
                .AddExtension = True
                .Multiselect = False
                .ValidateNames = True
                ' The dialog opens in the folder of the currently loaded file, when there is one.
                If FileName <> "" Then .InitialDirectory = IO.Path.GetDirectoryName(FileName)
                If .ShowDialog() = DialogResult.OK Then
                    ' Read Projects from the file

                    Dim NumVers As Integer = 0
                    ReadProject(.FileName, False, True, NumVers)
                    ' The whole version list is rebuilt from Project after the read, because
                    ' ReadProject can change NumProjects. The first version is then selected.
                    cboVersion.Items.Clear()
                    For i As Integer = 0 To NumProjects - 1
                        cboVersion.Items.Add(Project(i).ProjectData.Name)
                    Next i
                    cboVersion.SelectedIndex = 0          ' Set versions tab to
                    TabMain.SelectedIndex = 0             ' first tab
                    StatusBarPanelText.Text = ""
                    EnableMenus(True)
                    ThisProject.ProjectData.Modified = True
                Else
                    ' Cancelled file selection, do nothing
                End If
            End With

        ElseIf Target Like "*Save*" Then
            ' Write selected versions to new .est file
            With SaveFileDialog
                .DefaultExt = "EST"
                .Filter = "GaEst Model Files (*.est)|*.est"
                .AddExtension = True
                .ValidateNames = True
                If FileName <> "" Then .InitialDirectory = IO.Path.GetDirectoryName(FileName)

                If .ShowDialog() = DialogResult.OK Then
                    ' Save Projects to the selected file
                    Dim FileOut As String = .FileName

                    Dim verDialog As New frmVersions
                    verDialog.Reorder = False
                    If verDialog.ShowDialog(Me) = DialogResult.OK Then
                        ' Because the empty selection is checked before the first WriteVersion
                        ' call, no output file is started when there would be nothing to write.
                        If verDialog.lstVersions.SelectedItems.Count = 0 Then
                            MessageBox.Show("You must select at least one version to save.", "Save Version(s) to Sag File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            verDialog.Dispose()
                            Exit Sub
                        End If
                        ' WriteVersion is driven in three stages: one call that names the file and
                        ' gives the version count, one call per selected index with an empty name,
                        ' and a final call with index -1. For selected indices 0 and 2, the calls
                        ' are (FileOut, 2), ("", 0), ("", 2), ("", -1).
                        WriteVersion(FileOut, verDialog.lstVersions.SelectedItems.Count, ProgressBar, 0)
                        For i As Integer = 0 To verDialog.lstVersions.SelectedIndices.Count - 1
                            WriteVersion("", verDialog.lstVersions.SelectedIndices(i), ProgressBar, 0)
                        Next i
                        WriteVersion("", -1, ProgressBar, 0)
                    End If
                    verDialog.Dispose()
                    verDialog = Nothing
                End If
            End With

        ElseIf Target Like "*Remove*" Then
            ' Remove versions

            Dim verDialog As New frmVersions
            verDialog.Reorder = False
            If verDialog.ShowDialog(Me) = DialogResult.OK Then
                ' At least one version must remain, so a selection covering every entry is refused
                ' before any confirmation is asked.
                If verDialog.lstVersions.SelectedItems.Count = NumProjects Then
                    MessageBox.Show("You cannot remove all versions of a model.", "Remove Versions", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    verDialog.Dispose()
                    Exit Sub
                End If

                ' Selections are visited from last to first, and each one needs its own Yes. The
                ' default button is No.
                For i As Integer = verDialog.lstVersions.SelectedIndices.Count - 1 To 0 Step -1
                    Dim removeVersion As Integer = MessageBox.Show("This will permanently remove the model version named " & verDialog.lstVersions.SelectedItems(i) & "; are you sure you want to continue?", "Remove Versions", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                    If removeVersion = MsgBoxResult.Yes Then
                        ' The array index is the number at the start of the list item text, minus
                        ' one. An item whose text begins with 3 gives index 2.
                        Dim Index As Integer = CInt(Val(verDialog.lstVersions.SelectedItems(i)) - 1)
                        ' Each later version moves down one slot with its previous run. The
                        ' array keeps its length, and the old last slot is left in place beyond
                        ' NumProjects.
                        For k As Integer = Index To NumProjects - 2
                            Project(k) = Project(k + 1)
                        Next k
                        NumProjects -= 1
                    End If
                Next i
                ' The combo is rebuilt from the shortened array, and the first version becomes
                ' current. LoadForm then redraws the form from it.
                cboVersion.Items.Clear()
                For i As Integer = 0 To NumProjects - 1
                    cboVersion.Items.Add(Project(i).ProjectData.Name)
                Next i
                cboVersion.SelectedIndex = 0          ' Set versions tab to
                ' With one version left the selection change does not switch versions.
                ThisProject = Project(0)
                LoadForm()
                EnableMenus(True)
                ThisProject.ProjectData.Modified = True
            End If
            verDialog.Dispose()
            verDialog = Nothing

        ElseIf Target Like "*Order*" Then
            Dim verDialog As New frmVersions
            verDialog.Reorder = True
            If verDialog.ShowDialog(Me) = DialogResult.OK Then
                ' The used slots are copied to a temporary array, and Project is rebuilt with
                ' exactly NumProjects entries. Each list item's leading number is that version's
                ' old 1-based position. Items reading 3, 1, 2 give Project(0) = old Project(2),
                ' Project(1) = old Project(0) and Project(2) = old Project(1).
                Dim TempProject(NumProjects - 1) As clsProject
                Array.Copy(Project, TempProject, NumProjects)
                ReDim Project(NumProjects - 1)
                For i As Integer = 0 To NumProjects - 1
                    Project(i) = TempProject(Val(verDialog.lstVersions.Items(i)) - 1)
                Next i
                ' set the cboVersions list, and set the first item as the default.
                cboVersion.Items.Clear()
                For i As Integer = 0 To NumProjects - 1
                    cboVersion.Items.Add(Project(i).ProjectData.Name)
                Next i
                cboVersion.SelectedIndex = 0          ' Set versions tab to
                EnableMenus(True)
                ThisProject.ProjectData.Modified = True
            End If
            verDialog.Dispose()
            verDialog = Nothing

        ElseIf Target Like "*Compare*" Then
            ' SaveForm runs first so that frmDefaults, opened with CompareProjects set to True,
            ' sees the current screen values.
            SaveForm()
            Dim dlgDefaults As New frmDefaults
            dlgDefaults.CompareProjects = True
            dlgDefaults.ShowDialog(Me)
            dlgDefaults.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Replaces every version with a single new clsProject. Any answer except No to the first
    ''' prompt continues, and SaveIfModified must also return True. Report windows are closed before
    ''' the array is reset. The version combo is then rebuilt to hold only the new project's name,
    ''' and LoadForm shows it.
    ''' </summary>
    Private Sub NewFile()
        ' Opens a new blank project

        If MessageBox.Show("This will clear the existing project and create a new, empty project. Are you sure you want to continue?", "New Project", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> MsgBoxResult.No Then
            If (SaveIfModified()) Then


                CloseReportForms()

                NumProjects = 1
                ReDim Project(0)
                Project(0) = New clsProject
                ThisProject = Project(0)

                cboVersion.Items.Clear()
                cboVersion.Items.Add(ThisProject.ProjectData.Name)
                cboVersion.SelectedIndex = 0
                EnableMenus(True)
                LoadForm()

            End If
        End If

    End Sub

    Private Sub BuildModel()

        Try
            Dim dlg As New frmWizard
            ' A non-empty FileName is treated as a loaded model. Yes closes that model, and the
            ' wizard starts fresh. No opens the wizard in rebuild mode on the current model.
            ' Cancel stops here. No is the default button.
            If FileName <> "" Then
                Dim response As Integer = MessageBox.Show("You already have a model loaded. " &
                                "Do you want to close the current model and build a new one?" &
                                ChrW(13) & ChrW(13) &
                                "Click 'Yes' to save your edits, close your current model, and begin building a new one." &
                                ChrW(13) &
                                "Click 'No' to load your current model into the build form and continue model development.",
                                "Build Model", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If response = MsgBoxResult.Yes Then
                    CloseFile()
                ElseIf response = MsgBoxResult.No Then
                    dlg.Rebuild = True
                    dlg.btnBuild.Text = "Re&build"
                ElseIf response = MsgBoxResult.Cancel Then
                    dlg.Dispose()
                    Exit Sub
                End If
            End If
            dlg.ShowDialog(Me)
            If dlg.DialogResult = DialogResult.OK Then

                ' Even after the wizard returns OK, this second warning must be accepted before
                ' anything is applied. IIf only changes the wording, depending on whether a file
                ' is loaded.
                Dim response As Integer = MessageBox.Show("You are about to " & IIf(FileName <> "", "overwrite your existing model with the modifications just made ", "create a new model using the structure just specified ") & "with the Build Model wizard. You will not be able to undo these changes. Are you sure you want to continue?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If (response = MsgBoxResult.No) Then
                    dlg.Dispose()
                    Exit Sub
                End If

                ' The wizard's result is taken from Project(0). It becomes current, is marked as
                ' modified, and is the only entry placed in the version combo.
                ThisProject = Project(0)
                ThisProject.ProjectData.Modified = True
                cboVersion.Items.Clear()
                cboVersion.Items.Add(ThisProject.ProjectData.Name)
                cboVersion.SelectedIndex = 0
                EnableMenus(True)
                LoadForm()
            End If
            dlg.Dispose()
            dlg = Nothing
        Catch ex As Exception
            ' Any exception in the wizard flow is reported through ErrorMsg with an empty message
            ' text.
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Opens a file according to its extension, compared case-insensitively by upper-casing the
    ''' name. A .est file replaces the whole project, while .cal, .std and .ndo files load data into
    ''' the current project.
    ''' </summary>
    Private Sub OpenFile()
        ' Open an existing project or load
        ' a stand-alone data file

        With Me.OpenFileDialog
            .DefaultExt = "est"
            .Filter = "GaEst Model Files (*.est)|*.est" & _
                "|Field Calibration Files (*.cal)|*.cal" & _
                "|DO Standards Files (*.std)|*.std" & _
                "|Natural DO Files (*.ndo)|*.ndo" & _
                "|All GaEst Files (*.est,*.cal,*.std,*.ndo)|*.est;*.cal;*.std;*.ndo"
            .CheckFileExists = True
            .AddExtension = True
            .Multiselect = False
            .ValidateNames = True

            If .ShowDialog() = DialogResult.OK Then
                WriteProgress(0, 100, "Opening file " & .FileName & "...", Me)
                If .FileName.ToUpper Like "*.EST" Then
                    ' Open an .est file
                    If (SaveIfModified()) Then


                        ' Report windows are closed, and the screen is saved into the outgoing
                        ' project, before ReadProject replaces it.
                        CloseReportForms()


                        ' User clicked the Yes button
                        SaveForm()

                        Dim NumVers As Integer = 0
                        ' Versions are selected by the same rule as in the recent-files path. On
                        ' this path, the file is added to the MRU list but the list is not written
                        ' to the registry here, and a failed read leaves the list unchanged.
                        If ReadProject(.FileName, False, False, NumVers) Then   ' Read the model file
                            ' find out how many Versions of the model are in the file
                            cboVersion.Items.Clear()
                            For i As Integer = 0 To NumProjects - 1
                                cboVersion.Items.Add(Project(i).ProjectData.Name)
                            Next i
                            If cboVersion.Items.Count > 0 Then
                                If NumVers <= cboVersion.Items.Count - 1 Then
                                    cboVersion.SelectedIndex = NumVers
                                    ThisProject = Project(NumVers)
                                End If
                            End If

                            LoadForm()
                            mru.AddFile(.FileName)
                        End If
                    Else
                        ' User clicked the Cancel button
                        Exit Sub
                    End If
                    TabMain.SelectedIndex = 0

                ElseIf .FileName.ToUpper Like "*.CAL" Then
                    ' Open a .cal file
                    If ThisProject.ReadCalibrationData(.FileName) Then
                        ' After a successful calibration read, the form is redrawn and the branch
                        ' combo and tabs are reset to their first entries. The switch to main tab
                        ' 2 and branch tab 7 happens whether or not the read succeeded.
                        LoadForm()
                        cboBranch.SelectedIndex = 0
                        TabBranch.SelectedIndex = 0
                        TabModel.SelectedIndex = 0
                        TabMain.SelectedIndex = 0
                        ThisProject.ProjectData.Modified = True
                    End If
                    TabMain.SelectedIndex = 2
                    TabBranch.SelectedIndex = 7

                ElseIf .FileName.ToUpper Like "*.STD" Then
                    ' Open a .std file
                    If ThisProject.ReadStdData(.FileName) Then
                        LoadForm()
                    End If
                    ' .std and .ndo files are read by the same ReadStdData call. They differ only
                    ' in the DOStdType set afterwards, plus a note naming the source file for
                    ' .ndo. The type is set and LoadForm is run again even when the read returned
                    ' False, so the display always shows the new type.
                    ThisProject.ProjectData.DOStd.DOStdType = clsProject.enumDOStd.doBySegment
                    LoadForm()
                    TabMain.SelectedIndex = 2
                    TabBranch.SelectedIndex = 8
                    ThisProject.ProjectData.Modified = True

                ElseIf .FileName.ToUpper Like "*.NDO" Then
                    ' Open a .ndo file
                    If ThisProject.ReadStdData(.FileName) Then
                        LoadForm()
                    End If
                    ThisProject.ProjectData.DOStd.DOStdType = clsProject.enumDOStd.doNatural
                    ThisProject.ProjectData.DOStd.Notes = "Natural DO imported from " & .FileName
                    LoadForm()
                    TabMain.SelectedIndex = 2
                    TabBranch.SelectedIndex = 8
                    ThisProject.ProjectData.Modified = True

                Else
                    ' Unrecognized extension name
                    ErrorMsg("Cannot load this type of file.", Nothing)
                End If

                ' Progress is cleared and menus are enabled on every branch of the extension
                ' check, including the unrecognized one. Only the .est path can leave early, when
                ' SaveIfModified returns False.
                WriteProgress(100, 100, "", Nothing)
                EnableMenus(True)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Joins a second model file onto the current project at a chosen segment. The branch count is
    ''' recorded before ReadProject appends, so the first appended branch is NumOrig + 1. With 4
    ''' original branches and a file holding 2, branches 5 and 6 are new, and branch 5 is the one
    ''' attached.
    ''' </summary>
    Private Sub AppendFile()
        ' Appends one file to the end of another
        Try
            SaveForm()
            Dim dlg As New frmJoinModels
            If dlg.ShowDialog = DialogResult.OK Then
                Dim NumOrig As Integer = ThisProject.ProjectData.NumBranches
                Dim NumVers As Integer = 0
                If ReadProject(dlg.txtFileName.Text, True, False, NumVers) Then
                    ' The confluence segment is the leading number of the selected segment item.
                    ' That segment's river mile is copied to the joined branch, and both the
                    ' branch and its downstream section get a suffix naming the segment.
                    ThisProject.ProjectData.Branch(NumOrig + 1).DSConfluenceSegment = Val(dlg.lstSegment.SelectedItem)
                    With ThisProject.ProjectData.Branch(NumOrig + 1)
                        .Name &= " (Joined to segment " & CStr(.DSConfluenceSegment) & ")"
                        .DSSection.Name &= " (Joined to segment " & CStr(.DSConfluenceSegment) & ")"
                        .RMile = ThisProject.ProjectData.Segment(.DSConfluenceSegment).RMile
                    End With
                    ' The joined branches sit below the branch they flow into, as AddBranch sets them.
                    Dim Level As Integer = ThisProject.ProjectData.Branch(ThisProject.CalcBN(ThisProject.ProjectData.Branch(NumOrig + 1).DSConfluenceSegment)).BranchType + 1
                    ' Level is one more than the BranchType of the branch that CalcBN returns for
                    ' the confluence segment, and it is added to every appended branch. If that
                    ' branch has type 1, appended types 0 and 1 become 2 and 3, which keeps the
                    ' joined tree's internal nesting.
                    For b As Integer = NumOrig + 1 To ThisProject.ProjectData.NumBranches
                        ThisProject.ProjectData.Branch(b).BranchType += Level
                    Next b
                    ' CalcProcess(False) runs after the branch types are shifted, so it works from
                    ' the final structure. LoadForm then shows the result.
                    ThisProject.CalcProcess(False)
                    LoadForm()
                End If

                TabMain.SelectedIndex = 0
                StatusBarPanelText.Text = ""
            End If
            dlg.Dispose()
            dlg = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

End Class
