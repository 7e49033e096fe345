' Maintains a river model's project: an array of segments, numbered from 1 to NumSegments and
' linked by upstream and downstream indices, grouped into branches. Each branch owns a contiguous
' run of segments and can discharge into a segment of another branch. Adding, inserting or
' deleting segments or branches renumbers the stored segment indices (segment links, branch head
' and confluence references, and each WTF's and O2 injection's PctDist array) so they stay aligned
' with the segment array, and then sets Modified. The header reader and writer handle the opening
' block of model and companion data files in a labelled current layout and an older one. A
' companion file is accepted only when its counts match the loaded project.
Partial Friend Class clsProject

    Friend Const MIN_DAM_HT As Double = 5.0 '# Minimum height of a generic low-head hydroelectric dam
    Friend Const MAX_DAM_HT As Double = 15.0 '# Max height of a generic low-head hydroelectric dam (15 feet, 4.5 meters, assumption)

    ''' <summary>
    ''' Multiply a flow in MGD by this to get CFS, e.g. 2 MGD × 1.5473 = 3.0946 CFS.
    ''' </summary>
    Friend Const MGD_CFS As Double = 1.5473 '# conversion factor from MGD to CFS

    '# combined branch-segment numbering of end-of-branches
    Friend Const EOBR As Integer = 999 '# has to be single-digit greater than max number of branches 
    ''' <summary>
    ''' Insert and delete never shift a link equal to EOM, so it acts as a fixed end marker rather
    ''' than a segment number; a real segment numbered EOM would be mistaken for it.
    ''' </summary>
    Friend Const EOM As Integer = 9999 '# has to be single-digit greater than EOBR

    ''' <summary>
    ''' Pipe-separated form of the same entries, in the same order, as TypeDesc below; FlowList
    ''' likewise matches FlowDesc.
    ''' </summary>
    Friend Const TypeList As String = "Fixed|Calculated|LandUse"
    Friend Const FlowList As String = "Fixed|Calc yield|Calc land use"

    Friend Shared BranchDesc() As String = {"Main Stem", "Branch", "Sub-branch", "Sub-branch 4", "Sub-branch 5", "Sub-branch 6", "Sub-branch 7", "Sub-branch 8", "Sub-branch 9", "Sub-branch 10", "Sub-branch 11", "Sub-branch 12"}
    Friend Shared TypeDesc() As String = {"Fixed", "Calculated", "LandUse"}
    Friend Shared FlowDesc() As String = {"Fixed", "Calc yield", "Calc land use"}
    ''' <summary>
    ''' Lists whose first entry is empty leave code 0 unlabelled, so their meaningful codes start at
    ''' 1.
    ''' </summary>
    Friend Shared DOSatEqnDesc() As String = {"", "Traditional ASCE", "APHA Standard Methods"}
    Friend Shared DOSatBasisDesc() As String = {"", "Chloride", "Salinity"}
    Friend Shared SalConvDesc() As String = {"", "Site-specific", "APHA Standard Methods"}
    Friend Shared NH3CritDesc() As String = {"Site-specific", "EPA"}
    Friend Shared DOStdDesc() As String = {"No DO Standard", "Fixed Minimum", "User-defined by Segment", "Natural DO Standard", "Coastal Permitting Strategy"}

    Public ProjectData As clsProject.structProject
    Public LastProjectData As clsProject.structProject ' used to restore after running scenarios
    Friend NumPriorRuns As Integer

    Private xmin, ymin, xmax, ymax As Double
    Private level As Integer
    Private firstX, firstY As Double ' used with Setpixel to track the beginning of a line segment
    Private lastX, lastY As Double ' used with Setpixel to track the end of a line segment
    Private customLimits As Boolean ' Plot has a custom scaling
    Private ScaledPicture As clsScaledPicture
    Friend Sub New()
        ' Initialize
        ProjectData.Initialize()
        LastProjectData.Initialize()
        NumPriorRuns = 0
    End Sub

    ''' <summary>
    ''' Appends the new segments at the end of the segment array and makes them one new branch.
    ''' Existing segment numbers are not touched, so no renumbering of other branches is needed.
    ''' </summary>
    Friend Sub AddBranch(Name As String, DSSegment As Integer, numSegmentsAdded As Integer)
        With ProjectData
            .NumSegments += numSegmentsAdded

            'add segment
            ReDim Preserve .Segment(.NumSegments)
            ' Chains the new run. With 10 existing segments and 3 added, 11.US=0, 12.US=11,
            ' 13.US=12, 11.DS=12, 12.DS=13, and 13.DS takes the DSSegment argument, the confluence
            ' the branch drains into.
            For i = .NumSegments To .NumSegments - numSegmentsAdded + 1 Step -1
                With .Segment(i)
                    .Initialize()
                    .USSegment = IIf(i = ProjectData.NumSegments - numSegmentsAdded + 1, 0, i - 1)
                    .DSSegment = IIf(i = ProjectData.NumSegments, DSSegment, i + 1)
                End With
            Next

            'redimension WTF
            For w = 1 To .NumWTFs
                ' ReDim Preserve fills the new Double slots with zero, so no WTF or O2 injection
                ' sends anything to the added segments.
                ReDim Preserve .WTF(w).PctDist(.NumSegments)
            Next

            'redimension O2Injection
            For o = 1 To .NumO2Injections
                ReDim Preserve .O2Injection(o).PctDist(.NumSegments)
            Next

            'add branch
            .NumBranches += 1
            ReDim Preserve .Branch(.NumBranches)
            With .Branch(.NumBranches)
                .Initialize()
                If ProjectData.NumBranches = 1 Then 'main stem
                    .BranchType = enumBranchType.btMainStem
                Else
                    ' A later branch starts as a copy of the previous branch's settings. Name,
                    ' counts and links are overwritten below.
                    ProjectData.Branch(ProjectData.NumBranches) = ProjectData.Branch(ProjectData.NumBranches - 1).Copy
                End If
                .Name = Name
                .NumSegments = numSegmentsAdded
                .USSegment = ProjectData.NumSegments - .NumSegments + 1
                .DSConfluenceSegment = DSSegment
                ' The type is one level beyond the type of the branch that owns the confluence
                ' segment, which also replaces the main-stem value set above.
                .BranchType = ProjectData.Branch(CalcBN(.DSConfluenceSegment)).BranchType + 1
                .DSSection.Initialize()
                .DSSection.Name = .Name & " downstream confluence"
            End With
            .Modified = True

        End With
    End Sub

    ''' <summary>
    ''' Removes branch b and all its segments after two confirmations. It refuses while any branch
    ''' discharges into one of b's segments, because those confluence references would be left
    ''' pointing at removed segments.
    ''' </summary>
    Friend Sub DeleteBranch(b As Integer, Optional ByVal CheckGeometry As Boolean = True)

        With ProjectData
            If MessageBox.Show(String.Format("Are you really sure you want to delete branch {0} ({1})? You will not be able to undo this change.", b, .Branch(b).Name), "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then Exit Sub
            If .Branch(b).NumSegments <> 0 Then
                For i = 1 To .NumBranches
                    If CalcBN(.Branch(i).DSConfluenceSegment) = b Then
                        MessageBox.Show(String.Format("Branch {0} ({1}) indicates that it discharges into Segment {2} which is part of this branch. You cannot delete this branch until all connections to it have been removed.", i, .Branch(i).Name, .Branch(i).DSConfluenceSegment), "Error Deleting Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Next
                If MessageBox.Show("This will delete ALL Segments assigned to this branch. Are you sure you want to continue?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then Exit Sub
                ' Each forced delete removes the branch's current head. DeleteSegment advances
                ' USSegment past r and then shifts it back down by one, so the next segment lands
                ' at the same index. The loop stops at the first segment that cannot be removed.
                For i = 1 To .Branch(b).NumSegments
                    If Not DeleteSegment(.Branch(b).USSegment, True) Then Exit Sub
                Next
            End If
            ' Branches above b move down one slot; the array keeps its length and NumBranches
            ' marks the end.
            .NumBranchType(.Branch(b).BranchType) -= 1
            For i = b To .NumBranches - 1
                .Branch(i) = .Branch(i + 1)
            Next
            .NumBranches -= 1
            .Modified = True
            ' only check geometry if we're doing something other than deleting a branch
            '   with no segments. Otherwise, causes general protection fault
            If CheckGeometry Then CalcProcess(False)

        End With
    End Sub

    ''' <summary>
    ''' Inserts numInsSegments blank segments in branch b at position r, or after r when After is
    ''' set. Every later segment moves up by numInsSegments, and each index at or beyond r is raised
    ''' by the same amount, except EOM.
    ''' </summary>
    Friend Sub InsertSegments(r As Integer, After As Boolean, numInsSegments As Integer, SegmentName As String)

        With ProjectData

            Dim b As Integer = CalcBN(r)
            If After Then r += 1
            .Branch(b).NumSegments += numInsSegments
            For i = 1 To .NumBranches
                If i <> b Then
                    With .Branch(i)
                        ' Branch b is skipped so that its head stays at r when inserting at the
                        ' front. The first new segment then becomes the head.
                        If .USSegment >= r Then .USSegment += numInsSegments
                        If .DSConfluenceSegment >= r And .DSConfluenceSegment <> EOM Then .DSConfluenceSegment += numInsSegments
                    End With
                End If
            Next

            .NumSegments += numInsSegments
            ReDim Preserve .Segment(.NumSegments)
            ' Shifts from the top down so nothing is overwritten before it is copied. With a
            ' branch of 4..6, inserting 2 after 5 gives r=6: the old 6 moves to 8 and its US of 5
            ' becomes 7. New 6 gets US 5, DS 7; new 7 gets US 6, DS 8.
            For i = .NumSegments To r + numInsSegments Step -1
                .Segment(i) = .Segment(i - numInsSegments).Copy
                If .Segment(i).USSegment >= r - 1 And .Segment(i).USSegment <> 0 Then .Segment(i).USSegment += numInsSegments
                If .Segment(i).DSSegment >= r And .Segment(i).DSSegment <> EOM Then .Segment(i).DSSegment += numInsSegments
            Next
            For i = r To r + numInsSegments - 1
                ' New segments copy the segment that follows them, or the one before when they are
                ' appended at the array end. Length is then cleared and the name set.
                If r + numInsSegments > .NumSegments Then
                    .Segment(i) = .Segment(r - 1).Copy
                Else
                    .Segment(i) = .Segment(r + numInsSegments).Copy
                End If
                With .Segment(i)
                    .USSegment = IIf(i = r And r = ProjectData.Branch(b).USSegment, 0, i - 1)
                    .DSSegment = i + 1
                    .Length = 0.0
                    .USSection.Name = SegmentName
                End With
            Next
            ' When the new run ends the branch, the old last segment hands its downstream target
            ' to the last new segment and now flows into r.
            If r + numInsSegments - 1 = .Branch(b).DSSegment Then
                Dim t As Integer
                t = .Segment(r - 1).DSSegment
                .Segment(r - 1).DSSegment = r
                .Segment(r + numInsSegments - 1).DSSegment = t
            End If

            ' At the branch head the first new segment has no upstream segment, and the old head,
            ' now at r+numInsSegments, points back to the last new one.
            If r = .Branch(b).USSegment Then
                .Segment(r).USSegment = 0
                .Segment(r + numInsSegments).USSegment = r + numInsSegments - 1
            End If

            'insert WTF
            For w = 1 To .NumWTFs
                ' PctDist entries shift with their segments. The new segments get 0 so the
                ' existing distribution is unchanged.
                ReDim Preserve .WTF(w).PctDist(.NumSegments)
                For i = .NumSegments To r + numInsSegments Step -1
                    .WTF(w).PctDist(i) = .WTF(w).PctDist(i - numInsSegments)
                Next
                For i = r To r + numInsSegments - 1
                    .WTF(w).PctDist(i) = 0.0
                Next
            Next

            'insert O2Injection
            For o = 1 To .NumO2Injections
                ReDim Preserve .O2Injection(o).PctDist(.NumSegments)
                For i = .NumSegments To r + numInsSegments Step -1
                    .O2Injection(o).PctDist(i) = .O2Injection(o).PctDist(i - numInsSegments)
                Next
                For i = r To r + numInsSegments - 1
                    .O2Injection(o).PctDist(i) = 0.0
                Next
            Next

            .Modified = True

        End With
    End Sub

    ''' <summary>
    ''' Removes segment r and shifts every later segment down by one, lowering indices above r
    ''' except EOM. It returns False without changes if the user declines, a branch discharges into
    ''' r, or r is its branch's only segment. ForceDelete skips the prompt and the only-segment
    ''' check.
    ''' </summary>
    Friend Function DeleteSegment(r As Integer, Optional ByVal ForceDelete As Boolean = False) As Boolean
        With ProjectData
            If Not ForceDelete Then
                If MessageBox.Show(String.Format("Are you really sure you want to delete Segment {0})? You will not be able to undo this change.", r), "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then GoTo DelSegFailed
            End If

            For i = 1 To .NumBranches
                If .Branch(i).DSConfluenceSegment = r Then
                    MessageBox.Show(String.Format("Branch {0} ({1}) indicates that it discharges into this Segment. You cannot delete this Segment until all connections to it have been removed.", i, .Branch(i).Name), "Error Deleting Segment", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    GoTo DelSegFailed
                End If
            Next

            With .Branch(CalcBN(r))
                If .NumSegments = 1 And Not ForceDelete Then
                    ErrorMsg("You cannot delete the only Segment in a branch.", Nothing)
                    GoTo DelSegFailed
                End If

                .NumSegments -= 1
                ' If r was the branch's last segment, its predecessor takes over r's downstream
                ' target. That target is lowered by one if it lies above r.
                If .NumSegments > 0 And r = .USSegment + .NumSegments Then
                    ProjectData.Segment(r - 1).DSSegment = ProjectData.Segment(r).DSSegment
                    If ProjectData.Segment(r - 1).DSSegment > r And ProjectData.Segment(r - 1).DSSegment <> EOM Then ProjectData.Segment(r - 1).DSSegment -= 1
                End If
                ' This raises the head past r so that the loop below, which lowers every head
                ' above r, brings it back to r, where the next segment will sit.
                If .USSegment = r Then .USSegment += 1
            End With
            For i = 1 To .NumBranches
                With .Branch(i)
                    If .USSegment > r Then .USSegment -= 1
                    If .DSConfluenceSegment > r And .DSConfluenceSegment <> EOM Then .DSConfluenceSegment -= 1
                End With
            Next
            ' Shifting segment r+1 into r lowers its US from r to r-1, which keeps the chain
            ' connected across the gap.
            For i = r To .NumSegments - 1
                .Segment(i) = .Segment(i + 1).Copy
                If .Segment(i).DSSegment >= r And .Segment(i).DSSegment <> EOM Then .Segment(i).DSSegment -= 1
                If .Segment(i).USSegment >= r And .Segment(i).USSegment <> EOM Then .Segment(i).USSegment -= 1
            Next
            ' When r was the head, the segment now at r starts the branch and has no upstream
            ' neighbour.
            If .Branch(CalcBN(r)).USSegment = r Then .Segment(r).USSegment = 0

            For w = 1 To .NumWTFs
                For i = r To .NumSegments - 1
                    .WTF(w).PctDist(i) = .WTF(w).PctDist(i + 1)
                Next
                ' NumSegments still holds the old count here, so NumSegments - 1 is the new size.
                ' The segment array itself is not shrunk; NumSegments marks its end.
                ReDim Preserve .WTF(w).PctDist(.NumSegments - 1)
            Next

            For o = 1 To .NumO2Injections
                For i = r To .NumSegments - 1
                    .O2Injection(o).PctDist(i) = .O2Injection(o).PctDist(i + 1)
                Next
                ReDim Preserve .O2Injection(o).PctDist(.NumSegments - 1)
            Next

            .NumSegments -= 1
            .Modified = True
            Return True
DelSegFailed:
            Return False
        End With
    End Function

    ''' <summary>
    ''' Reads a header with Input, one comma-delimited field at a time. Labels go into t and are
    ''' discarded. Proj and Ver receive the values. Returns False only for a companion file whose
    ''' counts disagree with the loaded project.
    ''' </summary>
    Private Function ReadHeader(ByRef Proj As clsProject.structProject, fil As Integer, ByRef Ver As Double, IsModelFile As Boolean) As Boolean
        Dim t As String = ""
        Dim v As String = ""
        Dim ns, nb, nt As Integer
        Input(fil, t)
        ' "PROJ: " marks the labelled layout WriteHeader writes: name, date, version, blank line,
        ' label/count pairs, and a final blank line.
        If t = "PROJ: " Then
            Input(fil, Proj.Name) : Proj.Name = Proj.Name.Trim
            Input(fil, t) : Input(fil, Proj.ModelDate)
            Input(fil, v) : Input(fil, t)
            ' Rounding to 2 places lets comparisons such as Ver >= 3.0 work on the parsed text.
            Ver = Math.Round(Val(v), 2)
            Input(fil, t)
            ' A model file sets the project counts. Other files keep segment, branch and WTF
            ' counts in locals for the check below, though the O2 injection count still goes into
            ' Proj.
            If IsModelFile Then
                Input(fil, t) : Input(fil, Proj.NumSegments)
                Input(fil, t) : Input(fil, Proj.NumBranches)
                Input(fil, t) : Input(fil, Proj.NumWTFs)
                If Ver >= 3.0 Then
                    Input(fil, t) : Input(fil, Proj.NumO2Injections)
                End If
            Else
                Input(fil, t) : Input(fil, ns)
                Input(fil, t) : Input(fil, nb)
                Input(fil, t) : Input(fil, nt)
                If Ver >= 3.0 Then
                    Input(fil, t) : Input(fil, Proj.NumO2Injections)
                End If
            End If
            Input(fil, t)
        Else
            ' The older layout has a title field before the counts, except in .EST files. It
            ' carries no branch, WTF or O2 data, so one branch and three WTFs are assumed and
            ' version 2.12 is reported.
            If Not FileName.ToUpper Like "*.EST" Then Input(fil, t)
            If IsModelFile Then
                Input(fil, Proj.NumSegments)
                Proj.NumBranches = 1
                Proj.NumWTFs = 3
                Proj.NumO2Injections = 0
            Else
                ' Non-model files consume one more label field than model files before the segment
                ' count.
                Input(fil, t) : Input(fil, ns)
                nb = 1
                nt = 3
            End If
            Proj.ModelDate = Now
            Ver = 2.12

            Input(fil, t)
        End If
        ' The check compares against ProjectData, the loaded model, not Proj. The WTF count is
        ' read but not compared.
        If Not IsModelFile And (ns <> ProjectData.NumSegments Or nb <> ProjectData.NumBranches) Then
            ErrorMsg("Error reading header in calibration or standards file: the number of branches or segments does not match the model file.", Nothing)
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Writes the header that ReadHeader parses. Version2 produces the older layout: an optional
    ''' title chosen by extension and then only the segment count.
    ''' </summary>
    Private Sub WriteHeader(fil As Integer, IsModelFile As Boolean, Optional ByVal Version2 As Boolean = False)
        With ProjectData
            If Version2 Then
                If Not FileName.ToUpper Like "*.EST" Then
                    If FileName.ToUpper Like "*.CAL" Then
                        WriteLine(fil, "Field Calibration Data:")
                    ElseIf FileName.ToUpper Like "*.NAT" Then
                        WriteLine(fil, "Natural Conditions Data:")
                    End If
                End If
                WriteLine(fil, "No. Segs =", .NumSegments)
            Else
                ' WriteLine encloses strings in double quotes, so quotes in the name become two
                ' single quotes to keep the field readable by Input.
                WriteLine(fil, "PROJ: ", .Name.Replace("""", "''"))
                WriteLine(fil, "DATE: ", Format(.ModelDate, "MM-dd-yyyy"))

                ' The written version is fixed at 4.00, which is at least 3.0, so ReadHeader
                ' expects the O2 injection count that follows.
                WriteLine(fil, (4.0).ToString("0.00"), " = GaEst Version Number")
                WriteLine(fil, "")
                WriteLine(fil, "No. Segs =", .NumSegments)
                WriteLine(fil, "No. Branches =", .NumBranches)
                WriteLine(fil, "No. WTFs =", .NumWTFs)
                WriteLine(fil, "No. O2 Inj. =", .NumO2Injections)
            End If
            ' ReadHeader consumes this blank line as its final field in both layouts.
            WriteLine(fil, "")
        End With
    End Sub

End Class
