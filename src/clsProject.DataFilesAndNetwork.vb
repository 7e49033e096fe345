' Reads and writes per-segment calibration and DO-standard files. Both kinds of file follow one
' traversal: branch types from main stem up to 11, branches in index order within each type, and
' segments from each branch's upstream end along DSSegment links. Rows therefore land in segments
' by position, not by any label in the file. The code also builds a text report of error bounds
' and two accuracy checks, and draws the network diagram. DrawNetwork calls the recursive
' DrawBranch, and the two share the class-level fields xmin, xmax, ymin, ymax and level. The
' accuracy checks rerun CalcFlow(False) before scanning each segment's two bounding sections.
Imports C1.Win.FlexGrid

Partial Friend Class clsProject

    '------------------------------------------------------------------------------
    '   ReadCalibrationData procedure
    '------------------------------------------------------------------------------
    Friend Function ReadCalibrationData(ByVal FileName As String) As Boolean
        Dim nfile As Integer
        Dim Branch, SegNo As Integer
        Dim DistanceFromUS As Double
        Dim bt As enumBranchType
        Dim TributarySegRaw As String
        Dim code As Integer

        ' FreeFile supplies an unused file number. The file is opened for sequential Input, which
        ' the comma-delimited Input calls below need.
        nfile = FreeFile()
        Microsoft.VisualBasic.FileOpen(nfile, FileName, OpenMode.Input)
        ' Any read failure closes the file and rethrows, so the caller sees the exception and the
        ' file-name and modified fields below stay unchanged.
        Try
            'Read project data
            With ProjectData
                ' The file's own name, date and counts go into a header of its own, not the model's.
                If Not ReadHeader(New structProject, nfile, DistanceFromUS, False) Then
                    ' When the header is rejected, the file is closed and False returned before
                    ' any segment data is touched.
                    FileClose(nfile)
                    Return False
                End If

                ' Skips the single column-heading line that WriteCalibrationData writes right
                ' after the header.
                LineInput(nfile)
                ' The branch-type order must match the writer's exactly, or rows would load into
                ' the wrong segments.
                For bt = enumBranchType.btMainStem To 11
                    For Branch = 1 To .NumBranches
                        With .Branch(Branch)
                            If .BranchType = bt Then
                                ' Each branch is walked from its upstream segment through
                                ' NumSegments DSSegment links, so the file order inside a branch
                                ' runs upstream to downstream.
                                SegNo = .USSegment
                                For index = 1 To .NumSegments
                                    With ProjectData.Segment(SegNo).Calibration
                                        ' The first two fields hold the writer's "Seg No = " label
                                        ' and segment number. They are read only to move past
                                        ' them; the target segment comes from the traversal
                                        ' position.
                                        Input(nfile, TributarySegRaw)
                                        Input(nfile, code)
                                        Input(nfile, .RMile)
                                        Input(nfile, .Salinity)
                                        ' Each concentration read here passes through
                                        ' ConvertToNaN, the counterpart of the FromNaN calls used
                                        ' when writing.
                                        ConvertToNaN(.Salinity)
                                        Input(nfile, .CBOD)
                                        ConvertToNaN(.CBOD)
                                        Input(nfile, .NBOD)
                                        ConvertToNaN(.NBOD)
                                        Input(nfile, .DODef)
                                        ConvertToNaN(.DODef)
                                        Input(nfile, .DOx)
                                        ConvertToNaN(.DOx)

                                        ' Steps downstream. The EOM marker is replaced by 0 so
                                        ' that a later Segment lookup never indexes with the
                                        ' marker value itself.
                                        SegNo = ProjectData.Segment(SegNo).DSSegment
                                        If SegNo = EOM Then SegNo = 0
                                    End With
                                Next index
                            End If
                        End With
                    Next Branch
                Next bt

                ' The file name and the cleared modified flag are recorded only after every row
                ' has loaded.
                .CalFileName = FileName
                .CalModified = False
            End With
        Catch
            FileClose(nfile)
            Throw
        End Try

        FileClose(nfile)

        Return True
    End Function

    '------------------------------------------------------------------------------
    '   WriteCalibrationData procedure
    '------------------------------------------------------------------------------
    Friend Function WriteCalibrationData(ByVal FileName As String) As Boolean
        Dim nfile, SegNo As Integer
        Dim Branch As Integer
        Dim bt As enumBranchType

        ' Output mode creates the file or truncates an existing one.
        nfile = FreeFile()
        Microsoft.VisualBasic.FileOpen(nfile, FileName, OpenMode.Output)

        'Write project header
        With ProjectData

            ' The header goes first so ReadHeader can parse it back before the data rows.
            WriteHeader(nfile, False, False)

            ' This one heading line is what the readers skip with LineInput.
            WriteLine(nfile, "Data ", "No.", "Mid-Seg Mile", "Salin", "CBODu", "NBODu", "DoDEF", "DO")
            For bt = enumBranchType.btMainStem To 11
                For Branch = 1 To .NumBranches
                    With .Branch(Branch)

                        ' Same traversal as ReadCalibrationData. The IIf maps EOM to 0 before
                        ' indexing.
                        SegNo = .USSegment
                        If .BranchType = bt Then
                            For i = 1 To .NumSegments
                                With ProjectData.Segment(CInt(IIf(SegNo = EOM, 0, SegNo)))
                                    ' A row for segment 7 at mile 12.5 starts "Seg No = ",7,12.5.
                                    ' The third field comes from the segment's RMile but is read
                                    ' back into Calibration.RMile.
                                    WriteLine(nfile, "Seg No = ", SegNo, .RMile, FromNaN(.Calibration.Salinity), FromNaN(.Calibration.CBOD), FromNaN(.Calibration.NBOD), FromNaN(.Calibration.DODef), FromNaN(.Calibration.DOx))
                                    SegNo = .DSSegment
                                End With
                            Next i
                        End If

                    End With
                Next Branch
            Next bt

            ' Saving marks the calibration data as unmodified and makes this file the current one.
            .CalFileName = FileName
            .CalModified = False

        End With

        'Closing the file
        FileClose(nfile)

        Return True
    End Function

    '------------------------------------------------------------------------------
    '   ReadStdData procedure
    '------------------------------------------------------------------------------
    Friend Function ReadStdData(ByVal FileName As String) As Boolean
        Dim nfile As Integer
        Dim Branch, SegNo As Integer
        Dim DistanceFromUS As Double
        Dim bt As enumBranchType
        Dim TributarySegRaw As String
        Dim code As Integer

        nfile = FreeFile()
        Microsoft.VisualBasic.FileOpen(nfile, FileName, OpenMode.Input)
        Try
            'Read project data
            With ProjectData
                ' The file's own name, date and counts go into a header of its own, not the model's.
                If Not ReadHeader(New structProject, nfile, DistanceFromUS, False) Then
                    FileClose(nfile)
                    Return False
                End If

                LineInput(nfile)
                For bt = enumBranchType.btMainStem To 11
                    For Branch = 1 To .NumBranches
                        With .Branch(Branch)
                            SegNo = .USSegment
                            If .BranchType = bt Then
                                For i = 1 To .NumSegments
                                    With ProjectData.Segment(SegNo)
                                        Input(nfile, TributarySegRaw)
                                        Input(nfile, code)
                                        ' Only the third field is kept, and it always goes to
                                        ' DoStd.MinDO. A file written with NaturalDO set therefore
                                        ' loads those DO values back as standards.
                                        Input(nfile, .DoStd.MinDO)
                                        SegNo = .DSSegment

                                        If SegNo = EOM Then SegNo = 0
                                    End With
                                Next i
                            End If
                        End With
                    Next Branch
                Next bt

                ' The file name and cleared flag are set only when every row was read without an
                ' exception.
                .StdFileName = FileName
                .StdModified = False
            End With
        Catch
            FileClose(nfile)
            Throw
        End Try

        'Closing the file
        FileClose(nfile)

        Return True
    End Function

    '------------------------------------------------------------------------------
    '   WriteStdData procedure
    '------------------------------------------------------------------------------
    Friend Function WriteStdData(ByVal FileName As String, ByVal NaturalDO As Boolean) As Boolean
        Dim nfile, SegNo As Integer
        Dim Branch As Integer
        Dim bt As enumBranchType

        nfile = FreeFile()
        Microsoft.VisualBasic.FileOpen(nfile, FileName, OpenMode.Output)

        'Write project header
        With ProjectData

            WriteHeader(nfile, False, False)

            WriteLine(nfile, "Data ", "No.", "DO Std")
            For bt = enumBranchType.btMainStem To 11
                For Branch = 1 To .NumBranches
                    With .Branch(Branch)
                        SegNo = .USSegment
                        ' Rows follow the same branch-type, branch and segment order that
                        ' ReadStdData expects.
                        If .BranchType = bt Then
                            For i = 1 To .NumSegments
                                With ProjectData.Segment(CInt(IIf(SegNo = EOM, 0, SegNo)))
                                    ' NaturalDO selects the column: the segment's own DOx values,
                                    ' or the stored minimum DO standards.
                                    If NaturalDO Then
                                        WriteLine(nfile, "Seg No = ", SegNo, .DOx)
                                    Else
                                        WriteLine(nfile, "Seg No = ", SegNo, .DoStd.MinDO)
                                    End If
                                    SegNo = .DSSegment
                                End With
                            Next i
                        End If
                    End With
                Next Branch
            Next bt

            ' Writing the file counts as saving, so the standard data is flagged unmodified.
            .StdFileName = FileName
            .StdModified = False

        End With

        'Closing the file
        FileClose(nfile)

        Return True
    End Function

    Friend Function GetErrorList() As String
        Dim ErrType As Integer
        Dim udtBounds As clsProject.structBounds
        GetErrorList = ""

        ' Choose picks by one-based position, so ErrType values 1 to 4 select Reaeration, SOD, Neg
        ' and DODef.
        For ErrType = 1 To 10
            With ProjectData.Errors
                udtBounds = CType(Choose(ErrType, .Reaeration, .SOD, .Neg, .DODef), clsProject.structBounds)
                ' Only bounds with a nonempty segment list add a line, and a line break separates
                ' each added message from the previous one.
                If udtBounds.SegmentList <> "" Then
                    If GetErrorList <> "" Then GetErrorList &= vbCrLf
                    If ErrType = 3 Then
                        ' Every message drops the final two characters of the segment list.
                        GetErrorList &= String.Format("Constituent was negative in the following Segments: {0}", udtBounds.SegmentList.Substring(0, udtBounds.SegmentList.Length - 2))
                    ElseIf ErrType = 4 Then
                        GetErrorList &= String.Format("Supersaturation occurred in the following Segments: {0}", udtBounds.SegmentList.Substring(0, udtBounds.SegmentList.Length - 2))
                    Else
                        GetErrorList &= String.Format("{0} is outside valid bounds ({1} to {2}) in the following Segments: {3}", udtBounds.Name, udtBounds.LBound, udtBounds.UBound, udtBounds.SegmentList.Substring(0, udtBounds.SegmentList.Length - 2))
                    End If
                End If
            End With
            udtBounds = Nothing
        Next

        ' Both numeric lines are always appended, even when no bounds list had entries. Each call
        ' reruns CalcFlow(False).
        If GetErrorList <> "" Then
            GetErrorList &= vbCrLf
        End If
        GetErrorList &= "Maximum numerical dispersion as ratio to input section dispersion: " & CalcMaxNumericalDispersion.ToString("0.00") & vbCrLf
        ' CalcMaxRelativeError returns its most negative value, so Abs turns it into a positive
        ' magnitude for display.
        GetErrorList &= "Maximum relative error due to finite difference approximations: " & System.Math.Abs(CalcMaxRelativeError()).ToString("0.00")
    End Function

    Friend Sub DrawNetwork(picNetwork As PictureBox, vsNetwork As ScrollBar, ByVal DispNames As Boolean, ByVal SelectedBranch As Integer, ByVal SelectedReach As Integer)
        Dim Branch As Integer
        Dim newImage As Bitmap
        Dim g As Graphics

        Try
            ' With no branches, the picture is cleared and the scroll bar and scaling are left
            ' unchanged.
            If ProjectData.NumBranches = 0 Then
                picNetwork.Image = Nothing
                Exit Sub
            End If
            ' The scaling is rebuilt for the current box size, and the extents start at zero so
            ' DrawBranch can grow them.
            ScaledPicture = New clsScaledPicture(0, 0, picNetwork.Width, picNetwork.Height)
            xmin = 0
            xmax = 0
            ymin = 0
            ymax = 0

            For i = 1 To 2 'We'll draw twice so that the maximum extents can be set

                ' Objects from the previous pass are disposed before new ones replace them.
                If Not g Is Nothing Then g.Dispose()
                If Not newImage Is Nothing Then newImage.Dispose()
                ' On the first pass ymax is 0, so the bitmap is 50 pixels tall. The second pass
                ' sizes it from the ymax found in the first pass, plus the same 50 margin.
                newImage = New Bitmap(picNetwork.Width, CInt(Max(New Double() {10.0#, ymax + 50})))

                g = Graphics.FromImage(newImage)
                ' level counts horizontal rows. Each root branch and each tributary takes the next
                ' row.
                level = 0
                g.Clear(Color.White)

                With ProjectData
                    'Start with the mainstem (branch 1)
                    For Branch = 1 To .NumBranches
                        ' A branch whose DSConfluenceSegment is EOM flows into no other branch. It
                        ' is drawn as a root at x = 0, and its tributaries follow by recursion.
                        If .Branch(Branch).DSConfluenceSegment = EOM Then
                            'Draw the first branch
                            DrawBranch(picNetwork, DispNames, SelectedBranch, SelectedReach, g, Branch, 0)
                            level += 1
                        End If

                    Next Branch
                End With

                ' The scroll range spans the vertical extent found so far. For example, ymin 0 and
                ' ymax 500 give LargeChange 100 and SmallChange 10.
                With vsNetwork
                    .Minimum = CInt(ymin)
                    .Maximum = CInt(Max(New Double() {ymin, ymax}))
                    .LargeChange = CInt((.Maximum - .Minimum) / 5.0#)
                    .SmallChange = CInt(.LargeChange / 10.0#)
                End With

                ' Unless customLimits is set, the clip keeps half an inch (DpiX * 0.5 pixels) free
                ' at the left, and the user window spans xmin to xmax across and one picture
                ' height down from the scroll position. The second pass draws with the mapping set
                ' at the end of the first.
                If Not customLimits Then
                    ScaledPicture.SetClip(CInt(g.DpiX * 0.5), 0, CInt(picNetwork.Width - g.DpiX * 0.5), picNetwork.Height)
                    ScaledPicture.SetUser(xmin, vsNetwork.Value, xmax, vsNetwork.Value + picNetwork.Height)
                End If

            Next

            ' One inch of screen, g.DpiX pixels, converted to a distance in user units (feet) gives
            ' the miles per inch shown. The label is placed at ymax + 50, the same margin that was
            ' added to the bitmap height.
            With ScaledPicture
                'Draw scale description
                DrawText(g, "Horizontal Scale: 1""=" & Math.Round(.ScaleDistX(1 * g.DpiX, clsScaledPicture.ScaleUnits.PixelsToUser) / 5280, 2) & " mi", 0, CInt(.ScaleY(ymax + 50, clsScaledPicture.ScaleUnits.UserToPixels)), 0.0#, StringAlignment.Near, StringAlignment.Far, Nothing, Nothing)

            End With

            ' The picture box takes the bitmap, so only the Graphics object is disposed
            ' afterwards.
            picNetwork.Image = newImage
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            If Not g Is Nothing Then g.Dispose()
        End Try
    End Sub

    Private Sub DrawBranch(picNetwork As PictureBox, ByVal DispNames As Boolean, ByVal SelectedBranch As Integer, ByVal SelectedReach As Integer, g As Graphics, ByVal BranchNum As Integer, ByVal StartX As Double)
        ' Errors while drawing one branch go to ErrorMsg, and drawing continues with whatever the
        ' caller does next.
        Try
            Dim SegNum, os As Integer
            Dim UpperY, PlaceX, BoxX, BoxY, sh, MaxNamWid, LenDSTrib As Double
            Dim Text As String
            Dim BoxWid As Double
            ' Diversions and O2 injections pick their pen by index Mod 12. Item 1 is red, and item
            ' 12 wraps round to blue.
            Dim ColorChoices() As Color = {Color.Blue, Color.Red, Color.Green, Color.Cyan, Color.Magenta, Color.Tan, _
                Color.DarkBlue, Color.DarkRed, Color.DarkGreen, Color.DarkCyan, Color.DarkMagenta, Color.Brown}

            picNetwork.Font = New Font("Arial", 8)

            ' BoxWid is the width of one "X" in user units. It sizes the diversion triangles, O2
            ' ellipses and arrowheads.
            BoxWid = ScaledPicture.ScaleDistX(g.MeasureString("X", picNetwork.Font).Width(), clsScaledPicture.ScaleUnits.PixelsToUser)

            'get maximum name width
            MaxNamWid = 75.0#
            ' MaxNamWid is the vertical spacing between rows: 75 user units, or 160 when rotated
            ' names are shown.
            If DispNames Then
                MaxNamWid += 85.0#
            End If

            With ProjectData.Branch(BranchNum)
                'Draw mainstem
                PlaceX = StartX
                xmax = Max(New Double() {xmax, PlaceX})
                ' Row y grows by MaxNamWid per level. Level 2 with names shown gives 60 + 2 * 160
                ' = 380.
                UpperY = 60.0# + (level * MaxNamWid)

                ' Only branch 1 gets the rotated "Ocean" label, centred halfway between the
                ' picture's left edge and the branch start.
                If BranchNum = 1 Then
                    Dim sf = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Italic, GraphicsUnit.Point)
                    Dim l1 = ScaledPicture.ScaleX(StartX, clsScaledPicture.ScaleUnits.UserToPixels)
                    DrawText(g, "Ocean", CInt(l1 / 2), CInt(ScaledPicture.ScaleY(UpperY, clsScaledPicture.ScaleUnits.UserToPixels)), 90.0#, StringAlignment.Center, StringAlignment.Center, sf, Brushes.Blue)
                    sf.Dispose()
                End If

                ' connect the segments
                g.DrawLine(Pens.Black, ScaledPicture.ScalePt(PlaceX, UpperY - 5.0#, clsScaledPicture.ScaleUnits.UserToPixels), _
                                       ScaledPicture.ScalePt(PlaceX, UpperY + 5.0#, clsScaledPicture.ScaleUnits.UserToPixels))

                ' loop through the segments
                SegNum = .DSSegment
                os = .USSegment
                ' Treats the branch as the contiguous segment numbers from USSegment to DSSegment.
                ' It starts with the downstream segment at StartX, so downstream lies to the left
                ' and x grows upstream.
                Do While SegNum >= os
                    'Draw the segment
                    g.DrawLine(Pens.Red, ScaledPicture.ScalePt(PlaceX, UpperY, clsScaledPicture.ScaleUnits.UserToPixels), _
                                         ScaledPicture.ScalePt(PlaceX + ProjectData.Segment(SegNum).Length, UpperY, clsScaledPicture.ScaleUnits.UserToPixels))

                    PlaceX += ProjectData.Segment(SegNum).Length

                    'now connect segments
                    sh = PlaceX - ProjectData.Segment(SegNum).Length / 2.0#
                    g.DrawLine(Pens.Black, ScaledPicture.ScalePt(PlaceX, UpperY + 5.0#, clsScaledPicture.ScaleUnits.UserToPixels), _
                                           ScaledPicture.ScalePt(PlaceX, UpperY - 5.0#, clsScaledPicture.ScaleUnits.UserToPixels))
                    ' ymax only grows, so it ends as the lowest drawn point across all branches.
                    ymax = Max(New Double() {ymax, UpperY + 5.0R})

                    'draw diversions
                    For i = 1 To ProjectData.NumWTFs
                        ' A diversion is drawn only when its computed flow is nonzero and some of
                        ' it is assigned to this segment. The drawing is a triangle of height
                        ' MAX_DAM_HT above the segment midpoint sh with a stem up to 25 units.
                        If ProjectData.WTF(i).Flow.CalcFlow <> 0.0# And ProjectData.WTF(i).PctDist(SegNum) <> 0 Then
                            Dim DivPen As New Pen(ColorChoices(i Mod 12))
                            g.DrawLine(DivPen, ScaledPicture.ScalePt(sh, UpperY - 5.0#, clsScaledPicture.ScaleUnits.UserToPixels), _
                                                ScaledPicture.ScalePt(sh + BoxWid / 2, UpperY - MAX_DAM_HT, clsScaledPicture.ScaleUnits.UserToPixels))
                            g.DrawLine(DivPen, ScaledPicture.ScalePt(sh + BoxWid / 2, UpperY - MAX_DAM_HT, clsScaledPicture.ScaleUnits.UserToPixels), _
                                                ScaledPicture.ScalePt(sh - BoxWid / 2, UpperY - MAX_DAM_HT, clsScaledPicture.ScaleUnits.UserToPixels))
                            g.DrawLine(DivPen, ScaledPicture.ScalePt(sh - BoxWid / 2, UpperY - MAX_DAM_HT, clsScaledPicture.ScaleUnits.UserToPixels), _
                                                ScaledPicture.ScalePt(sh, UpperY - 5.0#, clsScaledPicture.ScaleUnits.UserToPixels))
                            g.DrawLine(DivPen, ScaledPicture.ScalePt(sh, UpperY - 5.0#, clsScaledPicture.ScaleUnits.UserToPixels), _
                                                ScaledPicture.ScalePt(sh, UpperY - 25.0#, clsScaledPicture.ScaleUnits.UserToPixels))
                            DivPen.Dispose()
                        End If
                    Next i

                    'Next draw O2 injections
                    For i = 1 To ProjectData.NumO2Injections
                        ' An O2 injection assigned to this segment is drawn as an ellipse BoxWid
                        ' wide and MAX_DAM_HT tall above the midpoint, joined to the line by a
                        ' short stem.
                        If ProjectData.O2Injection(i).PctDist(SegNum) <> 0 Then
                            Dim O2Pen As New Pen(ColorChoices(i Mod 12))
                            g.DrawEllipse(O2Pen, New RectangleF(ScaledPicture.ScalePt(sh - BoxWid / 2, UpperY - 25.0#, clsScaledPicture.ScaleUnits.UserToPixels), _
                                                New SizeF(CSng(ScaledPicture.ScaleDistX(BoxWid, clsScaledPicture.ScaleUnits.UserToPixels)), CSng(ScaledPicture.ScaleDistY(MAX_DAM_HT, clsScaledPicture.ScaleUnits.UserToPixels)))))
                            g.DrawLine(O2Pen, ScaledPicture.ScalePt(sh, UpperY - 5.0#, clsScaledPicture.ScaleUnits.UserToPixels), _
                                                ScaledPicture.ScalePt(sh, UpperY - 10.0#, clsScaledPicture.ScaleUnits.UserToPixels))
                            O2Pen.Dispose()
                        End If
                    Next i


                    ' draw segment name
                    Text = SegNum & ". " & CStr(IIf(DispNames, ProjectData.Segment(SegNum).USSection.Name.PadRight(15).Substring(0, 15), ""))

                    ' The selected segment is drawn in bold red, and all others in regular black.
                    Dim SegFont As New Font(picNetwork.Font, CInt(IIf(SelectedReach = SegNum, FontStyle.Bold, FontStyle.Regular)))
                    DrawText(g, Text, ScaledPicture.ScalePt(PlaceX - ProjectData.Segment(SegNum).Length / 2.0#, UpperY + 5.0#, clsScaledPicture.ScaleUnits.UserToPixels), _
                             90.0#, StringAlignment.Far, StringAlignment.Center, SegFont, CType(IIf(SelectedReach = SegNum, Brushes.Red, Brushes.Black), Brush))
                    SegFont.Dispose()
                    ' The label is rotated 90 degrees, so its measured width extends downward and
                    ' is added to ymax.
                    ymax = Max(New Double() {ymax, UpperY + 5.0# + g.MeasureString(Text, picNetwork.Font).Width()})

                    'Save the placement
                    ProjectData.Segment(SegNum).Pt = ScaledPicture.ScalePt(PlaceX - ProjectData.Segment(SegNum).Length / 2.0#, UpperY, clsScaledPicture.ScaleUnits.UserToPixels)

                    ' Records the pixel position of the segment's midpoint on the branch line.
                    SegNum -= 1
                Loop
                ' After the loop, PlaceX is the branch's upstream end.
                xmax = Max(New Double() {PlaceX, xmax})

                ' The flow arrow is the shorter of 80% of the branch length and a tenth of the x
                ' extent. A 20000 ft branch with xmax 100000 and xmin 0 gives min(16000, 10000) =
                ' 10000.
                LenDSTrib = Min(New Double() {(PlaceX - StartX) * 0.8, xmin + (xmax - xmin) / 10.0#})
                ' The arrow is centred on the branch, 10 units above it. Its head sits at BoxX,
                ' pointing toward smaller x, which is downstream.
                BoxX = (StartX + PlaceX) / 2.0# - LenDSTrib / 2.0#
                BoxY = UpperY - 10.0#

                g.DrawLine(Pens.Blue, ScaledPicture.ScalePt(BoxX, BoxY, clsScaledPicture.ScaleUnits.UserToPixels), _
                                      ScaledPicture.ScalePt(BoxX + LenDSTrib, BoxY, clsScaledPicture.ScaleUnits.UserToPixels))
                g.DrawLine(Pens.Blue, ScaledPicture.ScalePt(BoxX, BoxY, clsScaledPicture.ScaleUnits.UserToPixels), _
                                      ScaledPicture.ScalePt(BoxX + BoxWid, BoxY + 2.5, clsScaledPicture.ScaleUnits.UserToPixels))
                g.DrawLine(Pens.Blue, ScaledPicture.ScalePt(BoxX, BoxY, clsScaledPicture.ScaleUnits.UserToPixels), _
                                      ScaledPicture.ScalePt(BoxX + BoxWid, BoxY - 2.5, clsScaledPicture.ScaleUnits.UserToPixels))


                'write name in center of branch
                Dim BranchFont As New Font("Arial", 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)
                ' The branch name is centred 25 units above the line. The selected branch is drawn
                ' in red, and its label point is stored in .Pt.
                DrawText(g, Trim(.Name), ScaledPicture.ScalePt((StartX + PlaceX) / 2.0#, UpperY - 25.0#, clsScaledPicture.ScaleUnits.UserToPixels), 0.0#, _
                         StringAlignment.Center, StringAlignment.Far, BranchFont, CType(IIf(SelectedBranch = BranchNum, Brushes.Red, Brushes.Black), Brush))
                BranchFont.Dispose()
                .Pt = ScaledPicture.ScalePt((StartX + PlaceX) / 2.0#, UpperY - 25.0#, clsScaledPicture.ScaleUnits.UserToPixels)

                'Draw tributaries
                With ProjectData
                    ' os keeps this branch's row. A tributary connector then spans MaxNamWid *
                    ' (level - os) back up, which ends exactly at this branch's UpperY.
                    os = level
                    For Branch = 1 To .NumBranches
                        ' A tributary is any branch whose confluence segment number falls inside
                        ' this branch's segment range.
                        If .Branch(Branch).DSConfluenceSegment >= .Branch(BranchNum).USSegment And .Branch(Branch).DSConfluenceSegment <= .Branch(BranchNum).DSSegment Then
                            level += 1
                            PlaceX = 0.0#
                            ' Adds segment lengths from the downstream end up to the confluence,
                            ' minus half of the confluence segment. With DSSegment 10, confluence
                            ' 8 and lengths of 1000, PlaceX is 3000 - 500 = 2500, the confluence
                            ' segment's midpoint.
                            For i = .Branch(BranchNum).DSSegment To .Branch(Branch).DSConfluenceSegment Step -1
                                PlaceX += .Segment(i).Length
                                If .Branch(Branch).DSConfluenceSegment = i Then
                                    PlaceX -= .Segment(i).Length / 2.0#
                                    Exit For
                                End If
                            Next i

                            Dim TribPen As New Pen(Color.Blue)
                            TribPen.DashStyle = Drawing2D.DashStyle.Dash
                            ' A dashed line runs from the tributary's row up to this branch. A
                            ' solid arrowhead then points at the junction.
                            g.DrawLine(TribPen, ScaledPicture.ScalePt(StartX + PlaceX, 60.0# + (level * MaxNamWid), clsScaledPicture.ScaleUnits.UserToPixels), _
                                                ScaledPicture.ScalePt(StartX + PlaceX, 60.0# + (level * MaxNamWid) - (MaxNamWid * (level - os)), clsScaledPicture.ScaleUnits.UserToPixels))
                            TribPen.DashStyle = Drawing2D.DashStyle.Solid
                            g.DrawLine(TribPen, ScaledPicture.ScalePt(StartX + PlaceX, 60.0# + (level * MaxNamWid) - (MaxNamWid * (level - os)), clsScaledPicture.ScaleUnits.UserToPixels), _
                                             ScaledPicture.ScalePt(StartX + PlaceX + BoxWid / 2, 60.0# + (level * MaxNamWid) - (MaxNamWid * (level - os)) + 10, clsScaledPicture.ScaleUnits.UserToPixels))
                            g.DrawLine(TribPen, ScaledPicture.ScalePt(StartX + PlaceX, 60.0# + (level * MaxNamWid) - (MaxNamWid * (level - os)), clsScaledPicture.ScaleUnits.UserToPixels), _
                                             ScaledPicture.ScalePt(StartX + PlaceX - BoxWid / 2, 60.0# + (level * MaxNamWid) - (MaxNamWid * (level - os)) + 10, clsScaledPicture.ScaleUnits.UserToPixels))
                            TribPen.Dispose()

                            ' The recursion can raise level for deeper tributaries, so the next
                            ' sibling tributary starts below every row used so far.
                            DrawBranch(picNetwork, DispNames, SelectedBranch, SelectedReach, g, Branch, StartX + PlaceX)
                        End If
                    Next Branch
                End With
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Friend Function CalcMaxNumericalDispersion() As Double
        Dim maxegrid, halfegrid, ratio, dplus As Double
        Try
            ' Flows are recomputed first so the section velocities are current.
            CalcFlow(False)
            With ProjectData
                maxegrid = 0
                For tmpbranch = 1 To .NumBranches
                    For tmpseg = .Branch(tmpbranch).USSegment To .Branch(tmpbranch).DSSegment
                        ' Each segment is checked at both ends, using half the grid length times
                        ' the section velocity. A velocity of 1 ft/s and a length of 1000 ft give
                        ' 500, which becomes about 1.55 after conversion.
                        halfegrid = .Segment(tmpseg).USSection.Velocity * .Segment(tmpseg).Length / 2

                        'convert from ft/s and ft to mi2/hr
                        halfegrid *= 0.0030991735537190084

                        'get ratio of egrid to dispersion times the scale factor
                        ratio = halfegrid / (.Segment(tmpseg).USSection.Dispersion * .ScaleFactor.Dispersion)
                        ' With a dispersion of 1 and a scale factor of 1, the ratio is 1.55. A
                        ' zero product gives an infinite Double ratio rather than an exception.
                        maxegrid = Max(New Double() {maxegrid, ratio})

                        ' The downstream end is the branch's DSSection for the last segment, and
                        ' the next segment's upstream section otherwise.
                        If tmpseg = .Branch(tmpbranch).DSSegment Then
                            halfegrid = .Branch(tmpbranch).DSSection.Velocity * .Segment(tmpseg).Length / 2

                            'convert from ft/s and ft to mi2/hr
                            halfegrid *= 0.0030991735537190084

                            'get ratio of egrid to dispersion times the scale factor
                            ratio = halfegrid / (.Branch(tmpbranch).DSSection.Dispersion * .ScaleFactor.Dispersion)
                            maxegrid = Max(New Double() {maxegrid, ratio})
                        Else
                            halfegrid = .Segment(tmpseg + 1).USSection.Velocity * .Segment(tmpseg).Length / 2

                            'convert from ft/s and ft to mi2/hr
                            halfegrid *= 0.0030991735537190084

                            'get ratio of egrid to dispersion times the scale factor
                            ratio = halfegrid / (.Segment(tmpseg + 1).USSection.Dispersion * .ScaleFactor.Dispersion)
                            maxegrid = Max(New Double() {maxegrid, ratio})
                        End If
                    Next tmpseg
                Next
                ' After an exception, ErrorMsg runs and the function returns 0, the default
                ' Double.
                CalcMaxNumericalDispersion = maxegrid
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Function

    Friend Function CalcMaxRelativeError() As Double
        Dim segnum As Integer
        Dim mostnegdbl As Double
        Dim tmpSection As clsProject.structSection

        Try
            ' Flows are recalculated before any section values are used.
            CalcFlow(False)
            With ProjectData
                ' Starting at 0 means the result is never positive. With no negative errors, 0 is
                ' returned.
                mostnegdbl = 0.0#
                For tmpbranch = 1 To .NumBranches
                    For segnum = .Branch(tmpbranch).USSegment To .Branch(tmpbranch).DSSegment
                        tmpSection = .Segment(segnum).USSection
                        ' Five rate coefficients of the segment are each tested against its
                        ' upstream section.
                        mostnegdbl = Min(New Double() {mostnegdbl, CalcRelativeError(segnum, tmpSection, .Segment(segnum).K1r)})
                        mostnegdbl = Min(New Double() {mostnegdbl, CalcRelativeError(segnum, tmpSection, .Segment(segnum).K3d)})
                        mostnegdbl = Min(New Double() {mostnegdbl, CalcRelativeError(segnum, tmpSection, .Segment(segnum).KCBOD2)})
                        mostnegdbl = Min(New Double() {mostnegdbl, CalcRelativeError(segnum, tmpSection, .Segment(segnum).KNH3)})
                        mostnegdbl = Min(New Double() {mostnegdbl, CalcRelativeError(segnum, tmpSection, .Segment(segnum).KSubstance)})

                        ' The same coefficients are then tested at the downstream bounding
                        ' section, chosen as in CalcMaxNumericalDispersion.
                        If segnum = .Branch(tmpbranch).DSSegment Then
                            tmpSection = .Branch(tmpbranch).DSSection
                        Else
                            tmpSection = .Segment(segnum + 1).USSection
                        End If
                        mostnegdbl = Min(New Double() {mostnegdbl, CalcRelativeError(segnum, tmpSection, .Segment(segnum).K1r)})
                        mostnegdbl = Min(New Double() {mostnegdbl, CalcRelativeError(segnum, tmpSection, .Segment(segnum).K3d)})
                        mostnegdbl = Min(New Double() {mostnegdbl, CalcRelativeError(segnum, tmpSection, .Segment(segnum).KCBOD2)})
                        mostnegdbl = Min(New Double() {mostnegdbl, CalcRelativeError(segnum, tmpSection, .Segment(segnum).KNH3)})
                        mostnegdbl = Min(New Double() {mostnegdbl, CalcRelativeError(segnum, tmpSection, .Segment(segnum).KSubstance)})
                    Next
                Next

                'return the value of the most negative error
                CalcMaxRelativeError = mostnegdbl
            End With
        Catch ex As Exception
            ' After an exception, the function returns 0, so GetErrorList shows 0.00.
            ErrorMsg("", ex)
        End Try
    End Function

End Class
