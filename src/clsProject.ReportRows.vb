' Turns project data into the text of report table cells, one variable at a time. GetReportHdg
' gives a column heading: two parts split by "|", and a few of them take land use or substance
' names from the project. GetReportHW, GetReportDS and GetReportSF fill one cell of a branch's
' upstream boundary row, downstream boundary row, and the scale-factor row. Each of the three
' picks a source value by variable, puts Dashes in cells it does not cover, and rewrites numeric
' text with a format chosen by variable. Values for optional constituents pass through OnOff
' together with their project flag. A failure is reported through ErrorMsg, and the method then
' returns Nothing.
Partial Friend Class clsProject

#Region "Reports"

    ''' <summary>
    ''' Returns the heading text; the "|" marks the split between the upper part (mostly the
    ''' quantity) and the lower part (mostly the units or a qualifier). A heading can change between
    ''' calls when the land-use or substance names in ProjectData change.
    ''' </summary>
    Friend Function GetReportHdg(VarNum As enumReportVars) As String
        ' Only the land-use and substance cases read from ProjectData; every other case returns a
        ' fixed string.
        With ProjectData
            Select Case VarNum
                Case enumReportVars.SegmentNum
                    Return "Seg.|No."
                Case enumReportVars.SegmentName
                    Return "Upstream Section|Name"
                Case enumReportVars.BranchName
                    Return "Branch|Name"
                Case enumReportVars.RMile
                    Return "River|Mile"
                Case enumReportVars.Volume
                    Return "Volume|MG"
                Case enumReportVars.Length
                    Return "Length|ft"
                Case enumReportVars.Width
                    Return "Width|ft"
                Case enumReportVars.DSSeg_or_Bndry
                    Return "DS Seg.|or Bndry"
                Case enumReportVars.Area
                    Return "Section|Area, 1000 sf"
                Case enumReportVars.Dispersion
                    Return "Dispersion|sq mi/day"
                Case enumReportVars.DepthUsed
                    Return "Depth|Used, ft"
                Case enumReportVars.MarshFlowFixed
                    Return "Flow|Fixed, cfs"
                Case enumReportVars.MarshFlowFactor
                    Return "Stream Yield|cfs/sq mi"
                Case enumReportVars.MarshFlowType
                    Return "Freshwater|Flow Option"
                Case enumReportVars.MarshFlowDrArea
                    Return "Drainage|Area, sq mi"
                Case enumReportVars.MarshFlowPct1
                    ' LandUse is read at indexes 1 through 4 only, so it must hold at least index
                    ' 4 when these four percentage columns are requested.
                    Return .LandUse(1).Name & "|%"
                Case enumReportVars.MarshFlowPct2
                    Return .LandUse(2).Name & "|%"
                Case enumReportVars.MarshFlowPct3
                    Return .LandUse(3).Name & "|%"
                Case enumReportVars.MarshFlowPct4
                    Return .LandUse(4).Name & "|%"
                Case enumReportVars.MarshFlowUsedMgd
                    Return "Flow Used|mgd"
                Case enumReportVars.MarshCBOD
                    Return "CBODu|lb/day"
                Case enumReportVars.MarshCBOD2
                    Return "CBODu2|lb/day"
                Case enumReportVars.MarshChloride
                    Return "Chloride|lb/day"
                Case enumReportVars.MarshDoDef
                    Return "DO Deficit|lb/day"
                Case enumReportVars.MarshNBOD
                    Return "NBOD|lb/day"
                Case enumReportVars.MarshNH3
                    Return "NH3|lb/day"
                Case enumReportVars.MarshSalinity
                    Return "Salinity|lb/day"
                Case enumReportVars.MarshSubstance
                    ' The substance heading is built from whatever name the user gave, so its
                    ' width and text follow the project.
                    Return .Substance.Name & "|lb/day"
                Case enumReportVars.TempInput
                    Return "Temp|°C"
                Case enumReportVars.pHInput
                    Return "pH|std units"
                Case enumReportVars.K1dInput
                    Return "K-CBOD|1/day"
                Case enumReportVars.KCBOD2Input
                    Return "K-CBOD2|1/day"
                Case enumReportVars.K3dInput
                    Return "K-NBOD|1/day"
                Case enumReportVars.KNH3Input
                    Return "K-NH3|1/day"
                Case enumReportVars.KSubstanceInput
                    Return "K-" & .Substance.Name & "|1/day"
                Case enumReportVars.KSODInput
                    Return "SOD|g/m2/d"
                Case enumReportVars.KPRInput
                    Return "Net P/R|mg/L/d"
                Case enumReportVars.K2Input
                    Return "Reaeration|1/day"
                Case enumReportVars.Depth
                    Return "Depth|ft"
                Case enumReportVars.SumArea
                    Return "Cum. D.A.|sq mi"
                ' SumFlowSection and SumFlow share a heading, so the two columns cannot be told
                ' apart by their heading alone.
                Case enumReportVars.SumFlowSection
                    Return "Cum. F.W.|Flow, mgd"
                Case enumReportVars.SumFlow
                    Return "Cum. F.W.|Flow, mgd"
                Case enumReportVars.Velocity
                    Return "Net Velocity|fps"
                Case enumReportVars.Temp
                    Return "Temp|°C"
                Case enumReportVars.DOx
                    Return "DO|mg/L"
                Case enumReportVars.DoDef
                    Return "DO Def.|mg/L"
                Case enumReportVars.DoSat
                    Return "DO Sat.|mg/L"
                Case enumReportVars.DoPctSat
                    Return "DO|% Sat."
                Case enumReportVars.CBOD
                    Return "CBODu|mg/L"
                Case enumReportVars.CBOD2
                    Return "CBODu2|mg/L"
                Case enumReportVars.NBOD
                    Return "NBODu|mg/L"
                Case enumReportVars.NH3
                    Return "TNH3|mg/L"
                Case enumReportVars.Substance
                    Return .Substance.Name & "|mg/L"
                Case enumReportVars.pH
                    Return "pH|Std. Units"
                Case enumReportVars.pH_Used_for_Equil
                    Return "pH Used|NH3 Equil."
                Case enumReportVars.K1d
                    Return "K-CBOD|1/day"
                Case enumReportVars.KCBOD2
                    Return "K-CBOD2|1/day"
                Case enumReportVars.K3d
                    Return "K-NBOD|1/day"
                Case enumReportVars.KNH3
                    Return "K-TNH3|1/day"
                Case enumReportVars.KSubstance
                    Return "K-" & .Substance.Name & "|1/day"
                Case enumReportVars.K2
                    Return "Reaeration|1/day"
                Case enumReportVars.KSOD
                    Return "SOD|g/sm/d"
                Case enumReportVars.SOD
                    Return "Segment SOD|mg/L"
                Case enumReportVars.KPR
                    Return "Net P/R|mg/L/d"
                Case enumReportVars.CalibrationDepth
                    Return "Depth|Cal., ft"
                Case enumReportVars.CalibrationSalinity
                    Return "Salinity|Cal., mg/L"
                Case enumReportVars.CalibrationChloride
                    Return "Chloride|Cal., mg/L"
                Case enumReportVars.CalibrationFlow
                    Return "Cum. Flow|Cal., mgd"
                Case enumReportVars.CalibrationTemp
                    Return "Temp|Cal., °C"
                Case enumReportVars.CalibrationDOx
                    Return "DO|Cal., mg/L"
                Case enumReportVars.CalibrationDODef
                    Return "DO Def.|Cal., mg/L"
                Case enumReportVars.CalibrationDOSat
                    Return "DO Sat.|Cal., mg/L"
                Case enumReportVars.CalibrationCBOD
                    Return "CBODu|Cal., mg/L"
                Case enumReportVars.CalibrationCBOD2
                    Return "CBODu2|Cal., mg/L"
                Case enumReportVars.CalibrationNBOD
                    Return "NBODu|Cal., mg/L"
                Case enumReportVars.CalibrationNH3
                    Return "TNH3|Cal., mg/L"
                Case enumReportVars.CalibrationSubstance
                    Return .Substance.Name & "|Cal., mg/L"
                Case enumReportVars.CalibrationpH
                    Return "pH|Cal., Std. Units"
                Case enumReportVars.DoStd
                    Return "DO Std|mg/L"
                Case enumReportVars.DoStdNatural
                    Return "Nat DO Std|mg/L"
                Case enumReportVars.DoViolation
                    Return "DO Std|Exceeded?"
                Case enumReportVars.CCC
                    Return "CCC|mg/L"
                Case enumReportVars.CMC
                    Return "CMC|mg/L"
                Case enumReportVars.PctUnionized
                    Return "Percent|Unionized"
                Case enumReportVars.NH3Unionized
                    Return "NH3|Unionized"
                Case enumReportVars.NH3Violation
                    Return "Criteria|Exceeded?"
                Case enumReportVars.Salinity
                    Return "Salinity|mg/L"
                Case enumReportVars.SalinityPPT
                    Return "Salinity|g/kg"
                Case enumReportVars.Chloride
                    Return "Chloride|mg/L"
                Case enumReportVars.Alpha
                    Return "Alpha"
                Case enumReportVars.Beta
                    Return "Beta"
                Case enumReportVars.EPrime
                    Return "EPrime|mgd"
                Case enumReportVars.Ai1
                    Return "A(i-1)"
                Case enumReportVars.Ai2
                    Return "[A(i)]"
                Case enumReportVars.Ai3
                    Return "A(i)+Vk|mgd"
                Case enumReportVars.Ai4
                    Return "A(i+1)"
                Case enumReportVars.Vk_CBOD
                    Return "Vk, CBOD|mgd"
                Case enumReportVars.Vk_CBOD2
                    Return "Vk, CBOD2|mgd"
                Case enumReportVars.Vk_DoDef
                    Return "Vk, DoDef|mgd"
                Case enumReportVars.Vk_NBOD
                    Return "Vk, NBOD|mgd"
                Case enumReportVars.Vk_Salinity
                    Return "Vk, Salinity|mgd"
                Case enumReportVars.Vk_Chloride
                    Return "Vk, Chloride|mgd"
                Case enumReportVars.Vk_NH3
                    Return "Vk, NH3|mgd"
                Case enumReportVars.Vk_Substance
                    Return "Vk, Substance|mgd"
                Case enumReportVars.Cpl_CBOD
                    Return "Vks, CBOD|lb/day"
                Case enumReportVars.Cpl_CBOD2
                    Return "Vks, CBOD2|lb/day"
                Case enumReportVars.Cpl_NBOD
                    Return "Vks, NBOD|lb/day"
                Case enumReportVars.Cpl_SOD
                    Return "Vks, SOD|lb/day"
                Case enumReportVars.Cpl_NPR
                    Return "Vks, Net P/R|lb/day"
                Case enumReportVars.Vks
                    Return "Sum Load|lb/day"
                Case enumReportVars.RHS_CBOD
                    Return "CBOD Load|lb/day"
                Case enumReportVars.RHS_CBOD2
                    Return "CBOD2 Load|lb/day"
                Case enumReportVars.RHS_DoDef
                    Return "DoDef Load|lb/day"
                Case enumReportVars.RHS_NBOD
                    Return "NBOD Load|lb/day"
                Case enumReportVars.RHS_Salinity
                    Return "Salinity Load|lb/day"
                Case enumReportVars.RHS_Chloride
                    Return "Chloride Load|lb/day"
                Case enumReportVars.RHS_NH3
                    Return "NH3 Load|lb/day"
                Case enumReportVars.RHS_Substance
                    Return "Substance Load|lb/day"
                Case enumReportVars.ResTimeCBOD
                    Return "Res. Time|CBOD, days"
                Case enumReportVars.ResTimeConserv
                    Return "Res. Time|Conserv., days"
                ' Any enum member that has no case above, including one added later, shows this
                ' text as its heading.
                Case Else
                    Return "UNKNOWN!"
            End Select
        End With
    End Function
    ''' <summary>
    ''' Reads the upstream boundary of branch BranchNum. An index outside Branch throws, which is
    ''' caught below, so the caller gets Nothing rather than an exception.
    ''' </summary>
    Friend Function GetReportHW(VarNum As enumReportVars, BranchNum As Integer) As String
        Try
            ' Every branch of the Select assigns tmpStr, Case Else included, so it is always set
            ' before the numeric check.
            Dim tmpStr As String
            With ProjectData.Branch(BranchNum).USBoundary
                Select Case VarNum
                    Case enumReportVars.SegmentNum
                        tmpStr = "UsBdy"
                    Case enumReportVars.SegmentName
                        tmpStr = "Upstream Boundary"

                    Case enumReportVars.RMile
                        ' Numbers assigned to a String here are converted implicitly using the
                        ' current culture; IsNumeric and CDbl below parse them back in that same
                        ' culture.
                        tmpStr = .RMile

                    Case enumReportVars.MarshFlowFixed
                        ' MarshFlowFixed shows the raw boundary flow, and MarshFlowUsedMgd shows
                        ' CalcFlow; neither is multiplied by a scale factor.
                        tmpStr = .Flow.Flow

                    Case enumReportVars.MarshFlowFactor
                        tmpStr = .Flow.Factor

                    Case enumReportVars.MarshFlowType
                        ' If TypeDesc returns non-numeric text, the IsNumeric test below leaves it
                        ' exactly as returned.
                        tmpStr = TypeDesc(.Flow.FlowType)

                    Case enumReportVars.MarshFlowUsedMgd
                        tmpStr = .Flow.CalcFlow

                    Case enumReportVars.MarshCBOD
                        tmpStr = .CBOD

                    Case enumReportVars.MarshCBOD2
                        tmpStr = .CBOD2

                    Case enumReportVars.MarshChloride
                        tmpStr = .Chloride

                    Case enumReportVars.MarshDoDef
                        tmpStr = .DODef

                    Case enumReportVars.MarshNBOD
                        tmpStr = .NBOD

                    Case enumReportVars.MarshNH3
                        tmpStr = .NH3

                    Case enumReportVars.MarshSalinity
                        tmpStr = .Salinity

                    Case enumReportVars.MarshSubstance
                        tmpStr = .Substance

                    Case enumReportVars.SumFlowSection, enumReportVars.SumFlow
                        ' The cumulative-flow columns show CalcFlow times the flow scale factor.
                        ' For example, CalcFlow 10 with a factor of 1.5 gives 15, which Case Else
                        ' formats as "15.00".
                        tmpStr = .Flow.CalcFlow * ProjectData.ScaleFactor.Flow.Flow

                    Case enumReportVars.DoDef
                        ' DODef and DOSat are shown unscaled, while CBOD, CBOD2, NBOD and salinity
                        ' below are each multiplied by their own scale factor.
                        tmpStr = .DODef

                    Case enumReportVars.DoSat
                        tmpStr = .DOSat

                    Case enumReportVars.CBOD
                        tmpStr = .CBOD * ProjectData.ScaleFactor.CBOD

                    Case enumReportVars.CBOD2
                        tmpStr = .CBOD2 * ProjectData.ScaleFactor.CBOD2

                    Case enumReportVars.NBOD
                        tmpStr = .NBOD * ProjectData.ScaleFactor.NBOD

                    Case enumReportVars.Salinity
                        tmpStr = .Salinity * ProjectData.ScaleFactor.Salinity

                    Case enumReportVars.Chloride
                        ' OnOff receives the project's chloride flag and the scaled value.
                        ' Whatever it returns is formatted only if it parses as a number.
                        tmpStr = OnOff(ProjectData.ChlorideFlag, .Chloride * ProjectData.ScaleFactor.Chloride)

                    Case enumReportVars.NH3
                        tmpStr = OnOff(ProjectData.ToxicFlag, .NH3 * ProjectData.ScaleFactor.NH3)

                    Case enumReportVars.Substance
                        tmpStr = OnOff(ProjectData.Substance.Flag, .Substance * ProjectData.ScaleFactor.Substance)

                    Case Else
                        ' Variables that have no value at the upstream boundary show Dashes, which
                        ' the numeric check leaves alone.
                        tmpStr = Dashes
                End Select
                ' Only numeric text is reformatted, so labels such as "UsBdy", Dashes and
                ' non-numeric OnOff output pass through unchanged.
                If IsNumeric(tmpStr) Then
                    ' The value is rewritten in round-trip invariant form because Val, used below,
                    ' always reads "." as the decimal point and ignores culture. Under a culture
                    ' that writes "1,5", CDbl gives 1.5, which becomes "1.5" and then Val 1.5.
                    ' Without this step, Val("1,5") would return 1.
                    tmpStr = CDbl(tmpStr).ToString("R", System.Globalization.CultureInfo.InvariantCulture)
                    Select Case VarNum
                        Case enumReportVars.K1dInput, enumReportVars.KCBOD2Input, enumReportVars.K3dInput,
                            enumReportVars.KNH3Input, enumReportVars.KSubstanceInput, enumReportVars.KSODInput,
                            enumReportVars.K1d, enumReportVars.KCBOD2, enumReportVars.K3d, enumReportVars.KNH3,
                            enumReportVars.KSubstance, enumReportVars.K2, enumReportVars.KSOD,
                            enumReportVars.Length,
                            enumReportVars.Area,
                            enumReportVars.SumArea,
                            enumReportVars.MarshFlowFactor
                            ' Three fixed decimals; for example, a stream yield factor of 0.8
                            ' becomes "0.800".
                            tmpStr = String.Format("{0:0.000}", Val(tmpStr))
                        Case enumReportVars.MarshSubstance, enumReportVars.Substance
                            ' Substance amounts use scientific notation with a two-digit exponent;
                            ' for example, 25000 becomes "2.500e04".
                            tmpStr = String.Format("{0:0.000e00}", Val(tmpStr))
                        Case enumReportVars.RMile,
                            enumReportVars.MarshCBOD, enumReportVars.MarshCBOD2,
                            enumReportVars.MarshChloride, enumReportVars.MarshDoDef, enumReportVars.MarshNBOD,
                            enumReportVars.MarshNH3, enumReportVars.MarshSalinity
                            ' "{0}" applies Double's default formatting with no fixed decimals, so
                            ' a river mile of 12.5 stays "12.5" and the boundary loads show at
                            ' full precision.
                            tmpStr = String.Format("{0}", Val(tmpStr))
                        Case enumReportVars.Temp, enumReportVars.TempInput
                            ' Temperatures get one decimal; for example, 25.46 becomes "25.5".
                            tmpStr = String.Format("{0:0.0}", Val(tmpStr))
                        Case Else
                            ' All remaining numeric cells get two decimals; for example, a DO
                            ' saturation of 8.2634 becomes "8.26".
                            tmpStr = String.Format("{0:0.00}", Val(tmpStr))
                    End Select

                End If
                Return tmpStr
            End With
        Catch e As Exception
            ' The Function has no Return on this path, so after ErrorMsg reports the exception it
            ' returns Nothing. Callers must handle a Nothing cell.
            ErrorMsg("", e)
        End Try
    End Function

    ''' <summary>
    ''' Same steps as GetReportHW, but it reads the downstream section of the branch, covers a
    ''' different set of variables, and uses its own format table. In that table Length, Chloride
    ''' and the Cpl loads are whole numbers, and the RHS loads and Vks have one decimal.
    ''' </summary>
    Friend Function GetReportDS(VarNum As enumReportVars, BranchNum As Integer) As String
        Try
            Dim tmpStr As String
            With ProjectData.Branch(BranchNum).DSSection
                Select Case VarNum
                    Case enumReportVars.SegmentNum
                        tmpStr = "DsBdy"
                    Case enumReportVars.SegmentName
                        tmpStr = "Downstream Boundary"

                    Case enumReportVars.RMile
                        ' The branch's own river mile: CalcRmile sets it for every branch, but the
                        ' DSSection's only for branches that join another.
                        tmpStr = ProjectData.Branch(BranchNum).RMile

                    Case enumReportVars.SumFlowSection, enumReportVars.SumFlow
                        ' On DSSection, Flow is a single number, while on the upstream boundary it
                        ' is an object read through CalcFlow. Here too it is multiplied by the
                        ' flow scale factor.
                        tmpStr = .Flow * ProjectData.ScaleFactor.Flow.Flow

                    Case enumReportVars.Area
                        ' Area, Dispersion, Alpha, Beta and EPrime are shown as stored on the
                        ' section, without any scale factor.
                        tmpStr = .Area

                    Case enumReportVars.Dispersion
                        tmpStr = .Dispersion

                    Case enumReportVars.Alpha
                        tmpStr = .Alpha

                    Case enumReportVars.Beta
                        tmpStr = .Beta

                    Case enumReportVars.EPrime
                        tmpStr = .EPrime

                    Case Else
                        tmpStr = Dashes
                End Select
                ' Same culture normalisation as in GetReportHW, so that Val parses the "." decimal
                ' correctly.
                If IsNumeric(tmpStr) Then
                    tmpStr = CDbl(tmpStr).ToString("R", System.Globalization.CultureInfo.InvariantCulture)
                    Select Case VarNum
                        Case enumReportVars.K1dInput, enumReportVars.KCBOD2Input, enumReportVars.K3dInput,
                            enumReportVars.KNH3Input, enumReportVars.KSubstanceInput, enumReportVars.KSODInput,
                            enumReportVars.K1d, enumReportVars.KCBOD2, enumReportVars.K3d, enumReportVars.KNH3,
                            enumReportVars.KSubstance, enumReportVars.K2, enumReportVars.KSOD,
                            enumReportVars.SumArea, enumReportVars.MarshFlowFactor,
                            enumReportVars.Alpha, enumReportVars.Beta,
                            enumReportVars.Ai1, enumReportVars.Ai2, enumReportVars.Ai3, enumReportVars.Ai4
                            ' Alpha and Beta appear in the three-decimal group; for example,
                            ' 0.12345 becomes "0.123".
                            tmpStr = String.Format("{0:0.000}", Val(tmpStr))
                        Case enumReportVars.Substance, enumReportVars.MarshSubstance
                            tmpStr = String.Format("{0:0.000e00}", Val(tmpStr))
                        Case enumReportVars.RMile
                            tmpStr = String.Format("{0}", Val(tmpStr))
                        Case enumReportVars.Length, enumReportVars.Volume, enumReportVars.Chloride,
                            enumReportVars.MarshCBOD, enumReportVars.MarshCBOD2,
                            enumReportVars.MarshChloride, enumReportVars.MarshDoDef, enumReportVars.MarshNBOD,
                            enumReportVars.MarshNH3, enumReportVars.MarshSalinity,
                            enumReportVars.Cpl_CBOD, enumReportVars.Cpl_CBOD2, enumReportVars.Cpl_NBOD,
                            enumReportVars.Cpl_SOD, enumReportVars.Cpl_NPR
                            ' "0" rounds to a whole number; for example, 1234.6 becomes "1235".
                            tmpStr = String.Format("{0:0}", Val(tmpStr))
                        Case enumReportVars.Temp, enumReportVars.TempInput,
                            enumReportVars.RHS_CBOD, enumReportVars.RHS_CBOD2, enumReportVars.RHS_DoDef,
                            enumReportVars.RHS_NBOD, enumReportVars.RHS_Salinity, enumReportVars.Vks
                            ' One decimal; for example, an RHS load of 87.25 becomes "87.3" under
                            ' .NET's rounding of that value.
                            tmpStr = String.Format("{0:0.0}", Val(tmpStr))
                        Case Else
                            tmpStr = String.Format("{0:0.00}", Val(tmpStr))
                    End Select
                End If
                Return tmpStr
            End With
        Catch e As Exception
            ErrorMsg("", e)
        End Try
    End Function
    ''' <summary>
    ''' Returns the scale factor that applies to a report column, for the row labelled "S.F.". An
    ''' input variable and its computed counterpart share the same factor, so both columns show one
    ''' number.
    ''' </summary>
    Friend Function GetReportSF(VarNum As enumReportVars) As String
        Try
            Dim tmpStr As String
            With ProjectData.ScaleFactor
                Select Case VarNum
                    Case enumReportVars.SegmentNum
                        tmpStr = "S.F."
                    Case enumReportVars.SegmentName
                        tmpStr = "Scale Factors"
                    Case enumReportVars.Depth, enumReportVars.DepthUsed
                        tmpStr = .Depth
                    Case enumReportVars.Area
                        tmpStr = .Area
                    Case enumReportVars.Volume
                        tmpStr = .Volume
                    Case enumReportVars.Length
                        tmpStr = .Length
                    Case enumReportVars.Dispersion
                        tmpStr = .Dispersion
                    Case enumReportVars.SumFlowSection, enumReportVars.SumFlow
                        tmpStr = .Flow.Flow
                    ' Drainage-area columns, both cumulative and per-marsh, use the drainage-area
                    ' factor. The fixed-flow and used-flow columns reuse the flow factor that also
                    ' scales the cumulative flows.
                    Case enumReportVars.SumArea, enumReportVars.MarshFlowDrArea
                        tmpStr = .Flow.DrainageArea
                    Case enumReportVars.MarshFlowFactor
                        tmpStr = .Flow.Factor
                    Case enumReportVars.MarshFlowFixed, enumReportVars.MarshFlowUsedMgd
                        tmpStr = .Flow.Flow

                    Case enumReportVars.TempInput, enumReportVars.Temp
                        tmpStr = .Temp

                    Case enumReportVars.pHInput, enumReportVars.pH
                        tmpStr = .pH

                    Case enumReportVars.MarshCBOD, enumReportVars.CBOD
                        tmpStr = .CBOD

                    Case enumReportVars.MarshCBOD2, enumReportVars.CBOD2
                        ' Factors for optional constituents and rates (CBOD2, NH3, chloride,
                        ' substance, SOD, net P/R) go through OnOff with the matching project
                        ' flag. The other factors are shown as they are.
                        tmpStr = OnOff(ProjectData.CBOD2Flag, .CBOD2)

                    Case enumReportVars.MarshNBOD, enumReportVars.NBOD
                        tmpStr = .NBOD

                    Case enumReportVars.MarshDoDef, enumReportVars.DoDef
                        tmpStr = .DODef

                    Case enumReportVars.MarshNH3, enumReportVars.NH3
                        tmpStr = OnOff(ProjectData.ToxicFlag, .NH3)

                    Case enumReportVars.MarshSalinity, enumReportVars.SalinityPPT, enumReportVars.Salinity
                        tmpStr = .Salinity

                    Case enumReportVars.MarshChloride, enumReportVars.Chloride
                        tmpStr = OnOff(ProjectData.ChlorideFlag, .Chloride)

                    Case enumReportVars.MarshSubstance, enumReportVars.Substance
                        tmpStr = OnOff(ProjectData.Substance.Flag, .Substance)

                    Case enumReportVars.K1dInput, enumReportVars.K1d
                        tmpStr = .K1d

                    Case enumReportVars.KCBOD2Input, enumReportVars.KCBOD2
                        tmpStr = OnOff(ProjectData.CBOD2Flag, .Kcbod2)

                    Case enumReportVars.K3dInput, enumReportVars.K3d
                        tmpStr = .K3d

                    Case enumReportVars.KNH3Input, enumReportVars.KNH3
                        tmpStr = OnOff(ProjectData.ToxicFlag, .KNH3)

                    Case enumReportVars.KSubstanceInput, enumReportVars.KSubstance
                        tmpStr = OnOff(ProjectData.Substance.Flag, .KSubstance)

                    Case enumReportVars.K2Input, enumReportVars.K2
                        tmpStr = .K2

                    Case enumReportVars.KSODInput, enumReportVars.KSOD
                        tmpStr = OnOff(ProjectData.SODFlag, .Ksod)

                    Case enumReportVars.KPRInput, enumReportVars.KPR
                        tmpStr = OnOff(ProjectData.NetPRFlag, .Kpr)

                    Case enumReportVars.DoViolation, enumReportVars.NH3Violation
                        ' The violation columns get an empty string rather than Dashes, so the
                        ' S.F. cell for them stays blank; the test below skips it.
                        tmpStr = ""

                    Case Else
                        tmpStr = Dashes
                End Select
                ' VB's And does not short-circuit, so IsNumeric runs even on "". It returns False
                ' there, so the result is the same. Unlike the two boundary methods, this one has
                ' no invariant round trip: CDbl parses in the current culture and the factor is
                ' printed with two decimals, so 1 becomes "1.00".
                If tmpStr <> "" And IsNumeric(tmpStr) Then
                    tmpStr = String.Format("{0:0.00}", CDbl(tmpStr))
                End If
                Return tmpStr
            End With
        Catch e As Exception
            ' As in the other row methods, after the error is reported the Function returns
            ' Nothing for this cell.
            ErrorMsg("", e)
        End Try
    End Function

#End Region


End Class
