' Builds one report cell for a segment. GetReportVar picks a quantity by its enumReportVars value
' and reads it from the segment's inputs, results, calibration data, marsh tributary or from
' ProjectData.xSegment. It returns the value as text, rounded by a per-variable rule. Before the
' Select, CalcTox1989 runs only for the toxicity variables, and CalcRates always runs for the
' segment, so both run ahead of any read. Dashes stands in for values that do not apply or for no
' violation, and any exception yields an empty string after ErrorMsg reports it.
Partial Friend Class clsProject

  ''' <summary>
  ''' Shown instead of a number when a value does not apply, when there is no violation, and for any
  ''' VarNum the Select does not handle; it is not numeric, so it skips rounding.
  ''' </summary>
  Private Const Dashes As String = "- - -"

  Friend Function GetReportVar(ByVal VarNum As enumReportVars, Optional ByVal SegmentNum As Integer = 0) As String
    Try

      Dim strValue As String = ""
      ' CalcBN gives the branch index of the segment, used for the branch name and for the inflow
      ' of a branch's first segment.
      Dim intBranchNum As Integer = CalcBN(SegmentNum), CCC As Double, CMC As Double, SOD As Double

      ' Scale factors shift or scale the reported depth, temperature and pH, so the "used"
      ' variables can differ from the raw inputs.
      Dim factor As structScaleFactor = ProjectData.ScaleFactor

      ' Toxicity limits are computed only for the toxicity variables, CCC through NH3Violation.
      ' Any other VarNum leaves CCC and CMC at 0.
      If VarNum >= enumReportVars.CCC And VarNum <= enumReportVars.NH3Violation Then
        CalcTox1989(SegmentNum, CCC, CMC)
      End If

      With ProjectData.Segment(SegmentNum)

        ' Runs before the Select for every VarNum, so the rate values read from
        ' ProjectData.xSegment below, and the SOD line next, are read after it for this segment.
        CalcRates(SegmentNum)
        ' Divides KSOD by the scaled depth converted from feet to metres; e.g. KSOD 0.5, depth 10
        ' ft, factor 1: 10 / 3.28 = 3.049 m, so SOD = 0.164.
        If VarNum = enumReportVars.SOD Then SOD = ProjectData.xSegment.KSOD / (.Depth * factor.Depth / 3.28)

        Select Case VarNum
          Case enumReportVars.SegmentNum
            strValue = CStr(SegmentNum)
          Case enumReportVars.SegmentName : strValue = .USSection.Name
          Case enumReportVars.BranchName : strValue = ProjectData.Branch(intBranchNum).Name
          Case enumReportVars.RMile : strValue = .USSection.RMile
          ' Numeric fields become strings here by implicit conversion; they are parsed back and
          ' rounded after the Select.
          Case enumReportVars.Length : strValue = .Length
          ' Mean width in feet: volume (MG, 7.48052 gallons per cubic foot) over length times depth
          ' (ft).
          Case enumReportVars.Width : strValue = .Volume * 1000000.0 / 7.48052 / (.Length * .Depth)
          ' The last segment of a branch flows to a segment of another branch or out at the mouth.
          Case enumReportVars.DSSeg_or_Bndry : strValue = IIf(.DSSegment = EOM, "DsBdy", CStr(.DSSegment))
          Case enumReportVars.Volume : strValue = .Volume
          Case enumReportVars.Area : strValue = .USSection.Area
          Case enumReportVars.Dispersion : strValue = .USSection.Dispersion
          Case enumReportVars.Depth : strValue = .Depth
          Case enumReportVars.MarshFlowFixed : strValue = .Trib.Flow.Flow
          Case enumReportVars.MarshFlowFactor : strValue = .Trib.Flow.Factor
          ' The flow type goes out as descriptive text, so it normally passes the numeric
          ' formatting untouched.
          Case enumReportVars.MarshFlowType : strValue = TypeDesc(.Trib.Flow.FlowType)
          Case enumReportVars.MarshFlowDrArea : strValue = .Trib.Flow.DrainageArea
          Case enumReportVars.MarshFlowPct1 : strValue = .Trib.Flow.LandUsePct(1)
          Case enumReportVars.MarshFlowPct2 : strValue = .Trib.Flow.LandUsePct(2)
          Case enumReportVars.MarshFlowPct3 : strValue = .Trib.Flow.LandUsePct(3)
          Case enumReportVars.MarshFlowPct4 : strValue = .Trib.Flow.LandUsePct(4)
          Case enumReportVars.MarshFlowUsedMgd : strValue = .Trib.Flow.CalcFlow
          Case enumReportVars.MarshCBOD : strValue = .Trib.CBOD
          Case enumReportVars.MarshCBOD2 : strValue = .Trib.CBOD2
          Case enumReportVars.MarshChloride : strValue = .Trib.Chloride
          Case enumReportVars.MarshDoDef : strValue = .Trib.DODef
          Case enumReportVars.MarshNBOD : strValue = .Trib.NBOD
          Case enumReportVars.MarshNH3 : strValue = .Trib.NH3
          Case enumReportVars.MarshSalinity : strValue = .Trib.Salinity
          Case enumReportVars.MarshSubstance : strValue = .Trib.Substance
          Case enumReportVars.TempInput : strValue = .Temp
          Case enumReportVars.pHInput : strValue = .pH
          Case enumReportVars.K1dInput : strValue = .K1d
          Case enumReportVars.KCBOD2Input : strValue = .KCBOD2
          Case enumReportVars.K3dInput : strValue = .K3d
          ' The toxic, substance, SOD and net P/R rates are passed through OnOff together with the
          ' project flag for that feature.
          Case enumReportVars.KNH3Input : strValue = OnOff(ProjectData.ToxicFlag, .KNH3)
          Case enumReportVars.KSubstanceInput : strValue = OnOff(ProjectData.Substance.Flag, .KSubstance)
          Case enumReportVars.K2Input : strValue = .K2
          Case enumReportVars.KSODInput : strValue = OnOff(ProjectData.SODFlag, .KSOD)
          Case enumReportVars.KPRInput : strValue = OnOff(ProjectData.NetPRFlag, .KPR)
          Case enumReportVars.DepthUsed : strValue = .Depth * factor.Depth
          Case enumReportVars.SumArea : strValue = .SumArea
          ' A branch's first segment takes its inflow from the branch's upstream boundary flow,
          ' and any other segment takes the SumFlow of SegmentNum - 1, the segment before it in
          ' the numbering.
          Case enumReportVars.SumFlowSection : If SegmentNum = ProjectData.Branch(intBranchNum).USSegment Then _
              strValue = ProjectData.Branch(intBranchNum).USBoundary.Flow.CalcFlow _
          Else _
              strValue = ProjectData.Segment(SegmentNum - 1).SumFlow
          Case enumReportVars.SumFlow : strValue = .SumFlow
          Case enumReportVars.Velocity : strValue = .USSection.Velocity
          ' Unlike TempInput, this adds the temperature scale factor to the segment temperature.
          Case enumReportVars.Temp : strValue = .Temp + factor.Temp
          Case enumReportVars.DOx : strValue = .DOx
          Case enumReportVars.DoDef : strValue = .DoDef
          ' Saturation is rebuilt as DO plus deficit, not read from .DOSat, which the next line
          ' uses.
          Case enumReportVars.DoSat : strValue = .DOx + .DoDef
          ' E.g. DOx 6 and DOSat 8 give 75, reported as "75.0".
          Case enumReportVars.DoPctSat : strValue = .DOx / .DOSat * 100
          Case enumReportVars.CBOD : strValue = .CBOD
          Case enumReportVars.CBOD2 : strValue = .CBOD2
          Case enumReportVars.NBOD : strValue = .NBOD
          Case enumReportVars.NH3 : strValue = OnOff(ProjectData.ToxicFlag, .NH3)
          Case enumReportVars.Substance : strValue = OnOff(ProjectData.Substance.Flag, .Substance)
          Case enumReportVars.K1d : strValue = ProjectData.xSegment.K1d
          Case enumReportVars.KCBOD2 : strValue = ProjectData.xSegment.KCBOD2
          Case enumReportVars.K3d : strValue = ProjectData.xSegment.K3d
          Case enumReportVars.KNH3 : strValue = ProjectData.xSegment.KNH3
          Case enumReportVars.KSubstance : strValue = OnOff(ProjectData.Substance.Flag, ProjectData.xSegment.KSubstance)
          Case enumReportVars.KSOD : strValue = OnOff(ProjectData.SODFlag, ProjectData.xSegment.KSOD)
          Case enumReportVars.SOD : strValue = SOD
          Case enumReportVars.KPR : strValue = OnOff(ProjectData.NetPRFlag, ProjectData.xSegment.KPR)
          Case enumReportVars.K2 : strValue = ProjectData.xSegment.K2
          Case enumReportVars.CalibrationDepth : strValue = .Calibration.Depth
          Case enumReportVars.CalibrationSalinity : strValue = .Calibration.Salinity
          Case enumReportVars.CalibrationChloride : strValue = .Calibration.Chloride
          Case enumReportVars.CalibrationFlow : strValue = .Calibration.Flow
          Case enumReportVars.CalibrationTemp : strValue = .Calibration.Temp
          Case enumReportVars.CalibrationDOx : strValue = .Calibration.DOx
          Case enumReportVars.CalibrationDODef : strValue = .Calibration.DODef
          Case enumReportVars.CalibrationDOSat : strValue = .Calibration.DOSat
          Case enumReportVars.CalibrationCBOD : strValue = .Calibration.CBOD
          Case enumReportVars.CalibrationCBOD2 : strValue = .Calibration.CBOD2
          Case enumReportVars.CalibrationNBOD : strValue = .Calibration.NBOD
          Case enumReportVars.CalibrationNH3 : strValue = .Calibration.NH3
          Case enumReportVars.CalibrationSubstance : strValue = .Calibration.Substance
          Case enumReportVars.DoStd : strValue = .DoStd.CalcMinDO
          Case enumReportVars.DoStdNatural : strValue = .DoStd.CalcMinDO
          ' A violation is DO below the computed minimum standard, the same value DoStd reports.
          Case enumReportVars.DoViolation : strValue = IIf(.DOx < .DoStd.CalcMinDO, "Yes", Dashes)
          Case enumReportVars.CCC : strValue = CCC
          Case enumReportVars.CMC : strValue = CMC
          ' The criteria are the unionized limits divided by the unionized fraction, so CCC gives
          ' that fraction back; a CCC of -1 (salinity above the criteria's range) gives dashes.
          Case enumReportVars.PctUnionized : strValue = IIf(CCC > 0, ProjectData.NH3Crit.CCC / CCC * 100, Dashes)
          ' Total NH3 times the unionized fraction; e.g. NH3Crit.CCC 0.02, CCC 1.0 and NH3 0.5
          ' give 0.01, and PctUnionized gives 2.00.
          Case enumReportVars.NH3Unionized : strValue = IIf(CCC > 0, .NH3 * ProjectData.NH3Crit.CCC / CCC, Dashes)
          ' Compares total NH3 with the stricter of the chronic and acute limits.
          Case enumReportVars.NH3Violation : strValue = IIf(.NH3 > Min(CCC, CMC), "Yes", Dashes)
          Case enumReportVars.Salinity : strValue = .Salinity
          ' Divides by 1000 to give parts per thousand; e.g. 25000 gives "25.0".
          Case enumReportVars.SalinityPPT : strValue = .Salinity / 1000
          Case enumReportVars.Chloride : strValue = .Chloride
          Case enumReportVars.pH : strValue = .pH
          ' CalcTox1989 shifts the pH by its scale factor before the ammonia equilibrium.
          Case enumReportVars.pH_Used_for_Equil : strValue = .pH + factor.pH
          Case enumReportVars.Alpha : strValue = .USSection.Alpha
          Case enumReportVars.Beta : strValue = .USSection.Beta
          Case enumReportVars.EPrime : strValue = .USSection.EPrime
          Case enumReportVars.Ai1 : strValue = .Ai(1)
          Case enumReportVars.Ai2 : strValue = .Ai(2)
          Case enumReportVars.Ai3 : strValue = .Ai(3)
          Case enumReportVars.Ai4 : strValue = .Ai(4)
          ' Vk and RHS are 1-based and share one order: CBOD, CBOD2, DoDef, NBOD, Salinity,
          ' Chloride, NH3, Substance. Cpl uses its own order of CBOD, CBOD2, NBOD, SOD, NPR.
          Case enumReportVars.Vk_CBOD : strValue = .Vk(1)
          Case enumReportVars.Vk_CBOD2 : strValue = .Vk(2)
          Case enumReportVars.Vk_DoDef : strValue = .Vk(3)
          Case enumReportVars.Vk_NBOD : strValue = .Vk(4)
          Case enumReportVars.Vk_Salinity : strValue = .Vk(5)
          Case enumReportVars.Vk_Chloride : strValue = .Vk(6)
          Case enumReportVars.Vk_NH3 : strValue = .Vk(7)
          Case enumReportVars.Vk_Substance : strValue = .Vk(8)
          Case enumReportVars.Cpl_CBOD : strValue = .Cpl(1)
          Case enumReportVars.Cpl_CBOD2 : strValue = .Cpl(2)
          Case enumReportVars.Cpl_NBOD : strValue = .Cpl(3)
          Case enumReportVars.Cpl_SOD : strValue = .Cpl(4)
          Case enumReportVars.Cpl_NPR : strValue = .Cpl(5)
          Case enumReportVars.Vks : strValue = .Vks
          Case enumReportVars.RHS_CBOD : strValue = .RHS(1)
          Case enumReportVars.RHS_CBOD2 : strValue = .RHS(2)
          Case enumReportVars.RHS_DoDef : strValue = .RHS(3)
          Case enumReportVars.RHS_NBOD : strValue = .RHS(4)
          Case enumReportVars.RHS_Salinity : strValue = .RHS(5)
          Case enumReportVars.RHS_Chloride : strValue = .RHS(6)
          Case enumReportVars.RHS_NH3 : strValue = .RHS(7)
          Case enumReportVars.RHS_Substance : strValue = .RHS(8)
          ' Both ratios divide by a concentration that may be zero.
          Case enumReportVars.ResTimeCBOD : strValue = .DoDef / .CBOD
          Case enumReportVars.ResTimeConserv : strValue = .DoDef / .Substance
          Case Else : strValue = Dashes
        End Select
      End With

      ' Only numeric text gets rounded; names, "Yes", "DsBdy" and Dashes pass through as they are.
      If IsNumeric(strValue) Then
        ' Round-trip format with the invariant culture writes every digit with "." as the
        ' separator, which Val below reads no matter what the current culture is.
        strValue = CDbl(strValue).ToString("R", System.Globalization.CultureInfo.InvariantCulture)
        Select Case VarNum
          ' Select Case takes the first match, so Length and Volume land here with three decimals,
          ' even though they are also listed in the no-decimal case below.
          Case enumReportVars.Length, enumReportVars.Volume, enumReportVars.Area, enumReportVars.Dispersion, enumReportVars.Depth, enumReportVars.SumFlow, enumReportVars.DepthUsed, enumReportVars.SumArea, enumReportVars.MarshFlowFactor, enumReportVars.Velocity, enumReportVars.Alpha, enumReportVars.Beta 'Three decimals
            strValue = String.Format("{0:0.000}", Val(strValue))
          Case enumReportVars.SegmentNum, enumReportVars.DSSeg_or_Bndry
            ' Segment numbers are printed without rounding, e.g. "12".
            strValue = String.Format("{0}", Val(strValue))
          Case enumReportVars.Length, enumReportVars.Volume, enumReportVars.Chloride, enumReportVars.Salinity,
           enumReportVars.DoStd, enumReportVars.DoStdNatural, enumReportVars.CCC, enumReportVars.CMC, enumReportVars.NH3Violation, enumReportVars.Width 'No decimals
            ' Whole numbers, e.g. a CCC of 1.37 shows as "1".
            strValue = String.Format("{0:0}", Val(strValue))
          Case enumReportVars.Temp, enumReportVars.TempInput, enumReportVars.DoPctSat, enumReportVars.SalinityPPT, enumReportVars.Vks 'One decimal
            strValue = String.Format("{0:0.0}", Val(strValue))
          ' Any other numeric variable gets two decimals, e.g. 0.4567 becomes "0.46".
          Case Else 'Two decimals
            strValue = String.Format("{0:0.00}", Val(strValue))
        End Select
      End If

      GetReportVar = strValue

    Catch ex As Exception
      ' An error reading any field is reported through ErrorMsg with an empty context, and the
      ' cell comes back blank.
      ErrorMsg("", ex)
      GetReportVar = ""
    End Try

  End Function

End Class
