' Builds and solves the steady-state equations that give each segment's concentration for one
' constituent at a time, across branches of linked segments. CalcTransportOrig stores dispersion
' exchange and Alpha/Beta weights on the sections. CalcMatrix reads those weights to fill
' CoefMatrix, and CalcForce fills each segment's RHS for the same VarNum. CalcSolve then writes
' the solution back into segment fields, dividing out the 8.34 factor applied to boundary and
' facility loads. All routines share state only through ProjectData, so the setup calls must run
' before the solve. Helpers compute temperature-corrected rates, coupling loads, toxicity criteria
' and the branch that holds a segment.
Option Strict Off
Option Explicit On

Partial Friend Class clsProject

#Region "Calculation Procedures"

    ''' <summary>
    ''' Stores EPrime and Alpha/Beta on the upstream section of every segment and on the downstream
    ''' section of branch 1. CalcMatrix and CalcForce read these values later, so this must run
    ''' again whenever lengths, areas or dispersion change.
    ''' </summary>
    Public Sub CalcTransportOrig()

        Dim EPrime As Double
        Dim DoDefInc As Double
        Dim DX As Double
        Dim SegNum As Integer

        '*** compute dispersion coefficient, dodef increase over 1 deg in tidal estuary ***
        DoDefInc = 208530.432

        With ProjectData
            Dim SF As structScaleFactor = .ScaleFactor

            For SegNum = 1 To .NumSegments

                With .Segment(SegNum).USSection
                    ' Dispersion and area are each multiplied by their scale factor, and the
                    ' product by the fixed DoDefInc constant. The result is divided by the mixing
                    ' distance computed below.
                    EPrime = SF.Dispersion * .Dispersion * SF.Area * .Area * DoDefInc

                    If SegNum = 1 Then
                        ' The first segment has no upstream neighbour, so its own scaled length is
                        ' the distance and the weighting is centred.
                        DX = MODCOMMON.Max(SF.Length * ProjectData.Segment(SegNum).Length, 0.00001)
                        .Alpha = 0.5
                    Else
                        ' Interior faces use the mean of the two adjoining lengths as the
                        ' distance. Alpha is the previous segment's share of the combined length:
                        ' previous 3 and current 1 gives 0.75, while previous 1 and current 3
                        ' gives 0.25.
                        DX = MODCOMMON.Max(SF.Length * (ProjectData.Segment(SegNum).Length + ProjectData.Segment(SegNum - 1).Length) / 2, 0.0001)
                        .Alpha = ProjectData.Segment(SegNum - 1).Length / (ProjectData.Segment(SegNum).Length + ProjectData.Segment(SegNum - 1).Length)
                    End If
                    .EPrime = EPrime / DX
                    ' Alpha is clamped to 0.5..0.75, so the 0.25 case above becomes 0.5. Beta
                    ' therefore stays between 0.25 and 0.5, and Alpha plus Beta is 1.
                    .Alpha = MODCOMMON.Max(MODCOMMON.Min(.Alpha, 0.75), 0.5)
                    .Beta = 1 - .Alpha
                End With
            Next SegNum

            ' Only branch 1's downstream section is set here, with the distance taken from its
            ' last segment alone and centred weights.
            SegNum = .Branch(1).DSSegment
            With .Branch(1).DSSection
                EPrime = SF.Dispersion * .Dispersion * SF.Area * .Area * DoDefInc
                DX = MODCOMMON.Max(SF.Length * ProjectData.Segment(SegNum).Length, 0.00001)
                .EPrime = EPrime / DX
                .Alpha = 0.5
                .Beta = 1 - .Alpha
            End With
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds CoefMatrix for one constituent, one row per segment. Entries come from section
    ''' flows, EPrime and Alpha/Beta, plus a temperature-corrected decay term. CalcSolveFull solves
    ''' it against the RHS that CalcForce builds for the same VarNum.
    ''' </summary>
    Public Sub CalcMatrix(ByVal VarNum As enumVarNum)
        '*** create coefficient matrix for Thomas algorithm *********************/
        Dim USSec, DSSec As structSection
        Dim USSeg As Integer
        Dim DSSeg As Integer
        Dim USBranchLoop As Integer
        Dim LoopUSSeg As Integer
        Dim Temp As Double

        '/************************************************************************/
        With ProjectData
            Dim SF As structScaleFactor = .ScaleFactor
            Dim Theta As structTheta = .Theta
            ' ReDim discards the previous matrix, so every entry not written below is zero. Index
            ' 0 is not filled, because segments count from 1.
            ReDim .CoefMatrix(.NumSegments, .NumSegments)
            For BranchNum As Integer = 1 To .NumBranches
                '*** loop for each branch ***
                With .Branch(BranchNum)
                    USSeg = .USSegment
                    DSSeg = .DSSegment
                    USBranchLoop = .USBranchLoop
                End With
                ' Segments of a branch are walked by index from its upstream to its downstream
                ' number, so each branch's segments must be numbered consecutively.
                For SegNum As Integer = USSeg To DSSeg
                    '*** loop for each segment in branch ***
                    With ProjectData.Segment(SegNum)
                        '*** get upstream section properties ***
                        USSec = .USSection
                        If SegNum = DSSeg Then
                            '*** get downstream section properties ***
                            DSSec = ProjectData.Branch(BranchNum).DSSection
                        Else
                            '*** get downstream section properties ***
                            DSSec = ProjectData.Segment(.DSSegment).USSection
                        End If

                        ' The head segment of a looped branch couples to the upstream segment of
                        ' the branch named by USBranchLoop. Otherwise the upstream coupling goes
                        ' into column SegNum-1, which requires the upstream segment to carry the
                        ' preceding index.
                        If SegNum = USSeg And USBranchLoop <> 0 Then
                            LoopUSSeg = ProjectData.Branch(USBranchLoop).USSegment

                            ProjectData.CoefMatrix(SegNum, LoopUSSeg) = -(USSec.Flow * USSec.Alpha) - USSec.EPrime

                        ElseIf .USSegment <> 0 Then

                            ProjectData.CoefMatrix(SegNum, SegNum - 1) = -(USSec.Flow * USSec.Alpha) - USSec.EPrime

                        End If
                        ' The diagonal is outflow plus dispersion at the downstream face, minus
                        ' the Beta share of inflow, plus dispersion at the upstream face.
                        ProjectData.CoefMatrix(SegNum, SegNum) = DSSec.Flow * DSSec.Alpha + DSSec.EPrime - USSec.Flow * USSec.Beta + USSec.EPrime
                        For BranchLoopNum As Integer = 1 To ProjectData.NumBranches
                            '*** loop through all branches ***
                            With ProjectData.Branch(BranchLoopNum)
                                ' Every branch whose downstream confluence is this segment adds
                                ' its own end-section exchange to the diagonal, so a segment
                                ' receiving two branches gets two additions.
                                If .DSConfluenceSegment = SegNum Then
                                    With .DSSection
                                        '*** there is a downstream confluence with this segment ***
                                        ProjectData.CoefMatrix(SegNum, SegNum) += (-.Flow * .Beta + .EPrime)
                                    End With
                                End If
                            End With
                        Next BranchLoopNum

                        ' Temp here holds the temperature-corrected rate, not a temperature.
                        ' Salinity and chloride take 0, so they get no decay term.
                        Select Case VarNum
                            Case enumVarNum.CBOD
                                Temp = CalcTempCorr(.K1d * SF.K1d, Theta.K1d, .Temp + SF.Temp)
                            Case enumVarNum.CBOD2
                                Temp = CalcTempCorr(.KCBOD2 * SF.Kcbod2, Theta.KCBOD2, .Temp + SF.Temp)
                            Case enumVarNum.NH3
                                Temp = CalcTempCorr(.KNH3 * SF.KNH3, Theta.Knh3, .Temp + SF.Temp)
                            Case enumVarNum.Substance
                                Temp = CalcTempCorr(.KSubstance * SF.KSubstance, Theta.Ksubstance, .Temp + SF.Temp)
                            Case enumVarNum.DoDef
                                Temp = CalcTempCorr(.K2 * SF.K2, Theta.K2, .Temp + SF.Temp)
                            Case enumVarNum.NBOD
                                Temp = CalcTempCorr(.K3d * SF.K3d, Theta.K3d, .Temp + SF.Temp)
                            Case enumVarNum.Salinity, enumVarNum.Chloride
                                Temp = 0
                        End Select
                        ' The decay term (volume × scaled volume × rate) is kept in Vk for this
                        ' constituent and also added to the diagonal.
                        .Vk(VarNum) = .Volume * SF.Volume * Temp
                        ProjectData.CoefMatrix(SegNum, SegNum) += .Vk(VarNum)
                        ' At the model's downstream end there is no right-hand neighbour. Column
                        ' SegNum+1 is zeroed only when it lies inside the matrix.
                        If .DSSegment = EOM Then
                            '*** Downstream boundary ***
                            If SegNum < ProjectData.NumSegments Then
                                ProjectData.CoefMatrix(SegNum, SegNum + 1) = 0
                            End If
                        Else
                            '*** not the downstream boundary ***
                            ProjectData.CoefMatrix(SegNum, .DSSegment) = DSSec.Flow * DSSec.Beta - DSSec.EPrime
                            ' At a branch's last segment, the receiving segment's row also gets an
                            ' inflow term in this segment's column; this is how a branch feeds the
                            ' segment it joins.
                            If SegNum = ProjectData.Branch(BranchNum).DSSegment Then
                                ProjectData.CoefMatrix(.DSSegment, SegNum) = -(DSSec.Flow * DSSec.Alpha) - DSSec.EPrime
                            End If
                        End If
                    End With
                Next SegNum
                '*** endloop for each branch ***
            Next BranchNum
        End With
    End Sub

    ''' <summary>
    ''' Builds the right-hand side for one constituent from four sources. These are upstream
    ''' boundary loads on non-looped branches, the shared downstream boundary, and per-segment
    ''' tributary, facility and oxygen-injection loads. Boundary and facility loads are multiplied
    ''' by 8.34, which the solvers divide back out of the result.
    ''' </summary>
    Public Sub CalcForce(ByVal VarNum As enumVarNum)
        '*** create Right Hand Side matrix for Thomas algorithm ***

        Dim RHSUSSeg As Double
        Dim RHSDSSeg As Double
        Dim TribRoundedFlow As Double

        '/************************************************************************/

        With ProjectData
            Dim SF As structScaleFactor = .ScaleFactor
            ' RHS is zeroed first because every later step adds to it.
            For Segment As Integer = 1 To .NumSegments
                .Segment(Segment).RHS(VarNum) = 0
            Next Segment

            For BranchNum As Integer = 1 To .NumBranches
                'initialize boundary flow array ********************************/
                With .Branch(BranchNum)
                    Dim USSeg As Integer = .USSegment
                    Dim DSSeg As Integer = .DSSegment
                    ' Only branches without an upstream loop take an upstream boundary; a looped
                    ' branch gets its inflow through the matrix instead.
                    If .USBranchLoop = 0 Then
                        With ProjectData.Segment(.USSegment).USSection
                            RHSUSSeg = (.Flow * .Alpha + .EPrime) * 8.34
                        End With

                        '/*** Upstream Boundary Calculations ***/
                        With .USBoundary
                            ' Choose picks by position, so VarNum 1 to 8 must map to CBOD, CBOD2,
                            ' DODef, NBOD, Salinity, Chloride, NH3, Substance in that order. The
                            ' boundary value is then scaled by the matching factor. Example: Flow
                            ' 10, Alpha 0.5 and EPrime 1 give (5 + 1) × 8.34 = 50.04 times the
                            ' concentration.
                            ProjectData.Segment(USSeg).RHS(VarNum) = RHSUSSeg * Choose(VarNum, .CBOD, .CBOD2, .DODef, .NBOD, .Salinity, .Chloride, .NH3, .Substance)
                            ProjectData.Segment(USSeg).RHS(VarNum) *= Choose(VarNum, SF.CBOD, SF.CBOD2, SF.DODef, SF.NBOD, SF.Salinity, SF.Chloride, SF.NH3, SF.Substance)
                        End With
                    End If
                    ' Only branches whose downstream confluence is EOM take the downstream
                    ' boundary. Its weight -Flow × Beta + EPrime mirrors the confluence term in
                    ' CalcMatrix.
                    If .DSConfluenceSegment = EOM Then
                        '*** Downstream Boundary Calculations ***
                        With ProjectData.Branch(BranchNum).DSSection
                            RHSDSSeg = (-.Flow * .Beta + .EPrime) * 8.34
                        End With
                        With ProjectData.DSBoundary
                            ProjectData.Segment(DSSeg).RHS(VarNum) += RHSDSSeg * Choose(VarNum, .CBOD, .CBOD2, .DODef, .NBOD, .Salinity, .Chloride, .NH3, .Substance)
                        End With
                    End If
                    ' Each segment starts from its scaled tributary value, then accumulates
                    ' facility and injection loads before the total is added to RHS.
                    For SegNum As Integer = USSeg To DSSeg
                        '*** loop for each segment in branch - upstream to downstream
                        With ProjectData.Segment(SegNum).Trib
                            TribRoundedFlow = Choose(VarNum, .CBOD, .CBOD2, .DODef, .NBOD, .Salinity, .Chloride, .NH3, .Substance)
                            TribRoundedFlow *= Choose(VarNum, SF.CBOD, SF.CBOD2, SF.DODef, SF.NBOD, SF.Salinity, SF.Chloride, SF.NH3, SF.Substance)
                        End With
                        '*** add wastewater treatment loading  && *
                        '*** reverse aeration for dodef ***********************/
                        For WTFNum As Integer = 1 To ProjectData.NumWTFs
                            '*** loop for each wastewater treatement facility ***
                            With ProjectData.WTF(WTFNum)
                                Dim TempLoad As Double
                                ' For the deficit, a facility's value is its DO shortfall below
                                ' this segment's saturation. DO above saturation gives 0 and a
                                ' negative DO gives its magnitude. Otherwise it is DOSat minus DO,
                                ' so DOSat 8 and DO 5 give 3.
                                If VarNum = enumVarNum.DoDef Then
                                    '*** do for dodef only ***
                                    If .DOx.DOx > ProjectData.Segment(SegNum).DOSat Then
                                        TempLoad = 0
                                    ElseIf .DOx.DOx < 0 Then
                                        TempLoad = -.DOx.DOx
                                    Else
                                        TempLoad = ProjectData.Segment(SegNum).DOSat - .DOx.DOx
                                    End If
                                Else
                                    ' The -9999 in the DODef slot is never chosen, because DoDef
                                    ' takes the branch above.
                                    TempLoad = Choose(VarNum, .CBOD, .CBOD2, -9999, .NBOD, .Salinity, .Chloride, .NH3, .Substance)
                                End If
                                ' The load is spread by the facility's percentage for this
                                ' segment. For example, value 3, flow 2 and 50 percent give 3 × 2
                                ' × 0.5 × 8.34 = 25.02; a 0 percent segment gets nothing.
                                Dim WTFRoundedFlow As Double = TempLoad * .Flow.CalcFlow * .PctDist(SegNum) * 8.34 / 100
                                TribRoundedFlow += WTFRoundedFlow
                            End With
                        Next WTFNum
                        '*** add oxygen injection loading  && *
                        '*** reverse aeration for dodef  ***
                        For O2Num As Integer = 1 To ProjectData.NumO2Injections
                            '*** loop for each O2Injection location *
                            With ProjectData.O2Injection(O2Num)
                                ' Oxygen injection only lowers the deficit load, by its percentage
                                ' share for this segment, and changes no other constituent.
                                If VarNum = enumVarNum.DoDef Then
                                    '*** dodef only ***
                                    Dim O2Load As Double = .OxyInj * .PctDist(SegNum) / 100
                                    TribRoundedFlow -= O2Load
                                End If
                            End With
                        Next O2Num
                        '*** end of oxygen injection loading and reverse aeration ***

                        ProjectData.Segment(SegNum).RHS(VarNum) += TribRoundedFlow
                    Next SegNum
                End With
            Next BranchNum
        End With
    End Sub

#End Region

#Region "Other Source Calculation Procedures "

    ''' <summary>
    ''' Computes per-segment coupling loads from the current concentrations and
    ''' temperature-corrected rates, and their total Vks. It reads the CBOD, CBOD2 and NBOD values
    ''' already held on each segment.
    ''' </summary>
    Public Sub CalcCouple()
        'Calc coupling load terms for CBOD, CBOD2, NBOD, SOD and NetPR
        Dim VolTerm As Double

        With ProjectData
            Dim SF As structScaleFactor = .ScaleFactor
            Dim Theta As structTheta = .Theta
            For SegNum As Integer = 1 To .NumSegments
                'Set to zero all flow loads (for NBOD, CBOD, CBOD2, SOD, NetPR)
                With .Segment(SegNum)
                    ' Clearing first means loads for options switched off (CBOD2, SOD, NetPR) stay
                    ' 0 rather than keeping earlier values.
                    System.Array.Clear(.Cpl, 0, .Cpl.Length)
                    VolTerm = .Volume * SF.Volume * 8.34
                    .Cpl(enumCplNum.CBOD) = VolTerm * .CBOD * CalcTempCorr(.K1d * SF.K1d, Theta.K1d, .Temp + SF.Temp)
                    If ProjectData.CBOD2Flag Then
                        .Cpl(enumCplNum.CBOD2) = VolTerm * .CBOD2 * CalcTempCorr(.KCBOD2 * SF.Kcbod2, Theta.KCBOD2, .Temp + SF.Temp)
                    End If
                    .Cpl(enumCplNum.NBOD) = VolTerm * .NBOD * CalcTempCorr(.K3d * SF.K3d, Theta.K3d, .Temp + SF.Temp)
                    'SOD flow load
                    If ProjectData.SODFlag Then
                        ' SOD uses no concentration; it is divided by scaled depth over 3.28, so
                        ' deeper segments get a smaller load.
                        .Cpl(enumCplNum.SOD) = VolTerm * CalcTempCorr(.KSOD * SF.Ksod, Theta.Ksod, .Temp + SF.Temp) / (.Depth * SF.Depth / 3.28)
                    End If
                    If ProjectData.NetPRFlag Then
                        ' Net production enters with a negative sign, so it offsets the other
                        ' loads in Vks.
                        .Cpl(enumCplNum.NPR) = VolTerm * -CalcTempCorr(.KPR * SF.Kpr, Theta.Kpr, .Temp + SF.Temp)
                    End If
                    .Vks = 0
                    ' Only Cpl indices 1 to 5 are summed, so a load must sit at one of those
                    ' positions to count in Vks.
                    For VarNumLoop As Integer = 1 To 5
                        .Vks += .Cpl(VarNumLoop)
                    Next
                End With
            Next
        End With
    End Sub

    ''' <summary>
    ''' Returns False when the full solve reports cancellation; in that case segment values are left
    ''' as they were.
    ''' </summary>
    Private Function CalcSolve(ByVal VarNum As enumVarNum) As Boolean

        'Solve the coefficient matrix
        With ProjectData
            If (.NumBranches = 1) And (False) Then
                'call special case - non looped 1-d problem
                CalcSolveOrig(VarNum)
                Return True
            Else
                'call general algorithm
                Return CalcSolveFull(VarNum)
            End If
        End With
    End Function

    ''' <summary>
    ''' Copies CoefMatrix and the segment RHS values into work arrays and solves with LINEAR1. The
    ''' result, divided by 8.34, is written back to the field that matches VarNum.
    ''' </summary>
    Private Function CalcSolveFull(ByVal VarNum As enumVarNum) As Boolean

        Dim NewCoefMatrix(,) As Double
        Dim RHSMatrix() As Double
        Dim XMatrix() As Double
        Dim Ordering As Integer
        Dim I As Integer

        With ProjectData
            ReDim NewCoefMatrix(.NumSegments, .NumSegments)
            ReDim RHSMatrix(.NumSegments)
            ReDim XMatrix(.NumSegments)

            For I = 1 To .NumSegments
                With .Segment(I)
                    '*** create solution matrix ********************************/
                    RHSMatrix(I) = .RHS(VarNum)
                End With
            Next I
            '/*************************************************************************/

            Array.Copy(.CoefMatrix, NewCoefMatrix, .CoefMatrix.Length)
            ' LINEAR1 gets a copy, so CoefMatrix stays intact. Array.Copy uses the flattened
            ' length, which matches because both arrays have the same shape.
            LINEAR1(.NumSegments, NewCoefMatrix, RHSMatrix, XMatrix, Ordering)
            ' On cancellation no segment value is written, so the previous solution remains.
            If Cancelled Then Return False

            '*** assign VarNum (ng/L to xSegment values)
            For I = 1 To .NumSegments
                With .Segment(I)
                    ' Dividing by 8.34 reverses the factor applied to loads in CalcForce.
                    XMatrix(I) /= 8.34
                    Select Case VarNum
                        Case enumVarNum.CBOD
                            .CBOD = XMatrix(I)
                        Case enumVarNum.CBOD2
                            .CBOD2 = XMatrix(I)
                        Case enumVarNum.DoDef
                            .DoDef = XMatrix(I)
                        Case enumVarNum.NBOD
                            .NBOD = XMatrix(I)
                        Case enumVarNum.Salinity
                            .Salinity = XMatrix(I)
                        Case enumVarNum.Chloride
                            .Chloride = XMatrix(I)
                        Case enumVarNum.NH3
                            .NH3 = XMatrix(I)
                        Case enumVarNum.Substance
                            .Substance = XMatrix(I)
                    End Select
                End With
            Next I
            '/************************************************************************/
        End With
        Return True

    End Function

    ''' <summary>
    ''' Solves a tridiagonal system with LINEAR3, taking Ai(1), Ai(4) and Ai(5) of each segment as
    ''' the three bands. Results are written back only for CBOD, DoDef, NBOD and Salinity; other
    ''' VarNum values leave the segments unchanged.
    ''' </summary>
    Public Sub CalcSolveTri(ByVal VarNum As enumVarNum)
        Dim I As Integer
        Dim ACopy(), BCopy(), CCopy(), RHSCopy(), XMatrix() As Double
        Dim ErrCode As Integer

        With ProjectData
            '/*************************************************************************/
            ReDim ACopy(.NumSegments)
            ReDim BCopy(.NumSegments)
            ReDim CCopy(.NumSegments)
            ReDim RHSCopy(.NumSegments)
            ReDim XMatrix(.NumSegments)

            For I = 1 To .NumSegments
                With .Segment(I)
                    ACopy(I) = .Ai(1)
                    BCopy(I) = .Ai(4)
                    CCopy(I) = .Ai(5)
                    RHSCopy(I) = .RHS(VarNum)
                End With
            Next I
            '/*************************************************************************/

            LINEAR3(.NumSegments, ACopy, BCopy, CCopy, RHSCopy, XMatrix, ErrCode)

            '*** assign VarNum (ng/L to xSegment values)
            For I = 1 To .NumSegments
                With .Segment(I)
                    XMatrix(I) /= 8.34
                    Select Case VarNum
                        Case enumVarNum.CBOD
                            .CBOD = XMatrix(I)
                        Case enumVarNum.DoDef
                            .DoDef = XMatrix(I)
                        Case enumVarNum.NBOD
                            .NBOD = XMatrix(I)
                        Case enumVarNum.Salinity
                            .Salinity = XMatrix(I)
                    End Select
                End With
            Next I
        End With
    End Sub

    ''' <summary>
    ''' Thomas algorithm with Ai(1) below, Ai(3) on and Ai(4) above the diagonal. A forward sweep
    ''' builds each pivot Z(J,1) and modified right side Z(J,2), then back substitution follows. Z
    ''' is sized from branch 1's segment count while the loops run to NumSegments, so the two counts
    ''' must agree.
    ''' </summary>
    Public Sub CalcSolveOrig(ByVal VarNum As enumVarNum)
        Dim Z(,) As Double

        With ProjectData
            ReDim Z(.Branch(1).NumSegments + 1, 2)

            '*** set up upstream Z values ************************************/
            With .Segment(1)
                ' A zero pivot is replaced by 0.00001 so the division cannot fail; the first
                ' segment's Ai(3) is overwritten in place.
                If .Ai(3) = 0 Then .Ai(3) = 0.00001
                Z(1, 1) = .Ai(3)
                Z(1, 2) = .RHS(VarNum) / Z(1, 1)
            End With

            '*** set up intermediate Z values *******************************/
            For J As Integer = 2 To .NumSegments
                Dim PR As structSegment = .Segment(J - 1).Copy()
                With .Segment(J)
                    If Z(J - 1, 1) = 0 Then Z(J - 1, 1) = 0.00001   ' 7/97
                    ' The pivot is the diagonal minus lower × previous upper / previous pivot.
                    ' Example: diagonal 4, lower -1, previous upper -1 and previous pivot 4 give 4
                    ' - 0.25 = 3.75.
                    Z(J, 1) = .Ai(3) - .Ai(1) * PR.Ai(4) / Z(J - 1, 1) ' 7/97
                    If Z(J, 1) = 0 Then Z(J, 1) = 0.00001 ' 7/97
                    Z(J, 2) = (.RHS(VarNum) - .Ai(1) * Z(J - 1, 2)) / Z(J, 1)
                End With
            Next J

            '*** set up xSegment array ***************************************/
            Dim XSegment(.NumSegments) As Double

            ' CSng rounds the values to single precision during back substitution.
            XSegment(.NumSegments) = CSng(Z(.NumSegments, 2))
            For J As Integer = .NumSegments - 1 To 1 Step -1
                If Z(J, 1) = 0 Then Z(J, 1) = 0.00001 ' 7/97
                ' Each unknown is the modified right side minus upper × the next unknown / this
                ' pivot, working from the last segment back to the first.
                XSegment(J) = CSng(Z(J, 2)) - .Segment(J).Ai(4) * XSegment(J + 1) / CSng(Z(J, 1))
            Next J

            '/*************************************************************************/

            '*** assign VarNum (ng/L to xSegment values) *****************************/
            For I As Integer = 1 To .NumSegments
                With .Segment(I)
                    XSegment(I) /= 8.34
                    Select Case VarNum
                        Case enumVarNum.CBOD
                            .CBOD = XSegment(I)
                        Case enumVarNum.DoDef
                            .DoDef = XSegment(I)
                        Case enumVarNum.NBOD
                            .NBOD = XSegment(I)
                        Case enumVarNum.Salinity
                            .Salinity = XSegment(I)
                    End Select
                End With
            Next I
        End With

    End Sub

    ''' <summary>
    ''' Overwrites segment f's CBOD, CBOD2, NBOD, DOx, DoDef, NH3 and Substance with the values held
    ''' in xSegment; salinity and chloride are not copied.
    ''' </summary>
    Public Sub CalcSagResults(ByVal f As Integer)
        ' This procedure finds the maximum sag for parameters. This
        ' procedure works for all parameters and not just dodef.
        ' The code from this to Segment.dodef is nice to keep for
        ' future purposes
        ' Set max segment data

        With ProjectData
            .Segment(f).CBOD = .xSegment.CBOD
            .Segment(f).CBOD2 = .xSegment.CBOD2
            .Segment(f).NBOD = .xSegment.NBOD
            .Segment(f).DOx = .xSegment.DOx
            .Segment(f).DoDef = .xSegment.DoDef
            .Segment(f).NH3 = .xSegment.NH3
            .Segment(f).Substance = .xSegment.Substance
        End With
    End Sub

#End Region

#Region "Temp Subs"

    Public Sub CalcTemp()
        With ProjectData
            For TempVarNum As Integer = 11 To 0 Step -1
                For BranchNum As Integer = 1 To .NumBranches
                    With .Branch(BranchNum)
                        If .BranchType = TempVarNum Then
                            Dim USSeg As Integer = .USSegment
                            For SegNum As Integer = 1 To .NumSegments
                                If SegNum < .NumSegments Then
                                    USSeg = ProjectData.Segment(USSeg).DSSegment
                                End If
                            Next SegNum
                        End If
                    End With
                Next BranchNum
            Next TempVarNum
        End With

    End Sub

    ''' <summary>
    ''' Returns rate × Theta^(T − 20), so at exactly 20 degrees the rate is unchanged. Example: rate
    ''' 0.2, Theta 1.047 and 25 degrees give 1.047^5 ≈ 1.258, about 0.252.
    ''' </summary>
    Friend Function CalcTempCorr(ByVal Krate As Double, ByVal Theta As Double, ByVal Temps As Double) As Double
        '*** find temperature correction for k *********************************/
        Return Krate * Theta ^ (Temps - 20)
    End Function

    ''' <summary>
    ''' Returns 10^(0.03 × (20 − t)) up to TC and holds the TC value from there to 30. A t below 0
    ''' or above 30 matches neither branch and returns 0. Example: t 10 gives 10^0.3 ≈ 1.995.
    ''' </summary>
    Public Function CalcToxTemp(ByVal t As Double, ByVal TC As Double) As Double
        'This calculates the temperature toxicity effect of a parameter

        If (t >= 0) And (t <= TC) Then
            CalcToxTemp = 10 ^ (0.03 * (20 - t))
        ElseIf (t > TC) And (t <= 30) Then
            CalcToxTemp = 10 ^ (0.03 * (20 - TC))
        End If
    End Function

    ''' <summary>
    ''' Computes pH-dependent CMC and CCC values for segment f, each in a Present and an Absent
    ''' form, and returns them through the ByRef parameters. pH and temperature include their scale
    ''' factors.
    ''' </summary>
    Public Sub CalcTox1999(ByVal f As Integer, ByRef CCC_Present As Double, ByRef CCC_Absent As Double, ByRef CMC_Present As Double, ByRef CMC_Absent As Double)

        Dim PCCC_Present As Double
        Dim PCCC_Absent As Double
        Dim PCMC_Present As Double
        Dim PCMC_Absent As Double

        Try
            Dim SF As structScaleFactor = ProjectData.ScaleFactor
            With ProjectData.Segment(f)
                'Find CMC_Present and CMC_Absent
                PCMC_Present = 0.275 / (1 + 10 ^ (7.204 - (.pH + SF.pH))) + 39 / (1 + 10 ^ (.pH + SF.pH - 7.204))
                PCMC_Absent = 0.411 / (1 + 10 ^ (7.204 - (.pH + SF.pH))) + 58.4 / (1 + 10 ^ (.pH + SF.pH - 7.204))
                'Find CCC_Present and CCC_Absent
                PCCC_Present = (0.0577 / (1 + 10 ^ (7.688 - (.pH + SF.pH))) + 2.487 / (1 + 10 ^ (.pH + SF.pH - 7.688))) * Min(2.85, 1.45 * 10 ^ (0.028 * (25 - (.Temp + SF.Temp))))
                PCCC_Absent = (0.0577 / (1 + 10 ^ (7.688 - (.pH + SF.pH))) + 2.487 / (1 + 10 ^ (.pH + SF.pH - 7.688))) * (1.45 * 10 ^ (0.028 * (25 - Max(.Temp + SF.Temp, 7))))
                'Return all 4 values
                CCC_Present = PCCC_Present
                CCC_Absent = PCCC_Absent
                CMC_Present = PCMC_Present
                CMC_Absent = PCMC_Absent
            End With
        Catch Ex As Exception
            ErrorMsg("", Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Divides NH3Crit's CCC and CMC by a toxic fraction derived from salinity, temperature and pH
    ''' for segment f. A result of -1 in both outputs means salinity was above the accepted range.
    ''' </summary>
    Public Sub CalcTox1989(ByVal f As Integer, ByRef CCC As Double, ByRef CMC As Double)
        ' Constants for Ammonia Toxicity calculations

        Try
            With ProjectData.Segment(f)
                Dim T_CONST As Double = 1

                Dim S1 As Double ' salinity in part per thousand
                Dim S2 As Double ' gravity of solution

                Dim A As Double ' A factor in determining NH3 / NH4 relationship
                Dim B As Double ' Temperature factor in determining NH3 / NH4 relationship
                ' /*Constant Values for being in rivers with Temps from */
                ' /*          0 to 30 C and salinity from 0 to 35 ppt    */

                Dim FracToxic As Double ' Fraction that is toxic
                ' /******************************************************************/
                '*** Determine if salinity is above the valid range
                S1 = .Salinity / 1000
                ' S2 grows with salinity; above 0.85 the routine returns -1 for both values
                ' without computing a fraction.
                S2 = 19.9273 * S1 / (1000 - 1.005109 * S1)
                If S2 > 0.85 Then
                    '*** above this max, no toxicity effects
                    CCC = -1
                    CMC = -1
                    Exit Sub
                End If

                ' A, B and the small T term together form the exponent that is set against pH to
                ' give the toxic fraction.
                A = 9.245 + 0.116 * S2

                '*** Fraction that is toxic ***
                B = 0.0324 * (298 - (.Temp + ProjectData.ScaleFactor.Temp) - 273)
                Dim T As Double = 0.0415 * T_CONST / ((.Temp + ProjectData.ScaleFactor.Temp) + 273)
                ' pH Effects
                Dim T1 As Double = .pH + ProjectData.ScaleFactor.pH

                ' Example: salinity 0, 25 degrees and pH 8 give an exponent of 9.245 + 0 + 0.00014
                ' − 8 ≈ 1.245. Then 10^1.245 ≈ 17.6, the fraction is about 0.054, and CCC comes
                ' out near 18.6 × NH3Crit.CCC. Lower pH shrinks the fraction and raises both
                ' results.
                FracToxic = 1 / (1 + 10 ^ (A + B + T - T1))

                '*** CCC and CMC calculations ***
                CCC = ProjectData.NH3Crit.CCC / FracToxic
                CMC = ProjectData.NH3Crit.CMC / FracToxic
            End With
        Catch Ex As Exception
            ErrorMsg("", Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Walks each branch from its upstream segment along DSSegment links for NumSegments steps and
    ''' returns the first branch that reaches r. A segment found in no branch, or an exception,
    ''' returns 0, the function's default value.
    ''' </summary>
    Friend Function CalcBN(ByVal r As Integer) As Integer
        'This procedure returns the Branch Number of a given segment number
        Try
            With ProjectData
                For BranchNum As Integer = 1 To .NumBranches
                    Dim USSeg As Integer = .Branch(BranchNum).USSegment
                    For SegNum As Integer = 1 To .Branch(BranchNum).NumSegments
                        If r = USSeg Then
                            Return BranchNum
                        End If
                        USSeg = .Segment(USSeg).DSSegment
                    Next SegNum
                Next BranchNum
            End With
        Catch Ex As Exception
            ErrorMsg("", Ex)
        End Try
    End Function

#End Region

End Class
