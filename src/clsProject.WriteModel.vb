' Saves the project's model data to an already-open file number in one of two text layouts chosen
' by a flag: the older single-branch 2.12 layout or the full multi-branch layout. Both layouts
' start the same way, with the header, the DO saturation options, the site name, the salinity
' conversion terms and four description lines. Each then writes labeled sections of rows for
' boundaries, sections, segments, rate coefficients, tributaries and treatment facilities. A
' running step count goes to WriteProgress after each row, and a False reply ends the save early.
' Only a completed write records the file name and clears the modified flag; an exception is
' reported and closes the file.
Option Explicit On

Partial Friend Class clsProject

#Region "Class Level Constants and Variables"


#End Region

#Region "Write Model Data Functions"

    ''' <summary>
    ''' Returns True only when every section was written. It returns False when WriteProgress
    ''' returns False partway through, or when an exception is caught. With Version2 set, the 2.12
    ''' layout is written instead of the full layout. The caller opens fil beforehand, and on
    ''' success the handle is still open when this returns.
    ''' </summary>
    Friend Function WriteModelData(ByVal fil As Integer,
          Optional ByVal Version2 As Boolean = False) As Boolean
        ' Everything is inside one Try, so a failure at any point, such as an out-of-range array
        ' index, lands in the single handler below.
        Try
            ' ProjectData is the outer With target, but nested With blocks change what a leading
            ' dot means. That is why some lines inside them spell out ProjectData in full.
            With ProjectData
                ' Counter is shared by the fixed-count loops in both layouts.
                Dim Counter As Integer

                ' The header gets the same Version2 flag that picks which layout follows.
                WriteHeader(fil, True, Version2)
                WriteLine(fil, "DO Saturation Options:")
                ' Enum settings are written as their numeric value, followed by a readable text
                ' taken from a lookup array indexed by CInt of that value.
                WriteLine(fil, "Salty =", .DOSatBasis, "DO Sat based on " & DOSatBasisDesc(CInt(.DOSatBasis)) & " concentration.")
                WriteLine(fil, "SatEqn =", .DOSatEqn, DOSatEqnDesc(CInt(.DOSatEqn)) & " equation used in calculations.")
                WriteLine(fil, "SalEqn =", .SalConv.SalConvType, "Salinity conversion by " & SalConvDesc(CInt(.SalConv.SalConvType)) & " equation.")
                ' The site name in this shared opening is written as stored, without the quote
                ' replacement applied to other free text.
                WriteLine(fil, "Site Name:", .Name)
                WriteLine(fil, "Coefficient =", .SalConv.Coefficient)
                WriteLine(fil, "Exponent =", .SalConv.Exponent)
                WriteLine(fil, "")
                ' There are always four description lines, at indices 0 through 3. Each double
                ' quote in them becomes two single quotes, so no quote character reaches the
                ' written field.
                For Counter = 0 To 3
                    WriteLine(fil, .Description(Counter).Replace(ControlChars.Quote, "''"))
                Next Counter

                ' Version2 selects the 2.12 layout, which has a single branch, fewer constituents,
                ' a fixed three WTF blocks and no oxygen injection blocks.
                If CBool(Version2) Then
                    ' intBranch counts every progress step in this layout, not only branches.
                    Dim intBranch As Integer = 0
                    'Get the total length for the ProgressBar
                    WriteProgress(intBranch, (.NumBranches * 1) + (.NumSegments * 4) +
                         ((.NumWTFs + .NumO2Injections) * .NumSegments))

                    ' Only Branch(1) is written in this layout, because 2.12 files hold one
                    ' branch.
                    With .Branch(1)

                        '2.12 file will always hold just one branch.
                        WriteLine(fil, "")
                        WriteLine(fil, "Boundary Conditions:")
                        ' The upstream flow is divided by MGD_CFS before writing; the full layout
                        ' writes flows as stored.
                        WriteLine(fil, "US Flow =", .USBoundary.Flow.Flow / MGD_CFS)
                        ' The downstream boundary lives on ProjectData, not on the branch, so it
                        ' must be named in full inside With .Branch(1).
                        WriteLine(fil, "DS RM =", ProjectData.DSBoundary.RMile)
                        ' This row is a column heading for the two labeled rows that follow.
                        WriteLine(fil, "-----", "CBODu", "DoDEF", "NBODu", "SALINITY")
                        With .USBoundary
                            WriteLine(fil, "UpStr. =", .CBOD, .DODef, .NBOD, .Salinity)
                        End With
                        With ProjectData.DSBoundary
                            WriteLine(fil, "DownStr. =", .CBOD, .DODef, .NBOD, .Salinity)
                        End With
                    End With
                    ' One progress step accounts for the single branch's boundary block.
                    intBranch += 1
                    ' A False reply from WriteProgress stops the save here. FileName and Modified
                    ' are then left unchanged.
                    If Not WriteProgress(intBranch, 100) Then Return False
                    'Write the hydraulic data section
                    WriteLine(fil, "")
                    ' In this layout the section list has one more entry than the segment count.
                    ' Each segment's upstream section is written under number Count + 1, and the
                    ' branch's downstream section follows them.
                    WriteLine(fil, "SECTION DATA:", "Name", "Area", "Dispersion")
                    For Count As Integer = 1 To .NumSegments
                        With .Segment(Count).USSection
                            ' Example: with 3 segments, the rows are numbered 2, 3 and 4, and then
                            ' the EOM row is written.
                            WriteLine(fil, "Sect No = ", Count + 1, .Name, .Area, .Dispersion)
                            intBranch += 1
                            If Not WriteProgress(intBranch, 100) Then Return False
                        End With
                    Next Count
                    With .Branch(1).DSSection
                        ' The branch's downstream section closes the section list, tagged with EOM
                        ' in place of a number.
                        WriteLine(fil, "Sect No = ", EOM, .Name, .Area, .Dispersion)
                    End With

                    WriteLine(fil, "")
                    ' Segment rows in this layout carry Chloride in the column where the full
                    ' layout writes pH.
                    WriteLine(fil, "SEGMENT DATA:", "Length", "Volume", "Depth", "Temp", "Chloride", "SOD", "Net P/R")
                    For Count As Integer = 1 To .NumSegments
                        With .Segment(Count)
                            WriteLine(fil, "Seg No = ",
                                 Count, .Length, .Volume, .Depth, .Temp,
                                 .Chloride, .KSOD, .KPR)
                            intBranch += 1
                            If Not WriteProgress(intBranch, 100) Then Return False
                        End With
                    Next Count

                    WriteLine(fil, "")
                    ' The rate row order is K1r, K1d, K3r, K3d, K2, matching the heading names in
                    ' order.
                    WriteLine(fil, "RATE COEFFICIENTS:",
                         "Kr Cbod", "Kd Cbod", "Kr Nbod", "Kd Nbod", "K2 Reaer")
                    For Count As Integer = 1 To .NumSegments
                        With .Segment(Count)
                            WriteLine(fil, "Seg No = ", Count, .K1r, .K1d, .K3r, .K3d, .K2)
                            intBranch += 1
                            If Not WriteProgress(intBranch, 100) Then Return False
                        End With
                    Next Count
                    WriteLine(fil, "")
                    WriteLine(fil, "TRIBUTARY LOADINGS:",
                         "CBODu", "DoDef", "NBODu", "Salin", "Flow")
                    For Count As Integer = 1 To .NumSegments
                        With .Segment(Count).Trib
                            ' Tributary flow gets the same MGD_CFS division as the upstream flow
                            ' above.
                            WriteLine(fil, "Seg No = ", Count, .CBOD, .DODef, .NBOD, .Salinity, .Flow.Flow / MGD_CFS)
                            intBranch += 1
                            If Not WriteProgress(intBranch, 100) Then Return False
                        End With
                    Next Count
                    Dim Index As Integer
                    ' The layout always holds three WTF blocks: the model's own, then empty ones.
                    Dim EmptyWTF As structWTF
                    ' EmptyWTF receives NumSegments, the same bound the distribution loop below
                    ' reads PctDist up to. Unused WTF slots can therefore be written with the same
                    ' code as real ones.
                    EmptyWTF.Initialize(.NumSegments)
                    ' Exactly three WTF blocks are always written. Example: with NumWTFs = 1,
                    ' block 1 comes from WTF(1) and blocks 2 and 3 come from EmptyWTF. With
                    ' NumWTFs = 5, only the first three are written.
                    For Index = 1 To 3
                        ' The If operator chooses the structure value that the With block reads
                        ' from.
                        With If(Index <= .NumWTFs, .WTF(Index), EmptyWTF)
                            WriteLine(fil, "")
                            WriteLine(fil, "WTF #" & Index & " Data:")
                            WriteLine(fil, "Name =", .Name)
                            WriteLine(fil, "Quality =", "CBODu", "DO", "NBODu", "Salin", "Flow", "Oxy Inj")
                            ' The Oxy Inj column is always written as zero, because oxygen
                            ' injections have no place in this layout.
                            WriteLine(fil, "Spacer...", .CBOD, .DOx.DOx, .NBOD, .Salinity, .Flow.Flow, 0.0#)
                            WriteLine(fil, "Percent Segment Distributions:")
                            ' NumSegments must be taken from ProjectData here, because the leading
                            ' dot now refers to the WTF.
                            For Count As Integer = 1 To ProjectData.NumSegments
                                WriteLine(fil, "Seg No = ", Count, .PctDist(Count))
                                intBranch += 1
                                If Not WriteProgress(intBranch, 100) Then Return False
                            Next Count
                        End With
                    Next Index
                    ' Oxygen injections are dropped from a 2.12 save. The message is shown, but
                    ' the function still completes and returns True.
                    If .NumO2Injections <> 0 Then
                        ErrorMsg("Unable to save oxygen injection facilities in Version 2.12 file.")
                    End If

                Else
                    ' Progress total for the full layout. Three branch loops give NumBranches * 3,
                    ' six per-segment loops give NumSegments * 6, and each WTF and each O2
                    ' injection adds NumSegments steps. Example: 3 branches, 10 segments, 1 WTF
                    ' and 1 injection give 9 + 60 + 10 + 10 = 89.
                    Dim intBranch As Integer = 0
                    'Get the total length for the ProgressBar
                    WriteProgress(intBranch, (.NumBranches * 3) + (.NumSegments * 6) +
                        ((.NumWTFs + .NumO2Injections) * .NumSegments))
                    WriteLine(fil, "")
                    WriteLine(fil, "Comments and Report Headings:")
                    ' The comments text and the four report headings get the same quote
                    ' replacement as the descriptions.
                    WriteLine(fil, .Comments.Replace(ControlChars.Quote, "''"))
                    For Counter = 0 To 3
                        WriteLine(fil, .ReportHeading(Counter).Replace(ControlChars.Quote, "''"))
                    Next Counter
                    WriteLine(fil, "")
                    WriteLine(fil, "System Flags:")
                    WriteLine(fil, "CBOD2 Flag =", .CBOD2Flag)
                    WriteLine(fil, "Ammonia Flag =", .ToxicFlag)
                    ' The substance flag and the substance name share one row.
                    WriteLine(fil, "Substance Flag, Name, & Units =", .Substance.Flag,
                         .Substance.Name.Replace(ControlChars.Quote, "''"))
                    WriteLine(fil, "SOD Flag =", .SODFlag)
                    WriteLine(fil, "Net P/R Flag =", .NetPRFlag)
                    WriteLine(fil, "Chloride Flag =", .ChlorideFlag)

                    ' As with the DO options, the ammonia criteria type is written numerically,
                    ' followed by its description text.
                    WriteLine(fil, "NH3 Crit =", .NH3Crit.NH3CritType, "Ammonia Criteria: " & NH3CritDesc(CInt(.NH3Crit.NH3CritType)))
                    WriteLine(fil, "CMC =", .NH3Crit.CMC)
                    WriteLine(fil, "CCC =", .NH3Crit.CCC)
                    WriteLine(fil, "DO Standard Flag = ", .DOStd.DOStdType)
                    WriteLine(fil, "Fixed DO Min = ", .DOStd.MinDO)
                    WriteLine(fil, "Natural DO Std = ", .DOStd.NaturalMult)
                    WriteLine(fil, "Limit Alpha Flag =", .LimitAlphaFlag)

                    WriteLine(fil, "")
                    WriteLine(fil, "Downstream Boundary Conditions (RMile, CBOD, CBOD2, NBOD, DODef, Salinity, Chloride, NH3, Substance):")
                    With .DSBoundary
                        ' The downstream boundary is a single unlabeled row. Its value order is
                        ' given by the heading line above.
                        WriteLine(fil, .RMile, .CBOD, .CBOD2, .NBOD, .DODef, .Salinity, .Chloride, .NH3, .Substance)

                    End With

                    WriteLine(fil, "")
                    WriteLine(fil, "Temp Correction THETA Values:")
                    With .Theta
                        WriteLine(fil, "K1d,  KCBod2, K3d, K2:", .K1d, .KCBOD2, .K3d, .K2)
                        WriteLine(fil, "Ksod, Kpr, Knh3, Ksub:", .Ksod, .Kpr, .Knh3, .Ksubstance)
                    End With

                    WriteLine(fil, "")
                    WriteLine(fil, "Rainfall Intensity, Land Use Names and Runoff Coefficients:")
                    ' The rainfall intensity sits alone on its own line, ahead of the four
                    ' land-use rows.
                    WriteLine(fil, .RainfallIntensity)
                    ' There are always four land uses, at indices 1 to 4, each written as a name
                    ' and runoff coefficient pair.
                    For Counter = 1 To 4
                        With .LandUse(Counter)
                            WriteLine(fil, .Name.Replace(ControlChars.Quote, "''"), .RunoffCoef)
                        End With
                    Next Counter

                    WriteLine(fil, "")
                    WriteLine(fil, "Scale Factors (Area, Dispersion, Length, Volume, " &
                              "Depth, Temp, pH, K1d, Kcbod2, K3d, K2, KNH3, " &
                              "KSubstance, Ksod, Kpr, Flow, CBOD, CBOD2, NBOD, " &
                              "DODef, NH3, Substance, Salinity, Chloride):")
                    With .ScaleFactor
                        ' The Flow scale factor contributes three values in a row: Flow, then
                        ' Factor, then DrainageArea. A reader must therefore take 26 numbers,
                        ' although the heading names 24 items.
                        WriteLine(fil, .Area, .Dispersion, .Length, .Volume, .Depth, .Temp, .pH, .K1d,
                            .Kcbod2, .K3d, .K2, .KNH3, .KSubstance, .Ksod, .Kpr, .Flow.Flow,
                            .Flow.Factor, .Flow.DrainageArea, .CBOD, .CBOD2, .NBOD,
                            .DODef, .NH3, .Substance,
                            .Salinity, .Chloride)

                    End With
                    WriteLine(fil, "")

                    WriteLine(fil, "Branch Descriptions and Options (Name, Type, Numsegments, USSegment, DSSegment):")
                    For Counter = 1 To .NumBranches
                        With .Branch(Counter)
                            ' In these branch rows, the DSSegment column holds each branch's
                            ' DSConfluenceSegment.
                            WriteLine(fil, "Branch " & Counter,
                                         .Name.Replace(ControlChars.Quote, "''"), .BranchType, .NumSegments,
                                         .USSegment, .DSConfluenceSegment)
                            intBranch += 1
                            If Not WriteProgress(intBranch, 100) Then Return False
                        End With
                    Next Counter
                    WriteLine(fil, "")

                    WriteLine(fil, "Branch Upstream Boundary Conditions",
                                 "Flow Type", "Fixed Flow", "Dr. Area", "Stream Yield",
                                 "Landuse Pct1", "Landuse Pct2", "Landuse Pct3", "Landuse Pct4",
                                  "CBODu", "CBOD2u", "NBODu", "DoDef", "Salin", "Chloride",
                                  "NH3", "Substance")
                    For Counter = 1 To .NumBranches
                        With .Branch(Counter).USBoundary
                            ' The four land-use percentages are written at indices 1 to 4, after
                            ' the flow type, fixed flow, drainage area and yield factor.
                            WriteLine(fil, "Branch " & Counter, .Flow.FlowType, .Flow.Flow, .Flow.DrainageArea, .Flow.Factor,
                                 .Flow.LandUsePct(1), .Flow.LandUsePct(2), .Flow.LandUsePct(3), .Flow.LandUsePct(4),
                                    .CBOD, .CBOD2, .NBOD, .DODef, .Salinity, .Chloride, .NH3, .Substance)
                            intBranch += 1
                            If Not WriteProgress(intBranch, 100) Then Return False
                        End With
                    Next Counter
                    WriteLine(fil, "")

                    WriteLine(fil, "Branch Downstream Section Data (Name, Area, Dispersion):")
                    For Counter = 1 To .NumBranches
                        With .Branch(Counter).DSSection
                            WriteLine(fil, "Branch " & Counter, .Name.Replace(ControlChars.Quote, "''"), .Area, .Dispersion)
                            intBranch += 1
                            If Not WriteProgress(intBranch, 100) Then Return False
                        End With
                    Next Counter

                    WriteLine(fil, "")
                    WriteLine(fil, "SECTION DATA:", "Name", "Area", "Dispersion")
                    For Counter = 1 To .NumSegments
                        With .Segment(Counter).USSection
                            ' Here sections are numbered by Counter itself, with no EOM row.
                            ' Downstream sections were already written per branch in the previous
                            ' block.
                            WriteLine(fil, "Sect No = ", Counter, .Name.Replace(ControlChars.Quote, "''"), .Area,
                                      .Dispersion)
                            intBranch += 1
                            If Not WriteProgress(intBranch, 100) Then Return False
                        End With
                    Next Counter

                    WriteLine(fil, "")
                    WriteLine(fil, "SEGMENT DATA:", "Length", "Volume", "Depth", "Temp", "pH", "SOD", "Net P/R", "US Segment", "DS Segment")
                    For Counter = 1 To .NumSegments
                        With .Segment(Counter)
                            ' US Segment and DS Segment carry each segment's links, so several
                            ' branches can share one segment list.
                            WriteLine(fil, "Seg No = ", Counter, .Length, .Volume, .Depth,
                                      .Temp, .pH, .KSOD, .KPR, .USSegment, .DSSegment)
                            intBranch += 1
                            If Not WriteProgress(intBranch, 100) Then Return False
                        End With
                    Next Counter

                    WriteLine(fil, "")
                    WriteLine(fil, "RATE COEFFICIENTS:", "Kr Cbod", "Kd Cbod", "Kr Nbod", "Kd Nbod", "K2 Reaer", "Kd Cbod2", "K NH3", "K Substance")
                    For Counter = 1 To .NumSegments
                        With .Segment(Counter)
                            ' Values follow K1r, K1d, KCBOD2, K3r, K3d, K2, KNH3, KSubstance. A
                            ' reader must match this value order rather than the heading text.
                            WriteLine(fil, "Seg No = ", Counter, .K1r, .K1d, .KCBOD2, .K3r, .K3d, .K2, .KNH3, .KSubstance)
                            intBranch += 1
                            If Not WriteProgress(intBranch, 100) Then Return False
                        End With
                    Next Counter

                    WriteLine(fil, "")
                    WriteLine(fil, "TRIBUTARY LOADINGS:", "Flow Type", "Fixed Flow", "Dr. Area", "Stream Yield", "Landuse Pct1",
                              "Landuse Pct2", "Landuse Pct3", "Landuse Pct4", "CBODu", "CBOD2u", "NBODu", "DoDef", "Salin", "Chloride", "NH3", "Substance")
                    For Counter = 1 To .NumSegments
                        With .Segment(Counter).Trib
                            ' Tributary rows use the same flow fields and constituent order as the
                            ' branch upstream boundary rows.
                            WriteLine(fil, "Seg No = ", Counter, .Flow.FlowType, .Flow.Flow, .Flow.DrainageArea, .Flow.Factor, .Flow.LandUsePct(1), .Flow.LandUsePct(2),
                                .Flow.LandUsePct(3), .Flow.LandUsePct(4), .CBOD, .CBOD2, .NBOD, .DODef, .Salinity, .Chloride, .NH3, .Substance)
                            intBranch += 1
                            If Not WriteProgress(intBranch, 100) Then Return False
                        End With
                    Next Counter

                    Dim Index As Integer
                    ' Unlike the 2.12 layout, only the model's own WTFs are written, however many
                    ' there are. Zero WTFs writes no blocks.
                    For Index = 1 To .NumWTFs
                        With .WTF(Index)
                            WriteLine(fil, "")
                            WriteLine(fil, "WTF #" & Index & " Data:")
                            WriteLine(fil, "Name =", .Name.Replace(ControlChars.Quote, "''"))
                            WriteLine(fil, "Quality =", "Flow", "CBODu", "CBOD2", "NBODu", "DO",
                                 "Salin", "Chloride", "NH3", "Substance")
                            ' Flow leads the quality row in this layout, whereas the 2.12 layout
                            ' puts it after salinity.
                            WriteLine(fil, "Spacer...", .Flow.Flow, .CBOD, .CBOD2, .NBOD, .DOx.DOx,
                                 .Salinity, .Chloride, .NH3, .Substance)
                            WriteLine(fil, "Percent Segment Distributions:")
                            For Count As Integer = 1 To ProjectData.NumSegments
                                WriteLine(fil, "Seg No = ", Count, .PctDist(Count))
                                intBranch += 1
                                If Not WriteProgress(intBranch, 100) Then Return False
                            Next Count
                        End With
                    Next Index

                    ' Each oxygen injection gets a block shaped like a WTF block, but its quality
                    ' row holds only OxyInj.
                    For Index = 1 To .NumO2Injections
                        With .O2Injection(Index)
                            WriteLine(fil, "")
                            WriteLine(fil, "O2 Injection #" & Index & " Data:")
                            WriteLine(fil, "Name =", .Name.Replace(ControlChars.Quote, "''"))
                            WriteLine(fil, "Quality =", "Oxy Inj")
                            WriteLine(fil, "Spacer...", .OxyInj)
                            WriteLine(fil, "Percent Segment Distributions:")
                            For Count As Integer = 1 To ProjectData.NumSegments
                                WriteLine(fil, "Seg No = ", Count, .PctDist(Count))
                                intBranch += 1
                                If Not WriteProgress(intBranch, 100) Then Return False
                            Next Count
                        End With
                    Next Index
                    WriteLine(fil, "")

                    ' The substance name goes into the heading text as stored, without the quote
                    ' replacement.
                    WriteLine(fil, "Segment No.,  CALIBRATION: CBODu, CBODu2, NBODu, DoDef, DO, DOSat,Salinity, Chloride, NH3, " & .Substance.Name & ", Depth, Temp")
                    For Counter = 1 To .NumSegments
                        With .Segment(Counter).Calibration
                            ' Calibration values stored as NaN are written as the EOM marker
                            ' rather than as a number. Example: a segment 2 with NaN CBOD and
                            ' CBOD2 of 3.1 gives a row starting "No. 2: ", EOM, 3.1. Since IIf
                            ' evaluates both branches, every field is read regardless.
                            WriteLine(fil, IIf(Counter = 0, "EOM", "No. " & Counter) & ": ",
                                 IIf(Double.IsNaN(.CBOD), EOM, .CBOD),
                                 IIf(Double.IsNaN(.CBOD2), EOM, .CBOD2),
                                 IIf(Double.IsNaN(.NBOD), EOM, .NBOD),
                                 IIf(Double.IsNaN(.DODef), EOM, .DODef),
                                 IIf(Double.IsNaN(.DOx), EOM, .DOx),
                                 IIf(Double.IsNaN(.DOSat), EOM, .DOSat),
                                 IIf(Double.IsNaN(.Salinity), EOM, .Salinity),
                                 IIf(Double.IsNaN(.Chloride), EOM, .Chloride),
                                 IIf(Double.IsNaN(.NH3), EOM, .NH3),
                                 IIf(Double.IsNaN(.Substance), EOM, .Substance),
                                 IIf(Double.IsNaN(.Depth), EOM, .Depth),
                                 IIf(Double.IsNaN(.Temp), EOM, .Temp))
                            intBranch += 1
                            If Not WriteProgress(intBranch, 100) Then Return False
                        End With
                    Next Counter
                    WriteLine(fil, "")

                    ' Each segment's own minimum DO standard is written one per row, using the
                    ' same "No. n: " labels.
                    WriteLine(fil, "Segment No., DO Std")
                    For Counter = 1 To .NumSegments
                        With .Segment(Counter).DoStd
                            WriteLine(fil, IIf(Counter = 0, "EOM", "No. " & Counter) & ": ",
                                 .MinDO)
                            intBranch += 1
                            If Not WriteProgress(intBranch, 100) Then Return False
                        End With
                    Next Counter
                    WriteLine(fil, "")

                    WriteLine(fil, "Name, CheckIt, LBound, UBound")
                    With .Errors
                        ' Exactly ten bounds rows are always written. Choose maps Counter 1 to
                        ' Reaeration, 2 to SOD, 3 to Neg and 4 to DODef, and 5 through 10 each to
                        ' Reserved. Example: Counter = 3 writes the Neg bounds.
                        For Counter = 1 To 10
                            ' Choose returns Object, so CType turns the chosen entry back into
                            ' structBounds before its fields are read.
                            With CType(Choose(Counter, .Reaeration, .SOD, .Neg, .DODef, .Reserved,
                                .Reserved, .Reserved, .Reserved, .Reserved, .Reserved), structBounds)
                                ' CheckIt is written as an integer through CInt, not in its stored
                                ' form.
                                WriteLine(fil, .Name.Replace(ControlChars.Quote, "''"), CInt(.CheckIt), .LBound, .UBound)
                            End With
                        Next Counter
                    End With
                End If
                ' These two assignments are reached only after a full write. An early False return
                ' or an exception leaves the recorded file name and the modified flag unchanged.
                .FileName = FileName
                .Modified = False
            End With ' With ProjectData
            ' Progress is set to 100 of 100 once all rows are written.
            WriteProgress(100, 100)

            WriteModelData = True
        Catch excError As Exception
            ' On failure the error is reported with the exception and the file number is closed
            ' here, unlike on success.
            ErrorMsg("An error occurred while saving the file.", excError)
            FileClose(fil)
            WriteModelData = False
        End Try

    End Function
#End Region

End Class ' Class clsProject
