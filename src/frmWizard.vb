''' <summary>
''' A wizard form for laying out a model's branches and segments, which it holds in a working
''' project, BuildProject. When Rebuild is set before the form loads, BuildProject starts as a copy
''' of ThisProject; otherwise it starts as a new clsProject. The upper grid has one row per branch,
''' and selecting a row fills the lower grid with that branch's segments. Grid edits are written
''' straight into BuildProject, and CheckModel then re-runs CalcProcess to switch the red/green
''' indicator. Build either copies the result back to ThisProject or replaces the global project
''' list with one new project, made by merging DefaultProject's branch template with the built
''' geometry.
''' </summary>
Public Class frmWizard

    ''' <summary>
    ''' Backs the Rebuild property. Load reads it to pick the starting data, and Build reads it to
    ''' choose between writing back to ThisProject and creating a new project, so it must be set
    ''' before the form is shown.
    ''' </summary>
    Private Rebuilding As Boolean
    ''' <summary>
    ''' Template project. Build copies its Branch(1) into every branch of a new project, and
    ''' frmDefaults receives this same object so the user can edit it.
    ''' </summary>
    Dim DefaultProject As clsProject
    ''' <summary>
    ''' Working model that every grid edit, check and network drawing acts on.
    ''' </summary>
    Friend BuildProject As clsProject
    ''' <summary>
    ''' True while FillBranches rewrites the branch grid. SetCombolists and FillReaches return at
    ''' once while it is set, so any row-change events raised mid-rewrite do not read half-built
    ''' rows.
    ''' </summary>
    Private Initializing As Boolean
    Friend Property Rebuild As Boolean
        Get
            Return Rebuilding
        End Get
        Set(value As Boolean)
            Rebuilding = value
        End Set
    End Property

    Private Sub frmWizard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim App_Name As String

        App_Name = "GAEST"

        Dim form As Form = Me
        GetWindowPos(App_Name, form)

        'Load last saved Splitbar position
        fgBranches.Height = GetSetting("GAEST", Me.Name, "Splitbar", fgBranches.Height)
        '*************************************************

        ' INITIALIZE DEFAULT PROJECT
        DefaultProject = New clsProject
        ' The default project gets exactly two branch slots (indexes 0 and 1) and one segment
        ' slot, each initialized, because Build uses Branch(1) as its branch template.
        With DefaultProject.ProjectData
            .Initialize()
            .NumSegments = 0
            ReDim .Branch(1)
            ReDim .Segment(0)
            .Branch(0).Initialize()
            .Branch(1).Initialize()
            .Segment(0).Initialize()
        End With
        '**********************************

        ' INITIALIZE BUILD PROJECT
        BuildProject = New clsProject
        ' When not rebuilding, BuildProject keeps whatever a new clsProject starts with.
        If Rebuilding Then BuildProject.ProjectData = ThisProject.ProjectData.Copy
        txtName.Text = BuildProject.ProjectData.Name
        ' Showing the current count lets FillBranches compare it with NumBranches. For a new
        ' project with 0 branches, Max(0, 1) gives 1, so one "Branch 1" ending at EOM is added.
        udNumBranches.Text = BuildProject.ProjectData.NumBranches
        FillBranches()
        udNumBranches.Select()
        '*************************************

        ReplaceTooltipAndHelpText(Me, ToolTip, Nothing)

    End Sub

    Private Sub frmWizard_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        Dim App_Name As String

        App_Name = "GAEST"

        Dim form As Form = Me
        SaveWindowPos(App_Name, form)

        SaveSetting("GAEST", Me.Name, "Splitbar", fgBranches.Height)
    End Sub

    ''' <summary>
    ''' Moving to another branch row rebuilds that row's drop-down lists and shows that branch's
    ''' segments below.
    ''' </summary>
    Private Sub fgBranches_AfterRowColChange(sender As Object, e As C1.Win.FlexGrid.RangeEventArgs) Handles fgBranches.AfterRowColChange
        SetCombolists()
        FillReaches()
    End Sub

    ''' <summary>
    ''' Also handles Click, so the branch count is applied as soon as the up/down control is
    ''' clicked, not only when it loses focus.
    ''' </summary>
    Private Sub udNumBranches_Validated(sender As Object, e As EventArgs) Handles udNumBranches.Click, udNumBranches.Validated
        FillBranches()
        CheckModel()
    End Sub
    Private Sub SetCombolists()
        Dim i As Integer
        Dim BranchList As String
        Dim s1 As String

        ' During FillBranches the grid rows are not yet consistent with BuildProject.
        If Initializing Then Exit Sub

        i = fgBranches.Row
        With BuildProject.ProjectData
            ' Row 1 is the main stem and may only drain to the end of the model; every other row
            ' may pick any branch except itself, shown as "n. Name".
            If i = 1 Then
                fgBranches.Cols(3).ComboList = "End of Model"
            Else
                For i = 1 To .NumBranches
                    If i <> fgBranches.Row Then BranchList &= "|" & i & ". " & .Branch(i).Name
                Next i
                fgBranches.Cols(3).ComboList = BranchList
            End If

            If fgBranches(fgBranches.Row, 3) = "End of Model" Then
                s1 = "EOM"
            Else
                ' Val reads the leading number of text such as "2. Tributary", giving branch 2.
                ' The segment list is then every index from that branch's USSegment to DSSegment,
                ' e.g. "5. A|6. B|7. C".
                i = Val(fgBranches(fgBranches.Row, 3))
                s1 = ""
                For j As Integer = .Branch(i).USSegment To .Branch(i).DSSegment
                    s1 &= IIf(s1 = "", "", "|") & j & ". " & .Segment(j).USSection.Name
                Next
                ' An empty range still gives the drop-down one visible entry.
                If s1 = "" Then s1 = "(No Segments Defined)"
            End If
            fgBranches.Cols(4).ComboList = s1
        End With
    End Sub
    Private Sub FillBranches()

        ' Runs before Initializing is set, so the drop-down lists reflect the row selected before
        ' the rewrite.
        SetCombolists()

        Initializing = True
        With BuildProject.ProjectData
            Dim OldBC As Integer = .NumBranches
            ' Blank, zero or negative input is forced up to 1, and the control is updated to show
            ' the value actually used.
            Dim NewBC As Integer = Max(Val(udNumBranches.Text), 1)
            udNumBranches.Text = NewBC

            Dim i = 0
            fgBranches.SetRow(i, "Branch|No.", "Branch|Name", "Number of Segments",
                                         "Downstream Branch", "Downstream Segment", "Headwater D.A., sq. mi.")
            With fgBranches
                .Cols.Fixed = 1
                ' Column 4 holds text such as "5. Name", "EOM" or "Undefined", so its data type is
                ' set to String.
                .Cols(4).DataType = GetType(String)
                ' Enter does nothing, and Tab moves across cells and then leaves the grid.
                .KeyActionEnter = C1.Win.FlexGrid.KeyActionEnum.None
                .KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcrossOut
            End With

            ' Growing appends branches numbered OldBC+1..NewBC, each ending at EOM. Shrinking
            ' deletes from the highest index downward, so the lower indexes still to be kept never
            ' shift.
            If NewBC > OldBC Then
                For j As Integer = OldBC + 1 To NewBC
                    BuildProject.AddBranch("Branch " & j, clsProject.EOM, 1)
                    .Branch(j).DSConfluenceSegment = clsProject.EOM ' AT EOM CALC
                Next j
            Else
                For j As Integer = OldBC To NewBC + 1 Step -1
                    BuildProject.DeleteBranch(j, False)
                Next j
            End If

            ' One header row plus one row per branch.
            fgBranches.Rows.Count = .NumBranches + 1

            For Branch = 1 To .NumBranches
                Dim s1, s2 As String
                Dim i1 As Integer
                ' A branch ending at EOM shows "End of Model"/"EOM" on row 1 and "Undefined"
                ' elsewhere. Otherwise CalcBN's result is used as the owning branch index:
                ' confluence segment 7 in branch 2 shows "2. Name" and "7. SectionName".
                If .Branch(Branch).DSConfluenceSegment = clsProject.EOM Then
                    s1 = IIf(Branch = 1, "End of Model", "Undefined")
                    s2 = IIf(Branch = 1, "EOM", "Undefined")
                Else
                    i1 = .Branch(Branch).DSConfluenceSegment
                    Dim i2 = BuildProject.CalcBN(i1)
                    s1 = i2 & ". " & .Branch(i2).Name
                    s2 = i1 & ". " & .Segment(i1).USSection.Name
                End If
                fgBranches.SetRow(i, Branch, .Branch(Branch).Name, .Branch(Branch).NumSegments, s1, s2, .Branch(Branch).USBoundary.Flow.DrainageArea)
            Next Branch
        End With
        ' Row 1 is selected while Initializing is still True, so the selection change does not
        ' refill. The reaches are filled explicitly once the flag is cleared.
        fgBranches.Row = 1
        Initializing = False
        FillReaches()
    End Sub

    Private Sub fgBranches_AfterEdit(sender As Object, e As C1.Win.FlexGrid.RowColEventArgs) Handles fgBranches.AfterEdit
        Dim newval As String
        Dim i As Integer
        Dim NewNS As Integer
        ' Grid row numbers equal branch indexes because row 0 is the header.
        With BuildProject.ProjectData.Branch(e.Row)
            newval = fgBranches(e.Row, e.Col)
            Select Case e.Col
                Case 1  ' Branch name
                    .Name = newval
                Case 2  ' Number of segments
                    NewNS = Val(newval)
                    ' Shrinking deletes from the downstream end. With USSegment 4, DSSegment 8 and
                    ' NewNS 3, segments 8 and 7 are deleted, leaving 4 to 6; the loop stops at the
                    ' first deletion that reports failure. Growing inserts the difference at
                    ' DSSegment.
                    If NewNS < .NumSegments Then
                        For i = .DSSegment To .USSegment + NewNS Step -1
                            If Not (BuildProject.DeleteSegment(i, True)) Then Exit For
                        Next i
                    ElseIf NewNS > .NumSegments Then
                        BuildProject.InsertSegments(.DSSegment, True, NewNS - .NumSegments, "New Segment")
                    End If
                Case 3  ' Downstream branch
                    i = Val(newval)
                    ' Val returns 0 for text with no leading number, such as "End of Model", and
                    ' then nothing changes.
                    If i = 0 Then
                    Else
                        ' Picking a new downstream branch clears any previously chosen segment.
                        ' Column 4 therefore shows "EOM" on row 1 or "Undefined" elsewhere until a
                        ' segment is picked from the refreshed list.
                        .DSConfluenceSegment = clsProject.EOM
                        Dim USSeg = BuildProject.ProjectData.Branch(i).USSegment
                        For j = 1 To BuildProject.ProjectData.Branch(i).NumSegments
                            USSeg = BuildProject.ProjectData.Segment(USSeg).DSSegment
                        Next j

                        Dim s2 As String
                        If .DSConfluenceSegment = clsProject.EOM Then
                            If e.Row = 1 Then
                                s2 = "EOM"
                            Else
                                s2 = "Undefined"
                            End If
                        Else
                            Dim j = .DSConfluenceSegment
                            s2 = j & ". " & BuildProject.ProjectData.Segment(j).USSection.Name
                        End If

                        fgBranches(e.Row, 4) = s2
                        ' A branch's type is one more than the type of the branch it joins, e.g.
                        ' joining a type-1 branch makes it type 2.
                        .BranchType = BuildProject.ProjectData.Branch(i).BranchType + 1
                    End If
                Case 4  ' Downstream segment
                    ' Choosing the "(No Segments Defined)" placeholder leaves the cell reading
                    ' "Undefined" and, since Val gives 0, changes nothing.
                    If newval Like "(*" Then fgBranches(e.Row, 4) = "Undefined"
                    If Val(newval) <> 0 Then
                        .DSConfluenceSegment = Val(newval)
                        Dim i3 = BuildProject.CalcBN(.DSConfluenceSegment)
                        ' The type is again one more than that of the branch that owns the chosen
                        ' segment, as found by CalcBN.
                        .BranchType = BuildProject.ProjectData.Branch(i3).BranchType + 1
                    End If

                Case 5
                    ' Column 5 is the headwater drainage area. Non-numeric text gives 0.
                    .USBoundary.Flow.DrainageArea = Val(newval)
            End Select
        End With
        ' Every branch edit refreshes the segment grid and the red/green indicator.
        FillReaches()
        CheckModel()
    End Sub

    Private Sub FillReaches()

        ' Skipped during FillBranches, which calls it itself once the rewrite is done.
        If Initializing Then Exit Sub
        Dim s As Integer

        Dim CurrentBranch As Integer = fgBranches.Row
        Dim i = 0
        With BuildProject.ProjectData
            With fgReaches
                ' The grid is hidden while it is rewritten and shown again after the last row.
                .Visible = False
                fgReaches.SetRow(i, "Segment|No.", "Segment|Name", "Length|ft",
                    "Volume|MG", "Depth|ft", "Section|Area, 1000 sf")
                .Cols.Fixed = 1
                .KeyActionEnter = C1.Win.FlexGrid.KeyActionEnum.None
                .KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcrossOut
                .Rows.Count = BuildProject.ProjectData.Branch(CurrentBranch).NumSegments + 1
            End With

            ' Segments are visited by following DSSegment links from the branch's upstream
            ' segment, NumSegments times, not by index order.
            s = .Branch(CurrentBranch).USSegment

            For SegNum = 1 To .Branch(CurrentBranch).NumSegments
                With .Segment(s)
                    fgReaches.SetRow(i, s, .USSection.Name, .Length, .Volume, .Depth, .USSection.Area)
                    s = .DSSegment
                    ' When a chain reaches EOM, 0 is used in place of that marker as the next
                    ' index.
                    If s = clsProject.EOM Then s = 0
                End With
            Next SegNum
            fgReaches.Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Writes the selected branch's segment grid back to segments USSegment..DSSegment. The five
    ''' fields are read in the column order FillReaches writes them: name, length, volume, depth,
    ''' area.
    ''' </summary>
    Private Sub fgReaches_Validated(sender As Object, e As EventArgs) Handles fgReaches.Validated
        Dim reach = 1
        With BuildProject.ProjectData.Branch(fgBranches.Row)
            For j = .USSegment To .DSSegment
                With BuildProject.ProjectData.Segment(j)
                    Dim col As Integer = 1
                    .USSection.Name = fgReaches.GetCell(reach, col, Nothing, False)
                    .Length = fgReaches.GetCell(reach, col, Nothing, False)
                    .Volume = fgReaches.GetCell(reach, col, Nothing, False)
                    .Depth = fgReaches.GetCell(reach, col, Nothing, False)
                    .USSection.Area = fgReaches.GetCell(reach, col, Nothing, True)
                End With
            Next
        End With
        ' Edits to segment values also re-run the geometry check.
        CheckModel()
    End Sub

    Private Sub fg_BeforeContextMenu(sender As Object, e As ContextMenuEventArgs) Handles fgReaches.BeforeContextMenu, fgBranches.BeforeContextMenu
        Select Case e.ContextMenuType
            ' Row-header menus are cancelled on both grids, so rows change only through the branch
            ' count and segment count cells; every other menu type proceeds.
            Case ContextMenuEventArgs.ContextMenuTypeEnum.RowHead,
                 ContextMenuEventArgs.ContextMenuTypeEnum.RowHeadNewRow,
                 ContextMenuEventArgs.ContextMenuTypeEnum.RowHeadMultiple
                MsgBox("You cannot change the number of rows directly; please use the controls above to increase or decrease the number of branches and reaches as explained on the Instructions button.", MsgBoxStyle.ApplicationModal, "Warning")
                e.Cancel = True
                Exit Sub
            Case Else
        End Select
    End Sub

    Private Sub btnDefaults_Click(sender As Object, e As EventArgs) Handles btnDefaults.Click
        Dim f As frmDefaults = New frmDefaults
        ' The same object is passed, so defaults edited in the dialog are the ones Build later
        ' uses.
        f.DefaultProject = DefaultProject
        f.ShowDialog(Me)
    End Sub

    Private Sub btnBuild_Click(sender As Object, e As EventArgs) Handles btnBuild.Click
        ' When the structure check fails, the user may still build after confirming; answering No
        ' leaves the form open.
        If Not BuildProject.CalcProcess(False) Then
            If MessageBox.Show("Do you want to build this model even though the structure is incorrect?",
                                   "Build Model", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        End If
        If Rebuilding Then
            ' Rebuild mode replaces ThisProject's data with a copy of the working model and closes
            ' with OK.
            ThisProject.ProjectData = BuildProject.ProjectData.Copy
            Me.DialogResult = DialogResult.OK
            Exit Sub
        End If
        ' A new build replaces the global project list with one project and sets the file name.
        NumProjects = 1
        ReDim Project(0)
        Project(0) = New clsProject
        FileName = "GaEst1.est"

        Project(0).ProjectData = DefaultProject.ProjectData.Copy
        With Project(0).ProjectData
            .Name = txtName.Text
            .NumBranches = BuildProject.ProjectData.NumBranches
            .NumSegments = BuildProject.ProjectData.NumSegments
            ' The copy targets the NumBranchType array taken from DefaultProject's copy, so that
            ' array must be at least as long as the source.
            BuildProject.ProjectData.NumBranchType.CopyTo(.NumBranchType, 0)
            ReDim .Branch(.NumBranches)
            ReDim .Segment(.NumSegments)

            ' Indexes 0..NumBranches are filled, matching the ReDim above. Each branch starts as a
            ' copy of the default template, then takes its geometry fields from the working model.
            For b = 0 To .NumBranches
                .Branch(b) = DefaultProject.ProjectData.Branch(1).Copy
                With .Branch(b)
                    .Name = BuildProject.ProjectData.Branch(b).Name
                    .BranchType = BuildProject.ProjectData.Branch(b).BranchType
                    .NumSegments = BuildProject.ProjectData.Branch(b).NumSegments
                    .USSegment = BuildProject.ProjectData.Branch(b).USSegment
                    .DSConfluenceSegment = BuildProject.ProjectData.Branch(b).DSConfluenceSegment
                    .USBoundary.Flow.DrainageArea = BuildProject.ProjectData.Branch(b).USBoundary.Flow.DrainageArea
                End With
            Next b

            ' Segments are copied whole from the working model, and the listed fields are then set
            ' again from the same source.
            For sn = 0 To .NumSegments
                .Segment(sn) = BuildProject.ProjectData.Segment(sn).Copy
                With .Segment(sn)
                    .USSection.Name = BuildProject.ProjectData.Segment(sn).USSection.Name
                    .USSegment = BuildProject.ProjectData.Segment(sn).USSegment
                    .DSSegment = BuildProject.ProjectData.Segment(sn).DSSegment
                    .Trib.Flow.DrainageArea = BuildProject.ProjectData.Segment(sn).Trib.Flow.DrainageArea
                    .Length = BuildProject.ProjectData.Segment(sn).Length
                    .Volume = BuildProject.ProjectData.Segment(sn).Volume
                End With
            Next sn
        End With
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCheck_Click(sender As Object, e As EventArgs) Handles btnCheck.Click
        ' A message is shown here only when the check passes.
        If BuildProject.CalcProcess(False) Then
            MessageBox.Show("Your model geometry was examined and found to be correct.", "Check Geometry",
                              MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub CheckModel()
        ' Exactly one of the two indicator pictures is visible after each call.
        Dim Green = BuildProject.CalcProcess(True)
        picRed.Visible = Not (Green)
        picGreen.Visible = Green
    End Sub
    Private Sub btnProcedure_Click(sender As Object, e As EventArgs) Handles btnProcedure.Click
        ' VB string literals have no escapes, so the two characters "\n" stay in the text until
        ' Replace turns each one into a CR/LF pair.
        MessageBox.Show(("General:\n\nUse this form to lay out the basic geometry " &
                                    "of your new model and enter selected information " &
                                    "for your branches and segments. Use this simplified editor " &
                                    "to get a head start on your model; you can later " &
                                    "come back here to modify your model, or use the full power " &
                                    "of the GaEst editor to add and remove branches and segments " &
                                    "and enter all geometric and water quality data.\n\n" &
                                    "Model Building Sequence:\n\n" &
                                    "We recommend that you build your model branch by branch. Start " &
                                    "with the Main Stem as the first branch and specify the approximate " &
                                    "number of segments in that branch. Enter all information for each " &
                                    "segment in that branch.\n\n" &
                                    "Branch Junctions:\n\n" &
                                    "You can only join one branch to a given segment at a time. Note " &
                                    "that the grid generally does not prevent you from joining branches " &
                                    "inappropriately, however clicking the Check button will discover " &
                                    "most errors.\n\nSegments:\n\n" &
                                    "Enter the segments for a branch from upstream to downstream. If you " &
                                    "need to reduce the number of segments in a branch, just enter the " &
                                    "new number of segments in the upper grid (segments are removed " &
                                    "from the bottom of the list). You cannot insert and delete segments " &
                                    "in the middle of a branch using this form (however you can do this " &
                                    "using the model editor after you build your model). You can cut " &
                                    "and paste cells in the grids if you need to by right-clicking on " &
                                    "the grid.\n\nRepeat for All Branches:\n\n" &
                                    "After you have entered all information for a given branch, add a new " &
                                    "one by incrementing the branch count, specifying the desired number " &
                                    "of segments for that new branch, and selecting the downstream branch " &
                                    "and segment using the drop-down lists. Fill in all the segments again, " &
                                    "and repeat until all branches and segments have been specified.\n\n").Replace("\n", vbCrLf),
                                    "Build Model Instructions", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub DrawNetwork()
        BuildProject.DrawNetwork(Me.picNetwork, Me.vsNetwork, False, 0, 0)
    End Sub
    Private Sub TabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabMain.SelectedIndexChanged
        ' The network is drawn when the second tab (index 1) is selected and on every repaint of
        ' that tab page.
        If TabMain.SelectedIndex = 1 Then DrawNetwork()
    End Sub

    Private Sub TabPage2_Paint(sender As Object, e As PaintEventArgs) Handles TabPage2.Paint
        DrawNetwork()
    End Sub

    Private Sub picNetwork_MouseMove(sender As Object, e As MouseEventArgs) Handles picNetwork.MouseMove
        ' TOOLTIPS
        Dim ss As String = ""
        With BuildProject.ProjectData
            For BranchNum = 1 To .NumBranches
                With .Branch(BranchNum)
                    ' A branch label's hit box is centred horizontally on Pt.X, as wide as the
                    ' name measured in bold underlined 10-point Arial, and reaches TextHeight
                    ' pixels above Pt.Y.
                    Dim BranchToolTipFont As New Font("Arial", 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point), g As Graphics = picNetwork.CreateGraphics
                    Dim TextWidth As Integer = g.MeasureString(.Name, BranchToolTipFont).Width
                    Dim TextHeight As Integer = g.MeasureString(.Name, BranchToolTipFont).Height
                    g.Dispose() : BranchToolTipFont.Dispose()
                    If .Pt.X - TextWidth / 2 < e.X AndAlso
                       e.X < .Pt.X + TextWidth / 2 AndAlso
                       .Pt.Y - TextHeight < e.Y AndAlso
                       e.Y < .Pt.Y Then

                        Dim ds As String
                        If .DSConfluenceSegment = clsProject.EOM Then
                            ds = "End of Model"
                        Else
                            ds = .DSConfluenceSegment & ". " & BuildProject.ProjectData.Segment(.DSConfluenceSegment).USSection.Name
                        End If

                        ss = "Branch " & BranchNum & ". " & .Name &
                            vbLf & "No. Segments = " & .NumSegments &
                            vbLf & "D.S. Segment = " & ds &
                            vbLf & "H.W. Area = " & .USBoundary.Flow.DrainageArea

                        ' Only the first branch whose label is under the cursor is reported.
                        Exit For
                    End If
                End With
            Next BranchNum
            For SegNum As Integer = 1 To .NumSegments
                With .Segment(SegNum)
                    ' Segments use a fixed box 20 px wide and 40 px tall centred on Pt. Every
                    ' match is appended, with a blank line between entries.
                    If .Pt.X - 10 < e.X AndAlso e.X < .Pt.X + 10 AndAlso
                        .Pt.Y - 20 < e.Y AndAlso e.Y < .Pt.Y + 20 Then
                        ss &= IIf(ss = "", "", vbLf & vbLf) & "Segment " &
                              SegNum & ". " & .USSection.Name & vbLf &
                              "Area = " & .Trib.Flow.DrainageArea & vbLf &
                              "Length = " & .Length
                    End If
                End With
            Next SegNum
            ' When nothing is under the cursor ss is empty, so the tooltip text is cleared.
            ToolTip.SetToolTip(Me.picNetwork, ss)
        End With

    End Sub

    Private Sub frmWizard_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Only when the form has a parent form, maximizing it maximizes the parent, and restoring
        ' it to Normal restores a maximized parent.
        If MyBase.ParentForm IsNot Nothing Then
            If MyBase.WindowState = FormWindowState.Maximized Then
                MyBase.ParentForm.WindowState = FormWindowState.Maximized
            End If
            If MyBase.WindowState = FormWindowState.Normal And MyBase.ParentForm.WindowState = FormWindowState.Maximized Then
                MyBase.ParentForm.WindowState = FormWindowState.Normal
            End If
        End If
    End Sub

End Class
