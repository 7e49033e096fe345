' Parses a model input file that is already open under a file number into a scratch project
' structure, then either makes it the current project or adds it to the current one. ReadModelData
' calls ReadHeader first, which also supplies the file version. It then reads each labelled
' section in a fixed order with Input and LineInput. Files older than version 3 take a separate
' path that sets defaults for the quantities they lack, and newer files check 3.01 and 3.02 for
' optional fields. Section and Out hold the last heading and item label read, so the error handler
' can tell the user where parsing stopped, and ProjectData is touched only after every section has
' been read.
Option Explicit On

Imports GaEst.clsProject

Imports C1.Win.FlexGrid
Imports C1.Win.FlexGrid.Subtotals
Imports C1.Win.FlexChart
Imports System.ComponentModel
Imports System.Windows.Forms

Partial Friend Class clsProject

#Region " File Reading "

    ''' <summary>
    ''' Returns True when the whole file was read and ProjectData was updated. Returns False when
    ''' ReadHeader fails, when WriteProgress returns False, or when any read throws. fil must be a
    ''' file number opened for sequential input, because every read goes through Input and LineInput
    ''' on it. With Append False the file replaces ProjectData; with Append True its branches,
    ''' segments, WTFs and O2 injections are placed after the existing ones, with their links
    ''' renumbered.
    ''' </summary>
    Friend Function ReadModelData(fil As Integer, Optional ByVal Append As Boolean = False) As Boolean

        ' bd is one bounds record reused for the error-check section. f receives the segment
        ' number that precedes each record, which is discarded in favour of the loop index. g
        ' holds the legacy oxygen injection value read with each WTF.
        Dim bd As structBounds, f As Integer, g As Double, FileVersion As Double
        Dim fs As String = ""
        ' Out receives the label that precedes each value and is never used as data, but it is
        ' kept current so the error message can name the last item reached.
        Dim Out As String = ""
        Dim Section As String = ""
        ' All parsing goes into pp2 rather than ProjectData, so an exception partway through
        ' cannot leave the live project half-overwritten.
        Dim pp2 As structProject
        pp2 = New structProject

        Try
            pp2.Initialize()

            Section = "Initial section with name, description, and model settings"
            ' ReadHeader must run first: it supplies FileVersion, which chooses the legacy or
            ' newer layout below, and the counts in pp2 are used as they stand afterwards to size
            ' the arrays.
            If Not ReadHeader(pp2, fil, FileVersion, True) Then Return False
            ' Task counts the records read so far and every later WriteProgress call passes it; a
            ' False return from any of them ends the read with False before ProjectData is
            ' changed.
            Dim Task As Integer = 0
            WriteProgress(Task, (IIf(FileVersion >= 3, 7, 5) * pp2.NumSegments), "", Nothing)
            Input(fil, Section)
            ' Each setting is stored as a label, a value, then one more field that is read into fs
            ' and ignored; Input reads by position, so this order must match the file exactly.
            Input(fil, Out) : Input(fil, pp2.DOSatBasis) : Input(fil, fs)
            Input(fil, Out) : Input(fil, pp2.DOSatEqn) : Input(fil, fs)
            Input(fil, Out) : Input(fil, pp2.SalConv.SalConvType) : Input(fil, fs)
            Input(fil, Out) : Input(fil, pp2.Name)
            Input(fil, Out) : Input(fil, pp2.SalConv.Coefficient)
            Input(fil, Out) : Input(fil, pp2.SalConv.Exponent)
            ' Four description lines follow, each trimmed of padding.
            Input(fil, fs)
            For i = 0 To 3
                Input(fil, pp2.Description(i))
                pp2.Description(i) = pp2.Description(i).Trim
            Next
            ' Each array is sized to its count, so element 0 exists alongside 1..N, and Initialize
            ' runs on every element including 0. WTFs and O2 injections are passed the segment
            ' count, since their PctDist entries are later filled for segments 1 to NumSegments.
            ReDim pp2.Branch(pp2.NumBranches)
            ReDim pp2.Segment(pp2.NumSegments)
            ReDim pp2.WTF(pp2.NumWTFs)
            ReDim pp2.O2Injection(pp2.NumO2Injections)
            For i = 0 To pp2.NumBranches
                pp2.Branch(i).Initialize()
            Next
            For i = 0 To pp2.NumSegments
                pp2.Segment(i).Initialize()
            Next
            For i = 0 To pp2.NumWTFs
                pp2.WTF(i).Initialize(pp2.NumSegments)
            Next
            For i = 0 To pp2.NumO2Injections
                pp2.O2Injection(i).Initialize(pp2.NumSegments)
            Next

            ' Files before version 3 hold a single main stem with fewer constituents; this path
            ' reads that layout and sets every newer option to a fixed default.
            If FileVersion < 3 Then
                'legacy files should have:
                'DOSatBasis as salinity to minimize problems
                'chlorides not modeled to avoid extra computations when initializing segment chlorides
                'CBOD2, substance and toxics not modeled

                If pp2.DOSatBasis = enumDOSatBasis.sbChloride Then
                    ' A legacy chloride basis cannot be honoured because per-segment chloride
                    ' input is no longer used, so the user is warned and the basis is switched to
                    ' salinity.
                    Dim ss As String = "This legacy file specifies that DO saturation is to be computed based on chloride concentrations. However, starting with GaEst version 3.0, chloride concentrations are no longer input for each segment but are instead computed as a conservative substance given boundary values. Consequently, you are not likely to exactly reproduce dissolved oxygen concentrations computed by GaEst version 2 with this version of GaEst." & ControlChars.Cr & ControlChars.Cr &
                             "By default, the method for computing DO saturation has been reset so it is based on salinity. Alternatively, you can include the calculation of chloride concentrations and specify boundary values to try to reproduce the distribution of chlorides in your system, and then reset the DO saturation option back so it is based on chloride concentrations."
                    MessageBox.Show(ss, "Warning")
                    pp2.DOSatBasis = enumDOSatBasis.sbSalinity
                End If

                ' Legacy files carry no option flags, so SODFlag and NetPRFlag are turned on, and
                ' CBOD2, substance, toxic and chloride modelling are turned off; the report
                ' headings reuse the descriptions.
                pp2.SODFlag = True
                pp2.NetPRFlag = True
                pp2.CBOD2Flag = False
                pp2.Substance.Flag = False
                pp2.ToxicFlag = False
                pp2.ChlorideFlag = False
                For i = 0 To 3 : pp2.ReportHeading(i) = pp2.Description(i) : Next

                ' The whole legacy system becomes branch 1, starting at segment 1 and spanning
                ' every segment. Its downstream confluence is EOM, the same value given below to
                ' the last segment's DSSegment.
                With pp2.Branch(1)
                    .Name = "Main Stem"
                    .NumSegments = pp2.NumSegments
                    .DSConfluenceSegment = EOM
                    .USSegment = 1
                    ' The first LineInput discards the rest of the current line, and the second
                    ' reads the section heading into Section for error reporting.
                    LineInput(fil)
                    Section = LineInput(fil)
                    ' Legacy upstream flow is multiplied by MGD_CFS and rounded to three decimals;
                    ' legacy tributary flows below get the same treatment.
                    Input(fil, Out) : Input(fil, .USBoundary.Flow.Flow) : .USBoundary.Flow.Flow = Math.Round(.USBoundary.Flow.Flow * MGD_CFS, 3)
                    Input(fil, Out) : Input(fil, pp2.DSBoundary.RMile)
                    Section = LineInput(fil)
                    ' Legacy boundaries give only CBOD, DO deficit, NBOD and salinity, so the
                    ' other constituents are set to zero.
                    With .USBoundary
                        Input(fil, Out) : Input(fil, .CBOD)
                        Input(fil, .DODef)
                        Input(fil, .NBOD)
                        Input(fil, .Salinity)
                        .CBOD2 = 0.0
                        .NH3 = 0.0
                        .Substance = 0.0
                        .Chloride = 0.0
                    End With

                    With pp2.DSBoundary
                        Input(fil, Out) : Input(fil, .CBOD)
                        Input(fil, .DODef)
                        Input(fil, .NBOD)
                        Input(fil, .Salinity)
                        .CBOD2 = 0.0
                        .NH3 = 0.0
                        .Substance = 0.0
                        .Chloride = 0.0
                    End With

                    Input(fil, fs)
                    Section = LineInput(fil)
                    ' Each record starts with a label and the segment number. The number goes to f
                    ' and is ignored, so records are assigned strictly in file order to segments
                    ' 1..NumSegments.
                    For i = 1 To pp2.NumSegments
                        With pp2.Segment(i).USSection
                            .Initialize()
                            Input(fil, Out)
                            ' Appending the index lets the error message identify which segment's
                            ' record failed; for the third segment the label is followed by 3.
                            Out = Out & " " & i
                            Input(fil, f)
                            Input(fil, .Name) : .Name = .Name.Trim
                            Input(fil, .Area)
                            Input(fil, .Dispersion)
                            Task += 1 : If Not WriteProgress(Task, 100, "", Nothing) Then Return False
                        End With
                    Next

                    ' The legacy file lists the upstream sections for segments 1..N and then one
                    ' more for the downstream end. That extra section becomes the branch's
                    ' DSSection and is labelled as segment N+1, for example 13 when there are 12
                    ' segments.
                    With pp2.Branch(1).DSSection
                        .Initialize()
                        Input(fil, Out)
                        Out = Out & " " & (pp2.NumSegments + 1)
                        Input(fil, f)
                        Input(fil, .Name) : .Name = .Name.Trim
                        Input(fil, .Area)
                        Input(fil, .Dispersion)
                    End With

                    Input(fil, fs)
                    Section = LineInput(fil)
                    For i = 1 To pp2.NumSegments
                        With pp2.Segment(i)
                            Input(fil, Out)
                            Out = Out & " " & i
                            Input(fil, f)
                            Input(fil, .Length)
                            Input(fil, .Volume)
                            Input(fil, .Depth)
                            Input(fil, .Temp)
                            ' Per-segment chloride is still read so the file position stays
                            ' aligned, even though ChlorideFlag is off for legacy projects.
                            Input(fil, .Chloride)
                            Input(fil, .KSOD)
                            Input(fil, .KPR)
                            ' Legacy segments form a straight chain. With 3 segments, segment 1
                            ' has USSegment 0 and DSSegment 2, and segment 3 has DSSegment EOM.
                            .USSegment = i - 1
                            .DSSegment = IIf(i = pp2.NumSegments, EOM, i + 1)
                            Task += 1 : If Not WriteProgress(Task, 100, "", Nothing) Then Return False
                        End With
                    Next


                    Input(fil, fs)
                    Section = LineInput(fil)
                    For i = 1 To pp2.NumSegments
                        With pp2.Segment(i)
                            Input(fil, Out)
                            Out = Out & " " & i
                            Input(fil, f)
                            Input(fil, .K1r)
                            Input(fil, .K1d)
                            Input(fil, .K3r)
                            Input(fil, .K3d)
                            Input(fil, .K2)
                            Task += 1 : If Not WriteProgress(Task, 100, "", Nothing) Then Return False
                        End With
                    Next

                    Input(fil, fs)
                    Section = LineInput(fil)
                    For i = 1 To pp2.NumSegments
                        With pp2.Segment(i).Trib
                            Input(fil, Out)
                            Out = Out & " " & i
                            Input(fil, f)
                            Input(fil, .CBOD)
                            Input(fil, .DODef)
                            Input(fil, .NBOD)
                            Input(fil, .Salinity)
                            Input(fil, .Flow.Flow) : .Flow.Flow = Math.Round(.Flow.Flow * MGD_CFS, 3)
                            Task += 1 : If Not WriteProgress(Task, 100, "", Nothing) Then Return False
                        End With
                    Next

                    ' Each WTF has its own section: a name, a skipped line, its loads, an
                    ' injection value g, a skipped header line, then one distribution percentage
                    ' per segment.
                    For i = 1 To pp2.NumWTFs
                        Input(fil, fs)
                        Section = LineInput(fil)
                        With pp2.WTF(i)
                            Input(fil, Out)
                            Input(fil, .Name)
                            Out = LineInput(fil)
                            Input(fil, fs)
                            Input(fil, .CBOD)
                            Input(fil, .DOx.DOx)
                            Input(fil, .NBOD)
                            Input(fil, .Salinity)
                            Input(fil, .Flow.Flow)
                            ' g is not stored on the WTF; a nonzero value is turned into a
                            ' separate O2 injection below.
                            Input(fil, g)
                            Out = LineInput(fil)
                            For j = 1 To pp2.NumSegments
                                Input(fil, Out)
                                Out = Out & " " & j
                                Input(fil, f)
                                Input(fil, .PctDist(j))
                            Next

                            ' A nonzero g adds an O2 injection after those counted in the header
                            ' and copies this WTF's per-segment distribution into it. For example,
                            ' with a header count of 0 and two WTFs where only the second has g =
                            ' 5, one injection numbered 1 is created with OxyInj 5.
                            If g <> 0 Then
                                pp2.NumO2Injections += 1
                                ReDim Preserve pp2.O2Injection(pp2.NumO2Injections)
                                With pp2.O2Injection(pp2.NumO2Injections)
                                    .Initialize(pp2.NumSegments)
                                    .OxyInj = g
                                    For j = 1 To pp2.NumSegments
                                        .PctDist(j) = pp2.WTF(i).PctDist(j)
                                    Next
                                End With
                            End If

                            Task += 1 : If Not WriteProgress(Task, 100, "", Nothing) Then Return False
                        End With
                    Next

                End With

            Else
                'newer versions:
                Input(fil, fs)
                Section = LineInput(fil)

                ' Version 3 and later files store comments and separate report headings instead of
                ' copying the descriptions.
                Input(fil, pp2.Comments)
                For i = 0 To 3
                    Input(fil, pp2.ReportHeading(i))
                    pp2.ReportHeading(i) = pp2.ReportHeading(i).Trim
                Next
                Input(fil, fs)
                Section = LineInput(fil)
                ' Option flags are read in this fixed order; the NH3Crit type is followed by an
                ' ignored field before its two limits.
                Input(fil, Out) : Input(fil, pp2.CBOD2Flag)
                Input(fil, Out) : Input(fil, pp2.ToxicFlag)
                With pp2.Substance
                    Input(fil, Out)
                    Input(fil, .Flag)
                    Input(fil, .Name) : .Name = .Name.Trim
                End With
                Input(fil, Out) : Input(fil, pp2.SODFlag)
                Input(fil, Out) : Input(fil, pp2.NetPRFlag)
                Input(fil, Out) : Input(fil, pp2.ChlorideFlag)
                Input(fil, Out) : Input(fil, pp2.NH3Crit.NH3CritType)
                Input(fil, fs)
                Input(fil, Out) : Input(fil, pp2.NH3Crit.CMC)
                Input(fil, Out) : Input(fil, pp2.NH3Crit.CCC)
                ' DO standard settings exist only from 3.01 and the alpha limit flag only from
                ' 3.02. Older files lack these fields, and because reading is positional, reading
                ' them anyway would shift every later value.
                If FileVersion >= 3.01 Then
                    Input(fil, Out)
                    Input(fil, pp2.DOStd.DOStdType)
                    Input(fil, Out) : Input(fil, pp2.DOStd.MinDO)
                    Input(fil, Out) : Input(fil, pp2.DOStd.NaturalMult)
                End If
                If FileVersion >= 3.02 Then
                    Input(fil, Out) : Input(fil, pp2.LimitAlphaFlag)
                End If

                Input(fil, fs)
                Section = LineInput(fil)
                ' The downstream boundary record has no label before it, so its river mile is the
                ' first value read.
                With pp2.DSBoundary
                    Input(fil, .RMile)
                    Input(fil, .CBOD)
                    Input(fil, .CBOD2)
                    Input(fil, .NBOD)
                    Input(fil, .DODef)
                    Input(fil, .Salinity)
                    Input(fil, .Chloride)
                    Input(fil, .NH3)
                    Input(fil, .Substance)
                End With

                Input(fil, fs)
                Section = LineInput(fil)
                ' Only one Theta value each is stored for K1 and K3, so K1r and K3r copy the K1d
                ' and K3d values. A label sits before K1d and another before Ksod.
                With pp2.Theta
                    Input(fil, Out)
                    Input(fil, .K1d)
                    .K1r = .K1d
                    Input(fil, .KCBOD2)
                    Input(fil, .K3d)
                    .K3r = .K3d
                    Input(fil, .K2)
                    Input(fil, Out)
                    Input(fil, .Ksod)
                    Input(fil, .Kpr)
                    Input(fil, .KNH3)
                    Input(fil, .Ksubstance)
                    .K1r = .K1d
                End With

                ' Rainfall, the four land-use runoff coefficients and the scale factors are
                ' present only from 3.01; older files leave the values set by pp2.Initialize.
                If FileVersion >= 3.01 Then
                    Input(fil, fs)
                    Section = LineInput(fil)
                    Input(fil, pp2.RainfallIntensity)
                    For i = 1 To 4
                        With pp2.LandUse(i)
                            Input(fil, .Name)
                            Input(fil, .RunoffCoef)
                        End With
                    Next

                    Input(fil, fs)
                    Section = LineInput(fil)
                    With pp2.ScaleFactor
                        Input(fil, .Area)
                        Input(fil, .Dispersion)
                        Input(fil, .Length)
                        Input(fil, .Volume)
                        Input(fil, .Depth)
                        Input(fil, .Temp)
                        Input(fil, .pH)
                        Input(fil, .K1d)
                        Input(fil, .Kcbod2)
                        Input(fil, .K3d)
                        Input(fil, .K2)
                        Input(fil, .KNH3)
                        Input(fil, .KSubstance)
                        Input(fil, .Ksod)
                        Input(fil, .Kpr)
                        Input(fil, .Flow.Flow)
                        Input(fil, .Flow.Factor)
                        Input(fil, .Flow.DrainageArea)
                        Input(fil, .CBOD)
                        Input(fil, .CBOD2)
                        Input(fil, .NBOD)
                        Input(fil, .DODef)
                        Input(fil, .NH3)
                        Input(fil, .Substance)
                        Input(fil, .Salinity)
                        Input(fil, .Chloride)
                    End With
                End If

                Input(fil, fs)
                Section = LineInput(fil)
                ' Branch records give each branch its type, segment count, first segment and the
                ' segment it joins; the confluence values are used after the segment records to
                ' relink the branch ends.
                For i = 1 To pp2.NumBranches
                    With pp2.Branch(i)
                        Input(fil, Out)
                        Input(fil, .Name) : .Name = .Name.Trim
                        Input(fil, .BranchType)
                        Input(fil, .NumSegments)
                        Input(fil, .USSegment)
                        Input(fil, .DSConfluenceSegment)
                    End With
                Next

                Input(fil, fs)
                Section = LineInput(fil)
                For i = 1 To pp2.NumBranches
                    With pp2.Branch(i).USBoundary
                        Input(fil, Out)
                        ' Files written as exactly version 3 store only the flow value for each
                        ' upstream boundary. All other versions store flow type, flow, drainage
                        ' area, factor and four land-use percentages, so a 3.01 file takes the
                        ' long form.
                        If FileVersion = 3 Then 'bug prior to v. 3.1
                            Input(fil, .Flow.Flow)
                        Else
                            Input(fil, .Flow.FlowType)
                            Input(fil, .Flow.Flow)
                            Input(fil, .Flow.DrainageArea)
                            Input(fil, .Flow.Factor)
                            Input(fil, .Flow.LandUsePct(1))
                            Input(fil, .Flow.LandUsePct(2))
                            Input(fil, .Flow.LandUsePct(3))
                            Input(fil, .Flow.LandUsePct(4))
                        End If
                        Input(fil, .CBOD)
                        Input(fil, .CBOD2)
                        Input(fil, .NBOD)

                        Input(fil, .DODef)
                        Input(fil, .Salinity)
                        Input(fil, .Chloride)
                        Input(fil, .NH3)
                        Input(fil, .Substance)

                    End With
                Next

                Input(fil, fs)
                Section = LineInput(fil)
                For i = 1 To pp2.NumBranches
                    With pp2.Branch(i).DSSection
                        .Initialize()
                        Input(fil, Out)
                        Input(fil, .Name) : .Name = .Name.Trim
                        Input(fil, .Area)
                        Input(fil, .Dispersion)
                    End With
                Next

                Input(fil, fs)
                Section = LineInput(fil)
                ' Unlike the legacy layout, no trailing N+1 record follows here, because each
                ' branch's downstream section was read in the previous loop.
                For i = 1 To pp2.NumSegments
                    With pp2.Segment(i).USSection
                        .Initialize()
                        Input(fil, Out)
                        Out = Out & " " & i
                        Input(fil, f)
                        Input(fil, .Name) : .Name = .Name.Trim
                        Input(fil, .Area)
                        Input(fil, .Dispersion)
                        Task += 1 : If Not WriteProgress(Task, 100, "", Nothing) Then Return False
                    End With
                Next

                Input(fil, fs)
                Section = LineInput(fil)
                For i = 1 To pp2.NumSegments
                    With pp2.Segment(i)
                        Input(fil, Out)
                        Out = Out & " " & i
                        Input(fil, f)
                        Input(fil, .Length)
                        Input(fil, .Volume)
                        Input(fil, .Depth)
                        Input(fil, .Temp)
                        Input(fil, .pH)
                        Input(fil, .KSOD)
                        Input(fil, .KPR)
                        ' Newer files store segment links explicitly, so segments can form several
                        ' branches rather than one chain.
                        Input(fil, .USSegment)
                        Input(fil, .DSSegment)
                        Task += 1 : If Not WriteProgress(Task, 100, "", Nothing) Then Return False
                    End With
                Next

                ' This must follow the segment loop. For the last segment of each branch, as given
                ' by Branch(i).DSSegment, it overwrites the DSSegment just read with that branch's
                ' confluence segment. For instance, if a branch ends at segment 8 and joins
                ' segment 3, segment 8's DSSegment becomes 3.
                For i = 1 To pp2.NumBranches
                    pp2.Segment(pp2.Branch(i).DSSegment).DSSegment = pp2.Branch(i).DSConfluenceSegment
                Next


                Input(fil, fs)
                Section = LineInput(fil)
                For i = 1 To pp2.NumSegments
                    With pp2.Segment(i)
                        Input(fil, Out)
                        Out = Out & " " & i
                        Input(fil, f)
                        Input(fil, .K1r)
                        Input(fil, .K1d)
                        Input(fil, .KCBOD2)
                        Input(fil, .K3r)
                        Input(fil, .K3d)
                        Input(fil, .K2)
                        Input(fil, .KNH3)
                        Input(fil, .KSubstance)
                        Task += 1 : If Not WriteProgress(Task, 100, "", Nothing) Then Return False
                    End With
                Next

                Input(fil, fs)
                Section = LineInput(fil)
                ' Tributary records use the same flow layout as upstream boundaries in non-3
                ' files, followed by the constituent loads.
                For i = 1 To pp2.NumSegments
                    With pp2.Segment(i).Trib
                        Input(fil, Out)
                        Out = Out & " " & i
                        Input(fil, f)
                        Input(fil, .Flow.FlowType)
                        Input(fil, .Flow.Flow)
                        Input(fil, .Flow.DrainageArea)
                        Input(fil, .Flow.Factor)
                        Input(fil, .Flow.LandUsePct(1))
                        Input(fil, .Flow.LandUsePct(2))
                        Input(fil, .Flow.LandUsePct(3))
                        Input(fil, .Flow.LandUsePct(4))
                        Input(fil, .CBOD)
                        Input(fil, .CBOD2)
                        Input(fil, .NBOD)
                        Input(fil, .DODef)
                        Input(fil, .Salinity)
                        Input(fil, .Chloride)
                        Input(fil, .NH3)
                        Input(fil, .Substance)
                        Task += 1 : If Not WriteProgress(Task, 100, "", Nothing) Then Return False
                    End With
                Next

                ' Newer WTF sections list flow first, place the DO value in a different position
                ' than the legacy layout, and carry no injection value; O2 injections have their
                ' own sections below.
                For i = 1 To pp2.NumWTFs
                    Input(fil, fs)
                    Section = LineInput(fil)
                    With pp2.WTF(i)
                        Input(fil, Out)
                        Input(fil, .Name)
                        Out = LineInput(fil)
                        Input(fil, fs)
                        Input(fil, .Flow.Flow)
                        Input(fil, .CBOD)
                        Input(fil, .CBOD2)
                        Input(fil, .NBOD)
                        Input(fil, .DOx.DOx)
                        Input(fil, .Salinity)
                        Input(fil, .Chloride)
                        Input(fil, .NH3)
                        Input(fil, .Substance)
                        Out = LineInput(fil)
                        For j = 1 To pp2.NumSegments
                            Input(fil, Out)
                            Out = Out & " " & j
                            Input(fil, f)
                            Input(fil, .PctDist(j))
                        Next
                        Task += 1 : If Not WriteProgress(Task, 100, "", Nothing) Then Return False
                    End With
                Next

                ' Each O2 injection section gives a name, a skipped line, the injection value, a
                ' skipped header line, then one distribution percentage per segment.
                For i = 1 To pp2.NumO2Injections
                    Input(fil, fs)
                    Section = LineInput(fil)
                    With pp2.O2Injection(i)
                        Input(fil, Out)
                        Input(fil, .Name)
                        Out = LineInput(fil)
                        Input(fil, fs)
                        Input(fil, .OxyInj)
                        Out = LineInput(fil)
                        For j = 1 To pp2.NumSegments
                            Input(fil, Out)
                            Out = Out & " " & j
                            Input(fil, f)
                            Input(fil, .PctDist(j))
                        Next
                        Task += 1 : If Not WriteProgress(Task, 100, "", Nothing) Then Return False
                    End With
                Next

                ' Calibration records use 9999 for a missing observation, and each such value
                ' becomes NaN so it can be told apart from a real measurement. A DOx read as 9999,
                ' for example, is stored as Double.NaN.
                Input(fil, fs)
                Section = LineInput(fil)
                For i = 1 To pp2.NumSegments
                    With pp2.Segment(i).Calibration
                        Input(fil, Out)
                        Input(fil, .CBOD) : If .CBOD = 9999 Then .CBOD = Double.NaN
                        Input(fil, .CBOD2) : If .CBOD2 = 9999 Then .CBOD2 = Double.NaN
                        Input(fil, .NBOD) : If .NBOD = 9999 Then .NBOD = Double.NaN
                        Input(fil, .DODef) : If .DODef = 9999 Then .DODef = Double.NaN
                        Input(fil, .DOx) : If .DOx = 9999 Then .DOx = Double.NaN
                        Input(fil, .DOSat) : If .DOSat = 9999 Then .DOSat = Double.NaN
                        Input(fil, .Salinity) : If .Salinity = 9999 Then .Salinity = Double.NaN
                        Input(fil, .Chloride) : If .Chloride = 9999 Then .Chloride = Double.NaN
                        Input(fil, .NH3) : If .NH3 = 9999 Then .NH3 = Double.NaN
                        Input(fil, .Substance) : If .Substance = 9999 Then .Substance = Double.NaN
                        Input(fil, .Depth) : If .Depth = 9999 Then .Depth = Double.NaN
                        Input(fil, .Temp) : If .Temp = 9999 Then .Temp = Double.NaN
                        Task += 1 : If Not WriteProgress(Task, 100, "", Nothing) Then Return False
                    End With
                Next

                ' One minimum DO standard per segment follows, each after a label.
                Input(fil, fs)
                Section = LineInput(fil)
                For i = 1 To pp2.NumSegments
                    With pp2.Segment(i).DoStd
                        Input(fil, Out)
                        Input(fil, .MinDO)
                        Task += 1 : If Not WriteProgress(Task, 100, "", Nothing) Then Return False
                    End With
                Next

                ' The error-check section holds ten bounds records, each with a name, check flag,
                ' lower bound and upper bound. All ten are read to keep the file position, but
                ' only the first four are stored, in the order Reaeration, SOD, Neg, DODef.
                Input(fil, fs)
                Input(fil, Section)
                With pp2.Errors
                    For i = 1 To 10
                        Input(fil, bd.Name) : Input(fil, bd.CheckIt) : Input(fil, bd.LBound) : Input(fil, bd.UBound)
                        Select Case i
                            Case 1
                                .Reaeration = bd
                            Case 2
                                .SOD = bd
                            Case 3
                                .Neg = bd
                            Case 4
                                .DODef = bd
                        End Select
                    Next
                End With

            End If

        Catch exp As Exception
            ' The file is closed here so a failed read does not leave fil open. The message
            ' reports the last section heading and item label that were read, which locates the
            ' failure in the file.
            FileClose(fil)
            ErrorMsg("An error occurred while reading the file: " & FileName & ". The last successfully read sections of the file, just prior to the error, were:" & ControlChars.Cr & ControlChars.Cr &
                         "Section: " & Section & ControlChars.Cr &
                         "Item: " & Out, exp)
            ' Passes 100 of 100 to WriteProgress, the same final call made after a successful
            ' read.
            WriteProgress(100, 100, "", Nothing)
            Return False
        End Try

        ' Appending shifts every segment reference in the new data by the current
        ' ProjectData.NumSegments. ProjectData's counts are increased only at the end, because
        ' every loop here uses the old counts as offsets.
        If Append Then
            ReDim Preserve ProjectData.Branch(ProjectData.NumBranches + pp2.NumBranches)
            For i = ProjectData.NumBranches + 1 To ProjectData.NumBranches + pp2.NumBranches
                ProjectData.Branch(i) = pp2.Branch(i - ProjectData.NumBranches).Copy
                With ProjectData.Branch(i)
                    ' USSegment 0 and EOM are kept unshifted, and any other number is shifted.
                    ' With 10 existing segments, an appended branch with USSegment 1 and
                    ' confluence 4 gets 11 and 14.
                    If .USSegment <> 0 Then .USSegment += ProjectData.NumSegments
                    If .DSConfluenceSegment <> EOM Then .DSConfluenceSegment += ProjectData.NumSegments
                End With
            Next

            ReDim Preserve ProjectData.Segment(ProjectData.NumSegments + pp2.NumSegments)
            For i = ProjectData.NumSegments + 1 To ProjectData.NumSegments + pp2.NumSegments
                ProjectData.Segment(i) = pp2.Segment(i - ProjectData.NumSegments)
                With ProjectData.Segment(i)
                    ' Segment links follow the same rule, so the appended segments stay connected
                    ' to each other and no appended reference points to an existing segment.
                    If .USSegment <> 0 Then .USSegment += ProjectData.NumSegments
                    If .DSSegment <> EOM Then .DSSegment += ProjectData.NumSegments
                End With
            Next

            ' Every distribution must span the combined segment count. Existing WTFs are extended
            ' with ReDim Preserve, which keeps their values and leaves the new entries at 0.0.
            ' Appended WTFs get 0.0 for the existing segments and their own percentages after
            ' them: with 10 existing and 5 new segments, PctDist(11..15) takes the file values for
            ' segments 1..5.
            ReDim Preserve ProjectData.WTF(ProjectData.NumWTFs + pp2.NumWTFs)
            For i = 1 To ProjectData.NumWTFs + pp2.NumWTFs
                If i <= ProjectData.NumWTFs Then
                    ReDim Preserve ProjectData.WTF(i).PctDist(ProjectData.NumSegments + pp2.NumSegments)
                Else
                    ProjectData.WTF(i) = pp2.WTF(i - ProjectData.NumWTFs).Copy
                    ReDim ProjectData.WTF(i).PctDist(ProjectData.NumSegments + pp2.NumSegments)
                    For j = 1 To ProjectData.NumSegments + pp2.NumSegments
                        If j <= ProjectData.NumSegments Then
                            ProjectData.WTF(i).PctDist(j) = 0.0
                        Else
                            ProjectData.WTF(i).PctDist(j) = pp2.WTF(i - ProjectData.NumWTFs).PctDist(j - ProjectData.NumSegments)
                        End If
                    Next
                End If
            Next

            ' O2 injections are merged the same way as the WTFs above.
            ReDim Preserve ProjectData.O2Injection(ProjectData.NumO2Injections + pp2.NumO2Injections)
            For i = 1 To ProjectData.NumO2Injections + pp2.NumO2Injections
                If i <= ProjectData.NumO2Injections Then
                    ReDim Preserve ProjectData.O2Injection(i).PctDist(ProjectData.NumSegments + pp2.NumSegments)
                Else
                    ProjectData.O2Injection(i) = pp2.O2Injection(i - ProjectData.NumO2Injections).Copy
                    ReDim ProjectData.O2Injection(i).PctDist(ProjectData.NumSegments + pp2.NumSegments)
                    For j = 1 To ProjectData.NumSegments + pp2.NumSegments
                        If j <= ProjectData.NumSegments Then
                            ProjectData.O2Injection(i).PctDist(j) = 0.0
                        Else
                            ProjectData.O2Injection(i).PctDist(j) = pp2.O2Injection(i - ProjectData.NumO2Injections).PctDist(j - ProjectData.NumSegments)
                        End If
                    Next
                End If
            Next

            ' Counts are updated only now, after all offsets have been applied, and the project is
            ' flagged as modified because the combined data no longer matches any single file.
            With ProjectData
                .NumBranches += pp2.NumBranches
                .NumSegments += pp2.NumSegments
                .NumWTFs += pp2.NumWTFs
                .NumO2Injections += pp2.NumO2Injections
                .Modified = True
            End With
        Else
            ' Without Append, a copy of the scratch project becomes the project, records the file
            ' name and starts unmodified.
            ProjectData = pp2.Copy
            With ProjectData
                .FileName = FileName
                .Modified = False
            End With
        End If

        WriteProgress(100, 100, "", Nothing)

        Return True

    End Function

#End Region

End Class
