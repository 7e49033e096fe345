Partial Friend Class clsProject

    ''' <summary>
    ''' Returns 0 for K below 0.05 and for a caught DivideByZeroException.
    ''' </summary>
    Private Function CalcRelativeError(SegNum As Integer, Section As structSection, K As Double) As Double
        'Purpose:   Compute relative error based on relationship
        '           Eq 16b & 17
        '
        'Inputs:    SegNum      Computational point index
        '           Section     Section structure
        '           K           Desired K
        'Returns:   Relative error (eq 17)
        '
        'Notes:     Relative error is 0 below K=0.05
        Dim ConvErr As Double

        Try
            If K < 0.05 Then
                Return 0
            End If

            With ProjectData
                ' Converts velocity from ft/s to miles/day: 1 ft/s is 86400 / 5280, about 16.36
                ' mi/day.
                Dim U As Double = Section.Velocity / 5280 * 86400
                If U = 0 Then
                    Return 0
                End If
                Dim KD As Double = 4 * K * Section.Dispersion * .ScaleFactor.Dispersion / U ^ 2
                ' Dimensionless; with K 0.5/day, a 5280 ft segment and 16.36 mi/day, KL is about
                ' 0.031.
                Dim KL As Double = K * .ScaleFactor.Length * .Segment(SegNum).Length / 5280 / U
                Dim DOS As Double = Math.Sqrt(K * (.ScaleFactor.Length * .Segment(SegNum).Length / 5280) ^ 2 / (4 * Section.Dispersion * .ScaleFactor.Dispersion))
                ' When KD is 0 this reduces to 1 / (1 + KL) - 1, so KL 0.1 gives about -0.091. A
                ' large KD pulls the error toward 0.
                ConvErr = Math.Sqrt((1 + KD) / ((1 + KL) ^ 2 + KD)) - 1
            End With

            Return ConvErr

        Catch ex As DivideByZeroException
            Return 0

        Catch ex As Exception
            ' After the error is reported no Return runs, so the function yields the default 0.
            ErrorMsg("", ex)
        End Try

    End Function

    Public Sub CalcDoSat()
        'Purpose:   Computes Dissolved Oxygen Saturation for each segment
        '           Scales temperature
        '           Uses chloride directly or a value derived from salinity, based on the chosen basis
        '           Tests whether the ASCE or Standard Methods equation is in play

        Dim DOSatCalc As Double

        Try
            Dim Tempx As Double
            Dim ChlorideMain As Double

            With ProjectData
                Dim SF As clsProject.structScaleFactor = .ScaleFactor
                For i As Integer = 1 To .NumSegments

                    With .Segment(i)
                        ' Chloride basis uses segment chloride. Otherwise chloride is derived from
                        ' salinity, site-specific or by the default relation.
                        If ProjectData.DOSatBasis = clsProject.enumDOSatBasis.sbChloride Then
                            ChlorideMain = .Chloride * ProjectData.ScaleFactor.Chloride
                        ElseIf ProjectData.SalConv.SalConvType = clsProject.enumSalConv.scSiteSpecific Then
                            'Site specific conversion from salinity
                            ChlorideMain = ProjectData.SalConv.Coefficient * .Salinity ^ ProjectData.SalConv.Exponent * SF.Salinity
                        Else
                            ChlorideMain = 0.554016620498615 * (.Salinity * SF.Salinity - 30)
                        End If

                        ' Temperature scale factor is an offset added in degrees, not a
                        ' multiplier. At 20 degrees C this gives about 9.02, and a chloride of
                        ' 1000 lowers it by 1%.
                        If ProjectData.DOSatEqn = clsProject.enumDOSatEqn.seASCE Then
                            Tempx = .Temp + SF.Temp
                            DOSatCalc = 14.652 - 0.41022 * Tempx + 0.007991 * Tempx ^ 2 - 0.000077774 * Tempx ^ 3
                            DOSatCalc *= 1 - ChlorideMain / 100000
                        ElseIf ProjectData.DOSatEqn = clsProject.enumDOSatEqn.seStdMethods Then
                            ' Kelvin form. The sum is a natural logarithm until Math.Exp below.
                            Tempx = .Temp + 273.15 + SF.Temp
                            DOSatCalc = -139.34411 + 157570.1 / Tempx - 66423080.0 / Tempx ^ 2 + 12438000000.0 / Tempx ^ 3 - 862194900000.0 / Tempx ^ 4
                            DOSatCalc += -ChlorideMain / 1000 * (0.031929 - 19.428 / Tempx + 3867.3 / Tempx ^ 2)
                            DOSatCalc = Math.Exp(DOSatCalc)
                        End If
                        ' With neither equation selected, the value left from the previous segment
                        ' (0 for the first) is stored.
                        .DOSat = DOSatCalc
                    End With
                Next i
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Public Sub CalcDoStd()
        'Purpose:   Computes Min DO by Segment based on the DO standard option
        'Calls:     ErrorMsg
        '
        'Arguments: None
        '
        'Notes: If global DO is used, then the DO value is used for each segment equally
        '       If DO is by Segment, then the segment's own DO value is used
        '       If natural DO is used, the segment's DO value is multiplied by the global multiplier

        Try

            With ProjectData

                For i As Integer = 1 To .NumSegments
                    With .Segment(i)
                        ' An unlisted standard type leaves CalcMinDO unchanged.
                        Select Case ProjectData.DOStd.DOStdType
                            Case enumDOStd.doNone
                                .DoStd.CalcMinDO = 0

                            Case enumDOStd.doGlobal
                                .DoStd.CalcMinDO = ProjectData.DOStd.MinDO

                            Case enumDOStd.doBySegment
                                .DoStd.CalcMinDO = .DoStd.MinDO

                            Case enumDOStd.doNatural 'Use Global Multiplier by Segment
                                ' A segment MinDO of 5.0 with multiplier 0.9 gives 4.5.
                                .DoStd.CalcMinDO = .DoStd.MinDO * ProjectData.DOStd.NaturalMult
                        End Select

                    End With
                Next i

            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Public Sub CalcRmile()
        'Purpose:   Computes RMile using summation of Length
        'Calls:     None
        '
        'Arguments: None

        Try
            With ProjectData
                ' Branch 1 is anchored at the downstream boundary river mile, and all other
                ' branches take theirs from their confluence segment.
                .Branch(1).RMile = .DSBoundary.RMile
                ' Types run upward here, the reverse of CalcFlow, because a branch's starting
                ' RMile is only set when the branch it joins is walked. A joining branch must
                ' therefore have a higher type than its receiving branch.
                For n As Integer = 0 To 11
                    For i As Integer = 1 To .NumBranches
                        If .Branch(i).BranchType = n Then
                            ' Walks upstream from the branch's downstream segment, adding each
                            ' segment's length.
                            Dim SegmentNum As Integer = .Branch(i).DSSegment
                            Dim SegRMileDS As Double = .Branch(i).RMile
                            Dim SegRMileUS As Double = .Branch(i).RMile
                            For k As Integer = 1 To .Branch(i).NumSegments

                                'Set Reference to US RMile based on length
                                .Segment(SegmentNum).USSection.RMile = SegRMileUS + (.ScaleFactor.Length * .Segment(SegmentNum).Length / 5280)
                                ' Segment RMile is the midpoint. From RMile 10 a 2640 ft segment
                                ' gives an upstream section of 10.5 and a midpoint of 10.25.
                                .Segment(SegmentNum).RMile = .Segment(SegmentNum).USSection.RMile - (.ScaleFactor.Length * .Segment(SegmentNum).Length / 5280) / 2
                                SegRMileDS = .Segment(SegmentNum).RMile
                                SegRMileUS = .Segment(SegmentNum).USSection.RMile

                                'Set RMile for branches joining at this segment
                                For BranchNum As Integer = 1 To .NumBranches
                                    If .Branch(BranchNum).DSConfluenceSegment = SegmentNum Then
                                        ' A tributary starts at the midpoint river mile of the
                                        ' segment it joins.
                                        .Branch(BranchNum).RMile = SegRMileDS
                                        .Branch(BranchNum).DSSection.RMile = SegRMileDS
                                    End If
                                Next BranchNum

                                'Move to next upstream segment
                                SegmentNum = .Segment(SegmentNum).USSegment
                            Next k
                        End If
                    Next i
                Next n
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Public Sub CalcFlow(Optional IgnoreScaleFactors As Boolean = False)
        'Purpose:   Calculates Segment Cumulative Flow from US to DS
        '           Applies Scale Factors to flows
        '           Used to convert MGD flows to cfs flows
        '
        'Method: Calculate upstream boundary and lateral inflows
        '        Loop all branches
        '           Loop all segments by branch
        '              Calculate sum of flow at segment
        '              Set US section flow
        '           Use last segment flow as DS section flow
        '
        'Arguments: boolean to ignore scale factors when calculating flows
        '           this should only be true when calculating RCHRES flows at start of a run

        'Variable Dec & Init
        Dim Flow As Double
        Dim SumFlow As Double
        Dim SumArea As Double
        Dim DrArea As Double


        Try
            With ProjectData
                'Parameter Init
                Dim SF As clsProject.structScaleFactor = .ScaleFactor

                ' With IgnoreScaleFactors, SF is reinitialized so the flows below use its
                ' initialized values in place of the project's scale factors.
                If IgnoreScaleFactors Then
                    SF.Initialize()
                End If

                'Calculate US Boundary Inflows----------------------------------------------------------------

                For n As Integer = 1 To .NumBranches
                    With .Branch(n)
                        With .USBoundary

                            'Convert MGD Flow to CFS
                            Select Case .Flow.FlowType
                                Case clsProject.enumFlowType.itInput 'Input Flow
                                    .Flow.CalcFlow = .Flow.Flow / MGD_CFS

                                Case clsProject.enumFlowType.itCalcFactor 'Calculate Flow by Factor
                                    .Flow.CalcFlow = .Flow.Factor * SF.Flow.Factor * .Flow.DrainageArea * SF.Flow.DrainageArea / MGD_CFS 'Convert Calculated Flow to CFS

                                Case clsProject.enumFlowType.itCalcLandUse 'Calculate Flow based on LandUse
                                    .Flow.CalcFlow = 0
                                    ' LandUsePct is in percent (0 to 100) for the four land-use
                                    ' classes, and each class adds its own runoff share.
                                    For i As Integer = 1 To 4 '(Res, Com, For, Agr)

                                        'Runoff (cfs/sq mile) = Rain(in/hr) * Runoff Coeff(frac) * Conversion Factor (hr/day * sqmile/sqft * ft/in)
                                        .Flow.CalcFlow += .Flow.DrainageArea * SF.Flow.DrainageArea * .Flow.LandUsePct(i) / 100 * _
                                                    ProjectData.LandUse(i).RunoffCoef * ProjectData.RainfallIntensity * 26.89 / MGD_CFS 'Convert Calculated Flow to CFS
                                    Next i
                            End Select

                            'Calculate Scale/Expansion on Flows
                            .Flow.CalcFlow *= SF.Flow.Flow
                        End With
                    End With
                Next n

                'Calculate Lateral Inflows----------------------------------------------------------------
                For n As Integer = 1 To .NumSegments
                    With .Segment(n).Trib
                        'Convert to Flow cfs
                        Select Case .Flow.FlowType
                            Case clsProject.enumFlowType.itInput 'Input Flow
                                .Flow.CalcFlow = .Flow.Flow / MGD_CFS

                            Case clsProject.enumFlowType.itCalcFactor 'Calculated Flow
                                .Flow.CalcFlow = .Flow.Factor * SF.Flow.Factor * .Flow.DrainageArea * SF.Flow.DrainageArea / MGD_CFS

                            Case clsProject.enumFlowType.itCalcLandUse 'Calculate Flow based on LandUse
                                .Flow.CalcFlow = 0
                                For i As Integer = 1 To 4 '(Res, Com, For, Agr)

                                    'Runoff (cfs/sq mile) = Rain(in/hr) * Runoff Coeff(frac) * Conversion Factor (hr/day * sqmile/sqft * ft/in)
                                    .Flow.CalcFlow += .Flow.DrainageArea * SF.Flow.DrainageArea * .Flow.LandUsePct(i) / 100 * _
                                                ProjectData.LandUse(i).RunoffCoef * ProjectData.RainfallIntensity * 26.89 / MGD_CFS 'Convert Calculated Flow to CFS
                                Next i

                        End Select
                        .Flow.CalcFlow *= SF.Flow.Flow
                    End With
                Next n

                'Set WTF flow----------------------------------------------------------------
                For i As Integer = 1 To .NumWTFs
                    With .WTF(i)
                        ' Only type 0 copies its entered flow. Other types keep whatever CalcFlow
                        ' they already had.
                        If .Flow.FlowType = 0 Then
                            .Flow.CalcFlow = .Flow.Flow 'Water WTF
                        End If
                    End With
                Next i

                '---------- Calculation of Static Flow - Upstream to Downstream
                For n As Integer = 11 To 0 Step -1
                    For i As Integer = 1 To .NumBranches
                        If .Branch(i).BranchType = n Then

                            Dim SegmentNum As Integer = .Branch(i).USSegment
                            Flow = .Branch(i).USBoundary.Flow.CalcFlow
                            DrArea = .Branch(i).USBoundary.Flow.DrainageArea * SF.Flow.DrainageArea

                            'Loop through segments for branch
                            For k As Integer = 1 To .Branch(i).NumSegments
                                'Sum the Flow and DA
                                SumFlow = .Segment(SegmentNum).Trib.Flow.CalcFlow
                                SumArea = .Segment(SegmentNum).Trib.Flow.DrainageArea * SF.Flow.DrainageArea

                                'WTF distribution
                                For WTF As Integer = 1 To ProjectData.NumWTFs
                                    With ProjectData.WTF(WTF)
                                        ' PctDist is a percentage of each WTF's entered flow
                                        ' assigned to this segment.
                                        SumFlow += .PctDist(SegmentNum) / 100 * .Flow.Flow
                                    End With

                                Next

                                'Trib Confluence
                                For TribBranch As Integer = 1 To .NumBranches
                                    With .Branch(TribBranch)
                                        If .DSConfluenceSegment = SegmentNum Then
                                            ' Takes the whole of each tributary's outflow.
                                            ' CalcProcess rejects two branches sharing one
                                            ' confluence segment, so no segment takes in two
                                            ' tributaries.
                                            SumFlow += .Flow
                                            SumArea += .DrArea
                                        End If
                                    End With
                                Next TribBranch

                                'Set US section flow and velocity
                                .Segment(SegmentNum).USSection.Flow = Flow
                                ' Flow is held in the units produced by dividing by MGD_CFS, so it
                                ' is multiplied back before dividing by area times 1000.
                                .Segment(SegmentNum).USSection.Velocity = (Flow * MGD_CFS) / (.Segment(SegmentNum).USSection.Area * 1000)

                                'Add Sum Flow
                                .Segment(SegmentNum).SumFlow = Flow + SumFlow
                                .Segment(SegmentNum).SumArea = DrArea + SumArea

                                'Move to next downstream segment
                                SegmentNum = .Segment(SegmentNum).DSSegment
                                Flow += SumFlow
                                DrArea += SumArea
                            Next k
                            ' The totals after the last segment are the branch outflow that
                            ' confluence sums and CalcFlowAvg read.
                            .Branch(i).Flow = Flow
                            .Branch(i).DrArea = DrArea

                            'Set DS Section
                            .Branch(i).DSSection.Flow = Flow
                            .Branch(i).DSSection.Velocity = (Flow * MGD_CFS) / (.Branch(i).DSSection.Area * 1000)

                        End If
                    Next i

                Next n

            End With

            Exit Sub

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Function CalcFlowAvg(BranchNum As Integer, SegmentNum As Integer, f As Integer) As Double
        'Purpose: Calculates average flow at a cell boundary
        'Calls:     None

        Dim SumFlowDS As Double

        With ProjectData
            ' Relies on segment numbers increasing downstream. The last segment has no downstream
            ' segment, so the branch outflow is used instead. SumFlow 12 and 14 average to 13.
            If SegmentNum < .Branch(BranchNum).DSSegment Then
                SumFlowDS = .Segment(.Segment(f).DSSegment).SumFlow
            Else
                SumFlowDS = .Branch(BranchNum).Flow
            End If
            Return (.Segment(f).SumFlow + SumFlowDS) / 2
        End With

    End Function

    Friend Function CalcProcess(Optional Silent As Boolean = False) As Boolean
        'Purpose:   Checks User Entered Data for Errors in Basic Setup
        '           Then calls Math Calculations
        'Arguments: Silent to suppress the warning message
        'Calls:     CalcRmile, CalcFlow, CalcTemp

        'Dimension variable
        Dim CheckErrors As Boolean
        Dim Message As String = ""

        Try
            'Parameter Init
            With ProjectData
                CheckErrors = False

                'Initialize Errors array to be cleared each run
                .Errors.Clear()


                'Create main-branch USBranch, NumSegmentInBranch data
                .Branch(0).USSegment = 1
                .Branch(0).NumSegments = .NumSegments
                For k As Integer = 0 To 11
                    .NumBranchType(k) = 0
                Next k
                For k As Integer = 1 To .NumBranches
                    ' BranchType indexes an array sized 0 to 11, so a type outside that range
                    ' raises an exception reported by ErrorMsg.
                    .NumBranchType(.Branch(k).BranchType) += 1
                Next k
                '------------------------------------------------------------------------
                'First branch must have last segment with DS segment equal to EOM
                'Also the first branch's downstream confluence segment must be EOM
                If (.Segment(.Branch(1).NumSegments).DSSegment <> clsProject.EOM) Or (.Branch(1).DSConfluenceSegment <> clsProject.EOM) Then
                    CheckErrors = True
                    Message = Message & "\nFirst branch's downstream segment is not EOM."
                End If

                '------------------------------------------------------------------------


                For k As Integer = 1 To .NumBranches
                    With ProjectData.Branch(k)
                        If .NumSegments < 1 Then
                            CheckErrors = True
                            Message &= String.Format("\nNumber of segments for branch {0} is <1.", k)
                        End If

                        ' USSegment 0 means no upstream neighbour; a branch must start at such a
                        ' segment.
                        If ProjectData.Segment(.USSegment).USSegment <> 0 Then
                            CheckErrors = True
                            Message &= String.Format("\nBranch {0} upstream segment should not connect to another segment.", k)
                        End If

                        If k > 1 Then
                            If .NumSegments < 1 Or .NumSegments > ProjectData.NumSegments Then

                                CheckErrors = True
                                Message &= String.Format("\nBranch {0} invalid number of segments: {1}", k, .NumSegments)
                            End If


                            If .DSConfluenceSegment = clsProject.EOM Then
                                CheckErrors = True
                                Message &= String.Format("\nBranch {0}: illegal connection; only the mainstem branch can connect to EOM.", k)
                            End If

                            ' Compares each pair of branches once.
                            For i As Integer = k + 1 To ProjectData.NumBranches
                                If .DSConfluenceSegment = ProjectData.Branch(i).DSConfluenceSegment Then
                                    CheckErrors = True
                                    Message &= String.Format("\nBranches {0} and {1} have same downstream segment--this is NOT allowed.", k, i)
                                End If
                            Next
                        End If

                        ' A negative upstream salinity is not a concentration. Its absolute value
                        ' names a looped partner branch, and the link must be mutual: branch 2
                        ' with -3 requires branch 3 with -2.
                        ' Cleared on every check so a loop dropped from the input does not
                        ' linger from an earlier run.
                        .USBranchLoop = 0
                        If .USBoundary.Salinity < 0 Then

                            Dim BrConnect As Integer = CInt(Math.Abs(.USBoundary.Salinity))

                            If BrConnect < 1 Or BrConnect > ProjectData.NumBranches Then
                                CheckErrors = True
                                Message &= String.Format("\nBranch {0} has an invalid entry for upstream boundary salinity; if negative must be looped branch number between 1 and {1}.", k, ProjectData.NumBranches)
                            Else
                                Dim BrPoint As Integer = CInt(Math.Abs(ProjectData.Branch(BrConnect).USBoundary.Salinity))
                                If BrPoint <> k Then
                                    CheckErrors = True
                                    Message &= String.Format("\nBranch {0} indicates a loop connection to branch {1}, but that branch doesn't point back.", k, BrPoint)
                                Else
                                    ProjectData.Branch(k).USBranchLoop = BrConnect
                                End If

                            End If
                        End If

                    End With
                Next k

                If CheckErrors Then
                    Message &= "\n\nFatal geometry error(s) detected. GaEst cannot run the model."
                End If

                If Message <> "" And Not Silent Then
                    ' VB string literals do not interpret "\n", so the two-character marker is
                    ' swapped for vbCr here before display.
                    MessageBox.Show(("The following problems were found when checking your model's geometry:\n" & Message).Replace("\n", vbCr), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                If CheckErrors Then
                    Return False
                End If

                '-----------------------------------------------------------------------------------
                CalcRmile()
                CalcFlow()
                CalcTemp()

            End With

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try

        ' Reached only when the checks pass and no exception has been reported by ErrorMsg.
        Return True
    End Function

    Public Sub CalcRates(f As Integer)
        'Purpose:   Computes Segment Rate Constants
        '           Applies Rate ScaleFactors
        '           Corrects rates for temperature
        'Calls:     CalcTempCorr, ErrorMsg
        '
        'Arguments: Segment

        Try
            With ProjectData
                'Temperature of the segment
                .xSegment.Temp = .Segment(f).Temp + .ScaleFactor.Temp

                'Temperature corrected Rate Constants

                .xSegment.K1r = CalcTempCorr(.Segment(f).K1r * .ScaleFactor.K1d, .Theta.K1r, .xSegment.Temp)
                .xSegment.K1d = CalcTempCorr(.Segment(f).K1d * .ScaleFactor.K1d, .Theta.K1d, .xSegment.Temp)
                .xSegment.Kcbod2 = CalcTempCorr(.Segment(f).KCBOD2 * .ScaleFactor.Kcbod2, .Theta.KCBOD2, .xSegment.Temp)
                .xSegment.K3d = CalcTempCorr(.Segment(f).K3d * .ScaleFactor.K3d, .Theta.K3d, .xSegment.Temp)
                .xSegment.Knh3 = CalcTempCorr(.Segment(f).KNH3 * .ScaleFactor.KNH3, .Theta.Knh3, .xSegment.Temp)
                .xSegment.KSubstance = CalcTempCorr(.Segment(f).KSubstance * .ScaleFactor.KSubstance, .Theta.Ksubstance, .xSegment.Temp)
                .xSegment.K2 = CalcTempCorr(.Segment(f).K2 * .ScaleFactor.K2, .Theta.K2, .xSegment.Temp)
                .xSegment.Ksod = CalcTempCorr(.Segment(f).KSOD * .ScaleFactor.Ksod, .Theta.Ksod, .xSegment.Temp)
                .xSegment.KPR = CalcTempCorr(.Segment(f).KPR * .ScaleFactor.Kpr, .Theta.Kpr, .xSegment.Temp)


            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Friend Function CalcRun() As Boolean
        'Purpose:   Runs the model calculations for each constituent
        'Calls:     CalcRmile, CalcFlow, CalcTransport, CalcMatrix, CalcForce, CalcSolve, CalcDoSat, CalcCouple, WriteProgress
        '
        'Arguments: None
        '
        'Returns:   False if a solution was not completed

        Dim n As Integer
        With ProjectData
            CalcRmile()

            'Determine total inflows and lateral flows
            CalcFlow()

            'Transport coefficients
            CalcTransport()

            '-----Salinity-----------------------------------------------------------------------------
            WriteProgress(0, 100, "Computing Salinity solution; press ESC key to cancel...", Nothing)

            CalcMatrix(clsProject.enumVarNum.Salinity)

            CalcForce(clsProject.enumVarNum.Salinity)

            ' A failed or cancelled solve stops the run, and later constituents are not computed.
            If Not CalcSolve(clsProject.enumVarNum.Salinity) Then
                Return False
            End If

            WriteProgress(100, 100, "", Nothing)
            '-----Chloride-----------------------------------------------------------------------------
            If .ChlorideFlag Then

                WriteProgress(0, 100, "Computing Chloride solution; press ESC key to cancel...", Nothing)

                CalcMatrix(clsProject.enumVarNum.Chloride)

                CalcForce(clsProject.enumVarNum.Chloride)

                If Not CalcSolve(clsProject.enumVarNum.Chloride) Then
                    Return False
                End If

                WriteProgress(100, 100, "", Nothing)
            End If

            ' Runs after the salinity and chloride solves, since saturation reads each segment's
            ' Salinity, or its Chloride when that is the basis.
            CalcDoSat()

            '-----Ammonia-----------------------------------------------------------------------------
            If .ToxicFlag Then
                WriteProgress(0, 100, "Computing Ammonia solution; press ESC key to cancel...", Nothing)

                CalcMatrix(clsProject.enumVarNum.NH3)

                CalcForce(clsProject.enumVarNum.NH3)

                If Not CalcSolve(clsProject.enumVarNum.NH3) Then
                    Return False
                End If

                WriteProgress(100, 100, "", Nothing)
            End If

            '-----Arbitrary Substance-----------------------------------------------------------------------------
            If .Substance.Flag Then
                WriteProgress(0, 100, "Computing Arb. Substance solution; press ESC key to cancel...", Nothing)

                CalcMatrix(clsProject.enumVarNum.Substance)

                CalcForce(clsProject.enumVarNum.Substance)

                If Not CalcSolve(clsProject.enumVarNum.Substance) Then
                    Return False
                End If

                WriteProgress(100, 100, "", Nothing)
            End If

            '-----CBOD-----------------------------------------------------------------------------
            WriteProgress(0, 100, "Computing CBOD solution; press ESC key to cancel...", Nothing)

            CalcMatrix(clsProject.enumVarNum.CBOD)

            CalcForce(clsProject.enumVarNum.CBOD)

            If Not CalcSolve(clsProject.enumVarNum.CBOD) Then
                Return False
            End If

            WriteProgress(100, 100, "", Nothing)

            '-----CBOD2-----------------------------------------------------------------------------
            If .CBOD2Flag Then
                WriteProgress(0, 100, "Computing CBOD2 solution; press ESC key to cancel...", Nothing)

                CalcMatrix(clsProject.enumVarNum.CBOD2)

                CalcForce(clsProject.enumVarNum.CBOD2)

                If Not CalcSolve(clsProject.enumVarNum.CBOD2) Then
                    Return False
                End If

                WriteProgress(100, 100, "", Nothing)
            End If
            '-----NBOD-----------------------------------------------------------------------------
            WriteProgress(0, 100, "Computing NBOD solution; press ESC key to cancel...", Nothing)

            CalcMatrix(clsProject.enumVarNum.NBOD)

            CalcForce(clsProject.enumVarNum.NBOD)

            If Not CalcSolve(clsProject.enumVarNum.NBOD) Then
                Return False
            End If

            WriteProgress(100, 100, "", Nothing)

            '-----Coupling between CBOD/CBOD2 & NBOD-----------------------------------------------------
            CalcCouple()

            '-----DO Deficit-----------------------------------------------------------------------------
            WriteProgress(0, 100, "Computing DO Deficit solution; press ESC key to cancel...", Nothing)

            CalcMatrix(clsProject.enumVarNum.DoDef)

            CalcForce(clsProject.enumVarNum.DoDef)

            ' Vks is added only for the DO deficit, after CalcForce and before CalcSolve.
            For i As Integer = 1 To .NumSegments
                With .Segment(i)
                    .RHS(3) += .Vks
                End With
            Next i

            If Not CalcSolve(clsProject.enumVarNum.DoDef) Then
                Return False
            End If

            WriteProgress(100, 100, "", Nothing)

            'Clear segment listings
            With .Errors
                .Reaeration.SegmentList = ""
                .SOD.SegmentList = ""
                .Neg.SegmentList = ""
                .DODef.SegmentList = ""
            End With

            'Set Calculated DO based on DO Deficit
            For n = 1 To .NumSegments
                With .Segment(n)
                    'Set Calculated DO by DO Sat - DO Deficit
                    .DOx = .DOSat - .DoDef
                    'Check for negative DO calc
                    If .DOx < 0 Then
                        With ProjectData.Errors.DODef
                            If .CheckIt Then
                                .SegmentList = .SegmentList & CStr(n) & ", "
                            End If
                        End With
                        .DOx = 0
                        .DoDef = .DOSat
                    End If

                    'Check Reaeration, SOD and Neg bounds and place results in segment listing
                    Dim K2T As Double = CalcTempCorr(.K2 * ProjectData.ScaleFactor.K2, ProjectData.Theta.K2, .Temp + ProjectData.ScaleFactor.Temp)
                    With ProjectData.Errors.Reaeration
                        If .CheckIt Then
                            If K2T < .LBound OrElse K2T > .UBound Then
                                ' Entries end in ", ", so a list such as "3, 7 (CBOD), " always
                                ' carries a trailing separator.
                                .SegmentList = .SegmentList & CStr(n) & ", "
                            End If
                        End If
                    End With

                    Dim KsodT As Double = CalcTempCorr(.KSOD * ProjectData.ScaleFactor.Ksod, ProjectData.Theta.Ksod, .Temp + ProjectData.ScaleFactor.Temp)
                    With ProjectData.Errors.SOD
                        If .CheckIt Then
                            If KsodT < .LBound OrElse KsodT > .UBound Then
                                .SegmentList = .SegmentList & CStr(n) & ", "
                            End If
                        End If
                    End With

                    'Negative Constituent Checks
                    If .CBOD < 0 Then
                        With ProjectData.Errors.DODef
                            If .CheckIt Then
                                .SegmentList = .SegmentList & CStr(n) & " (CBOD), "
                            End If
                        End With
                    End If

                    If .CBOD2 < 0 Then
                        With ProjectData.Errors.DODef
                            If .CheckIt Then
                                .SegmentList = .SegmentList & CStr(n) & " (CBOD2), "
                            End If
                        End With
                    End If

                    If .NBOD < 0 Then
                        With ProjectData.Errors.DODef
                            If .CheckIt Then
                                .SegmentList = .SegmentList & CStr(n) & " (NBOD), "
                            End If
                        End With
                    End If

                    If .Salinity < 0 Then
                        With ProjectData.Errors.DODef
                            If .CheckIt Then
                                .SegmentList = .SegmentList & CStr(n) & " (Salinity), "
                            End If
                        End With
                    End If

                    If .Chloride < 0 Then
                        With ProjectData.Errors.DODef
                            If .CheckIt Then
                                .SegmentList = .SegmentList & CStr(n) & " (Chloride), "
                            End If
                        End With
                    End If

                    If .NH3 < 0 Then
                        With ProjectData.Errors.DODef
                            If .CheckIt Then
                                .SegmentList = .SegmentList & CStr(n) & " (NH3), "
                            End If
                        End With
                    End If

                    If .Substance < 0 Then
                        With ProjectData.Errors.DODef
                            If .CheckIt Then
                                .SegmentList = .SegmentList & CStr(n) & " (Arb Sub), "
                            End If
                        End With
                    End If
                End With
            Next n

        End With

        Return True
    End Function

    Public Sub CalcTransport()
        'Purpose:   Calculates Alpha, Beta and EPrime (dispersion factor) for all branch sections
        '           Limits Alpha to the range 0.5 to 0.75 if LimitAlphaFlag is set
        'Calls:     Max, Min
        '
        'Arguments: None

        Const PMConversion As Double = 208530.432
        Dim PMD As Double = 0
        Dim DX As Double = 0

        With ProjectData
            Dim SF As clsProject.structScaleFactor = .ScaleFactor
            For i As Integer = 1 To .NumBranches  'Branches
                With .Branch(i)
                    Dim USSegment As Integer = .USSegment
                    Dim DSSegment As Integer = .DSSegment
                    Dim DSConflSegment As Integer = .DSConfluenceSegment
                    Dim BranchLoop As Integer = .USBranchLoop

                    ' Walks segment numbers from USSegment to DSSegment and uses n - 1 as the
                    ' upstream neighbour, so a branch's segments must be numbered consecutively,
                    ' increasing downstream.
                    For n As Integer = USSegment To DSSegment
                        With ProjectData.Segment(n).USSection

                            PMD = SF.Dispersion * .Dispersion * SF.Area * .Area * PMConversion

                            'Set Alpha and EPrime by Section
                            If n = USSegment Then   'Branch start segment
                                If BranchLoop <> 0 Then 'Looped branch

                                    'Set DX and Alpha using the upstream segment of the looped branch
                                    Dim LoopSegment As Integer = ProjectData.Branch(BranchLoop).USSegment
                                    ' The floor on DX keeps EPrime finite when segment lengths or
                                    ' the length scale factor are zero.
                                    DX = Max(SF.Length * (ProjectData.Segment(n).Length + ProjectData.Segment(LoopSegment).Length) / 2, 0.0001)

                                    ' Alpha weights the section by segment lengths. With lengths
                                    ' 1000 and 3000 Alpha is 0.25, and LimitAlphaFlag would raise
                                    ' it to 0.5.
                                    .Alpha = ProjectData.Segment(n).Length / (ProjectData.Segment(n).Length + ProjectData.Segment(LoopSegment).Length)

                                Else 'Branch without loop

                                    DX = Max(SF.Length * ProjectData.Segment(n).Length, 0.00001)
                                    .Alpha = 0.5
                                End If
                            Else                    'Branch Segment
                                DX = Max(SF.Length * (ProjectData.Segment(n).Length + ProjectData.Segment(n - 1).Length) / 2, 0.0001)
                                'avoid div/0

                                'Set Alpha for US Section
                                .Alpha = ProjectData.Segment(n).Length / (ProjectData.Segment(n).Length + ProjectData.Segment(n - 1).Length)
                            End If

                            'Set EPrime and Beta for US Section
                            .EPrime = PMD / DX
                            If ProjectData.LimitAlphaFlag Then
                                ' Clamps Alpha to 0.5 through 0.75, so 0.8 becomes 0.75 and 0.3
                                ' becomes 0.5. Beta is set after the clamp so Alpha + Beta stays
                                ' 1.
                                .Alpha = Max(Min(.Alpha, 0.75), 0.5)
                            End If
                            ' Beta is the complement of Alpha, so the two weights always sum to 1.
                            .Beta = 1 - .Alpha

                        End With
                    Next n

                    'Set Alpha, EPrime and Beta for DS Section
                    With .DSSection
                        ' A branch ending at EOM has no downstream neighbour, so DX is its own
                        ' last segment and Alpha is fixed at 0.5.
                        If DSConflSegment = EOM Then
                            'DS section at EOM
                            PMD = SF.Dispersion * .Dispersion * SF.Area * .Area * PMConversion
                            DX = Max(SF.Length * ProjectData.Segment(DSSegment).Length, 0.00001)  'avoid div/0
                            .EPrime = PMD / DX
                            .Alpha = 0.5
                        Else
                            'DS section at branch confluence
                            PMD = SF.Dispersion * .Dispersion * SF.Area * .Area * PMConversion

                            DX = Max(SF.Length * (ProjectData.Segment(DSSegment).Length + ProjectData.Segment(DSConflSegment).Length) / 2, 0.0001)


                            .EPrime = PMD / DX
                            ' At a confluence the receiving segment's length is the numerator, the
                            ' mirror of the upstream-section weighting.
                            .Alpha = ProjectData.Segment(DSConflSegment).Length / (ProjectData.Segment(DSConflSegment).Length + ProjectData.Segment(DSSegment).Length)
                        End If
                        If ProjectData.LimitAlphaFlag Then
                            .Alpha = Max(Min(.Alpha, 0.75), 0.5)
                        End If
                        .Beta = 1 - .Alpha

                    End With
                End With

            Next i

        End With
    End Sub

End Class
