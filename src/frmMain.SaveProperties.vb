' Copies the values in the property grid back into the project data for the item at the given
' selector index, then rebuilds the branch view and redraws the network diagram. The selector text
' picks one of three layouts: project-wide settings ("General Info"), one branch's headwater
' conditions ("Branch n"), or one segment's geometry, rates, marsh inflows and calibration data
' ("Segment n"), where n is parsed from the text after the prefix. Each GetPropRow call names a
' grid row by its label and group heading and passes the project field for that row, so the labels
' and headings here must match the ones the grid was filled with. The index argument, not the
' current selection, decides which item receives the values, while the redraw at the end follows
' the current selection.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' LastSelectedIndex is a position in cboSegmentProp.Items and must be valid there, because the
    ''' item at that position decides which branch below runs. If the item text matches none of the
    ''' three prefixes, no values are read, but the branch view and the diagram are still refreshed.
    ''' </summary>
    Private Sub SaveProperties(ByVal LastSelectedIndex As Integer)
        ' A pending cell edit is finished before any row is read. A False result ends the method
        ' early, so nothing is saved and neither the branch view nor the diagram is refreshed.
        If Not fgSegmentProp.FinishEditing(False) Then Exit Sub
        ' While SkipSave is set, the whole method is skipped, including the redraw at the end.
        If SkipSave Then Exit Sub
        With fgSegmentProp
            ' The Like pattern with a trailing * matches any text that begins with "General Info",
            ' so a suffix after that prefix still selects this layout.
            If cboSegmentProp.Items(LastSelectedIndex) Like "General Info*" Then
                With ThisProject.ProjectData
                    ' Rows whose fourth argument is True are the free-text fields: names,
                    ' descriptions and comments. Numeric, flag and choice rows pass False.
                    fgSegmentProp.GetPropRow("Project Name", .Name, Nothing, True, "")
                    ' The four description lines map to positions 0 through 3 of Description, in
                    ' label order.
                    fgSegmentProp.GetPropRow("Description 1", .Description(0), Nothing, True, "")
                    fgSegmentProp.GetPropRow("Description 2", .Description(1), Nothing, True, "")
                    fgSegmentProp.GetPropRow("Description 3", .Description(2), Nothing, True, "")
                    fgSegmentProp.GetPropRow("Description 4", .Description(3), Nothing, True, "")
                    fgSegmentProp.GetPropRow("Comments", .Comments, Nothing, True, "")
                    ' The yes/no rows that follow each map to one flag field. The row labelled
                    ' "Include Ammonia?" writes to ToxicFlag.
                    fgSegmentProp.GetPropRow("Include CBOD2?", .CBOD2Flag, Nothing, False, "")
                    fgSegmentProp.GetPropRow("Include Sediment Oxygen Demand?", .SODFlag, Nothing, False, "")
                    fgSegmentProp.GetPropRow("Include Net Photosynthesis/Respiration?", .NetPRFlag, Nothing, False, "")
                    fgSegmentProp.GetPropRow("Include Ammonia?", .ToxicFlag, Nothing, False, "")
                    fgSegmentProp.GetPropRow("Include Chloride?", .ChlorideFlag, Nothing, False, "")
                    ' Choice rows pass a description list from clsProject as the third argument,
                    ' and plain value rows pass Nothing. The rows for DO saturation, salinity
                    ' conversion type and DO standard type follow this pattern.
                    fgSegmentProp.GetPropRow("DO Saturation Equation", .DOSatEqn, clsProject.DOSatEqnDesc, False, "")
                    fgSegmentProp.GetPropRow("DO Saturation Basis", .DOSatBasis, clsProject.DOSatBasisDesc, False, "")
                    fgSegmentProp.GetPropRow("Salinity/Chloride Conversion", .SalConv.SalConvType, clsProject.SalConvDesc, False, "")
                    fgSegmentProp.GetPropRow("Salinity/Chloride Coefficient", .SalConv.Coefficient, Nothing, False, "")
                    fgSegmentProp.GetPropRow("Salinity/Chloride Exponent", .SalConv.Exponent, Nothing, False, "")
                    fgSegmentProp.GetPropRow("DO Standard", .DOStd.DOStdType, clsProject.DOStdDesc, False, "")
                    fgSegmentProp.GetPropRow("Minimum DO (mg/L)", .DOStd.MinDO, Nothing, False, "")
                    fgSegmentProp.GetPropRow("Natural DO Percentage", .DOStd.NaturalMult, Nothing, False, "")
                    ' The river mile is stored on the downstream boundary, DSBoundary.RMile,
                    ' although it is listed among the general settings.
                    fgSegmentProp.GetPropRow("River Mile (mi)", .DSBoundary.RMile, Nothing, False, "")
                    fgSegmentProp.GetPropRow("Included?", .Substance.Flag, Nothing, False, "")
                    fgSegmentProp.GetPropRow("Name", .Substance.Name, Nothing, True, "")
                    fgSegmentProp.GetPropRow("Rainfall Intensity (in/day)", .RainfallIntensity, Nothing, False, "")
                    ' Land uses are addressed at positions 1 through 4 of LandUse, not from 0. X =
                    ' 2, for example, reads the rows "Land Use 2 Name" and "Land Use 2 Runoff
                    ' Coefficient".
                    For X As Integer = 1 To 4
                        fgSegmentProp.GetPropRow("Land Use " & X & " Name", .LandUse(X).Name, Nothing, True, "")
                        fgSegmentProp.GetPropRow("Land Use " & X & " Runoff Coefficient", .LandUse(X).RunoffCoef, Nothing, False, "")
                    Next
                    With .Theta
                        ' Labels such as "CBODu" occur under several group headings ("Rate
                        ' Thetas", "Headwater/Marsh Flow & Loads", "Kinetic Rate Factors"). The
                        ' fifth argument is what tells these rows apart, so it has to match the
                        ' heading used when the grid was loaded.
                        fgSegmentProp.GetPropRow("CBODu", .K1d, Nothing, False, "Rate Thetas")
                        fgSegmentProp.GetPropRow("CBODu2", .KCBOD2, Nothing, False, "Rate Thetas")
                        fgSegmentProp.GetPropRow("NBODu", .K3d, Nothing, False, "Rate Thetas")
                        fgSegmentProp.GetPropRow("Reaeration", .K2, Nothing, False, "Rate Thetas")
                        fgSegmentProp.GetPropRow("SOD", .Ksod, Nothing, False, "Rate Thetas")
                        fgSegmentProp.GetPropRow("Net P/R", .Kpr, Nothing, False, "Rate Thetas")
                        fgSegmentProp.GetPropRow("TNH3", .Knh3, Nothing, False, "Rate Thetas")
                        fgSegmentProp.GetPropRow("Arb. Substance", .Ksubstance, Nothing, False, "Rate Thetas")
                    End With
                    With .ScaleFactor
                        ' The ScaleFactor rows use the same headings as the Theta rows where they
                        ' overlap, but they write to a different record, so a row under "Kinetic
                        ' Rate Factors" updates ScaleFactor and not Theta.
                        fgSegmentProp.GetPropRow("Section Area", .Area, Nothing, False, "Geometry")
                        fgSegmentProp.GetPropRow("Dispersion", .Dispersion, Nothing, False, "Geometry")
                        fgSegmentProp.GetPropRow("Segment Length", .Length, Nothing, False, "Geometry")
                        fgSegmentProp.GetPropRow("Volume", .Volume, Nothing, False, "Geometry")
                        fgSegmentProp.GetPropRow("Depth", .Depth, Nothing, False, "Geometry")
                        fgSegmentProp.GetPropRow("Water Temp (+/- °C)", .Temp, Nothing, False, "Instream Water Quality")
                        fgSegmentProp.GetPropRow("pH", .pH, Nothing, False, "Instream Water Quality")
                        ' The scale factor for headwater flow is held in a nested Flow record,
                        ' just as the actual boundary flows are.
                        fgSegmentProp.GetPropRow("Fixed Flow", .Flow.Flow, Nothing, False, "Headwater/Marsh Flow & Loads")
                        fgSegmentProp.GetPropRow("Drainage Area", .Flow.DrainageArea, Nothing, False, "Headwater/Marsh Flow & Loads")
                        fgSegmentProp.GetPropRow("Stream Yield", .Flow.Factor, Nothing, False, "Headwater/Marsh Flow & Loads")
                        fgSegmentProp.GetPropRow("CBODu", .CBOD, Nothing, False, "Headwater/Marsh Flow & Loads")
                        fgSegmentProp.GetPropRow("CBODu2", .CBOD2, Nothing, False, "Headwater/Marsh Flow & Loads")
                        fgSegmentProp.GetPropRow("NBODu", .NBOD, Nothing, False, "Headwater/Marsh Flow & Loads")
                        fgSegmentProp.GetPropRow("DO Deficit", .DODef, Nothing, False, "Headwater/Marsh Flow & Loads")
                        fgSegmentProp.GetPropRow("Salinity", .Salinity, Nothing, False, "Headwater/Marsh Flow & Loads")
                        fgSegmentProp.GetPropRow("Chloride", .Chloride, Nothing, False, "Headwater/Marsh Flow & Loads")
                        fgSegmentProp.GetPropRow("TNH3", .NH3, Nothing, False, "Headwater/Marsh Flow & Loads")
                        fgSegmentProp.GetPropRow("Arb. Substance", .Substance, Nothing, False, "Headwater/Marsh Flow & Loads")
                        fgSegmentProp.GetPropRow("CBODu", .K1d, Nothing, False, "Kinetic Rate Factors")
                        fgSegmentProp.GetPropRow("CBODu2", .Kcbod2, Nothing, False, "Kinetic Rate Factors")
                        fgSegmentProp.GetPropRow("NBODu", .K3d, Nothing, False, "Kinetic Rate Factors")
                        fgSegmentProp.GetPropRow("Reaeration", .K2, Nothing, False, "Kinetic Rate Factors")
                        fgSegmentProp.GetPropRow("Net P/R", .Kpr, Nothing, False, "Kinetic Rate Factors")
                        fgSegmentProp.GetPropRow("SOD", .Ksod, Nothing, False, "Kinetic Rate Factors")
                        fgSegmentProp.GetPropRow("TNH3", .KNH3, Nothing, False, "Kinetic Rate Factors")
                        fgSegmentProp.GetPropRow("Arb. Substance", .KSubstance, Nothing, False, "Kinetic Rate Factors")
                    End With
                End With
            ElseIf cboSegmentProp.Items(LastSelectedIndex) Like "Branch*" Then
                ' "Branch" has six characters, so Substring(6) keeps what follows it. For "Branch
                ' 3" that is " 3", which Val turns into 3, and that selects Branch(3).
                With ThisProject.ProjectData.Branch(Val(cboSegmentProp.Items(LastSelectedIndex).Substring(6)))
                    fgSegmentProp.GetPropRow("Branch Name", .Name, Nothing, True, "")
                    fgSegmentProp.GetPropRow("DS Segment @ Confluence", .DSConfluenceSegment, Nothing, False, "")
                    With .USBoundary
                        ' Flow Option is a choice row that uses clsProject.FlowDesc. The three
                        ' rows after it hold the inputs for fixed flow, drainage area and runoff
                        ' factor.
                        fgSegmentProp.GetPropRow("Flow Option", .Flow.FlowType, clsProject.FlowDesc, False, "Headwater Conditions")
                        fgSegmentProp.GetPropRow("Fixed Flow (cfs)", .Flow.Flow, Nothing, False, "Headwater Conditions")
                        fgSegmentProp.GetPropRow("HW Dr. Area (sq mi)", .Flow.DrainageArea, Nothing, False, "Headwater Conditions")
                        fgSegmentProp.GetPropRow("Runoff Factor (cfs/sq mi)", .Flow.Factor, Nothing, False, "Headwater Conditions")
                        fgSegmentProp.GetPropRow("DO Deficit (lb/day)", .DODef, Nothing, False, "Headwater Conditions")
                        fgSegmentProp.GetPropRow("CBODu (lb/day)", .CBOD, Nothing, False, "Headwater Conditions")
                        fgSegmentProp.GetPropRow("CBODu2 (lb/day)", .CBOD2, Nothing, False, "Headwater Conditions")
                        fgSegmentProp.GetPropRow("NBODu (lb/day)", .NBOD, Nothing, False, "Headwater Conditions")
                        fgSegmentProp.GetPropRow("Total Ammonia (lb/day)", .NH3, Nothing, False, "Headwater Conditions")
                        fgSegmentProp.GetPropRow("Salinity (lb/day)", .Salinity, Nothing, False, "Headwater Conditions")
                        fgSegmentProp.GetPropRow("Chloride (lb/day)", .Chloride, Nothing, False, "Headwater Conditions")
                        ' This label is built from the substance name currently stored in the
                        ' project, so it matches only if the grid was filled using that same name.
                        fgSegmentProp.GetPropRow(ThisProject.ProjectData.Substance.Name & " (lb/day)", .Substance, Nothing, False, "Headwater Conditions")
                    End With
                End With
            ElseIf cboSegmentProp.Items(LastSelectedIndex) Like "Segment*" Then
                ' "Segment" has seven characters, so for "Segment 12" Substring(7) gives " 12",
                ' and Val turns it into 12, which selects Segment(12).
                With ThisProject.ProjectData.Segment(Val(cboSegmentProp.Items(LastSelectedIndex).Substring(7)))
                    ' The segment name is stored on its upstream section record, USSection.Name,
                    ' not directly on the segment.
                    fgSegmentProp.GetPropRow("Segment Name", .USSection.Name, Nothing, True, "")

                    'stream geometry
                    fgSegmentProp.GetPropRow("Segment Length (ft)", .Length, Nothing, False, "Stream Geometry")
                    ' "Depth (ft)" and "Water Temp (°C)" appear again under "Observed Calibration
                    ' Data". Only the group heading keeps those rows apart from these ones.
                    fgSegmentProp.GetPropRow("Volume (mg)", .Volume, Nothing, False, "Stream Geometry")
                    fgSegmentProp.GetPropRow("Depth (ft)", .Depth, Nothing, False, "Stream Geometry")
                    fgSegmentProp.GetPropRow("US Section Area (1000 sf)", .USSection.Area, Nothing, False, "Stream Geometry")
                    fgSegmentProp.GetPropRow("US Section Dispersion (sq mi/day)", .USSection.Dispersion, Nothing, False, "Stream Geometry")

                    'instream water quality
                    fgSegmentProp.GetPropRow("Water Temp (°C)", .Temp, Nothing, False, "Instream Water Quality")
                    fgSegmentProp.GetPropRow("pH (Std Units)", .pH, Nothing, False, "Instream Water Quality")
                    ' SOD and net P/R rates are filled from the "Instream Water Quality" group
                    ' here, whereas the General Info layout files its SOD and Net P/R rows under
                    ' the rate headings.
                    fgSegmentProp.GetPropRow("SOD (g/m2/day)", .KSOD, Nothing, False, "Instream Water Quality")
                    fgSegmentProp.GetPropRow("Net P/R (mg/L/day)", .KPR, Nothing, False, "Instream Water Quality")

                    'kinetic rate factors
                    fgSegmentProp.GetPropRow("CBODu (1/day)", .K1d, Nothing, False, "BOD, Ammonia, and Substance Decay at 20°C")
                    fgSegmentProp.GetPropRow("CBODu2 (1/day)", .KCBOD2, Nothing, False, "BOD, Ammonia, and Substance Decay at 20°C")
                    fgSegmentProp.GetPropRow("NBODu (1/day)", .K3d, Nothing, False, "BOD, Ammonia, and Substance Decay at 20°C")
                    fgSegmentProp.GetPropRow("TNH3 (1/day)", .KNH3, Nothing, False, "BOD, Ammonia, and Substance Decay at 20°C")
                    fgSegmentProp.GetPropRow(ThisProject.ProjectData.Substance.Name & " (1/day)", .KSubstance, Nothing, False, "BOD, Ammonia, and Substance Decay at 20°C")
                    fgSegmentProp.GetPropRow("Reaeration (1/day)", .K2, Nothing, False, "BOD, Ammonia, and Substance Decay at 20°C")

                    'marsh freshwater flows
                    With .Trib.Flow
                        ' Marsh inflow uses the same flow description list as the branch headwater
                        ' flow option.
                        fgSegmentProp.GetPropRow("Marsh Inflow Option", .FlowType, clsProject.FlowDesc, False, "Marsh Freshwater Flows")
                        fgSegmentProp.GetPropRow("Fixed Flow (cfs)", .Flow, Nothing, False, "Marsh Freshwater Flows")
                        fgSegmentProp.GetPropRow("Drainage Area (sq mi)", .DrainageArea, Nothing, False, "Marsh Freshwater Flows")
                        fgSegmentProp.GetPropRow("Stream Yield (cfs/sq mi)", .Factor, Nothing, False, "Marsh Freshwater Flows")
                        ' The land-use percentage rows are labelled with the project's land-use
                        ' names plus " (%)" and pass an empty group heading. They are matched by
                        ' label alone, and renaming a land use changes which label is looked up.
                        For X As Integer = 1 To 4
                            fgSegmentProp.GetPropRow(ThisProject.ProjectData.LandUse(X).Name & " (%)", .LandUsePct(X), Nothing, False, "")
                        Next
                    End With

                    'marsh water quality 
                    With .Trib
                        ' Marsh loads come from the segment's Trib record itself, while the rows
                        ' just above come from its nested Flow record.
                        fgSegmentProp.GetPropRow("CBODu (lb/day)", .CBOD, Nothing, False, "Marsh Water Quality")
                        fgSegmentProp.GetPropRow("CBODu2 (lb/day)", .CBOD2, Nothing, False, "Marsh Water Quality")
                        fgSegmentProp.GetPropRow("NBODu (lb/day)", .NBOD, Nothing, False, "Marsh Water Quality")
                        fgSegmentProp.GetPropRow("DO Deficit (lg/day)", .DODef, Nothing, False, "Marsh Water Quality")
                        fgSegmentProp.GetPropRow("Salinity (lb/day)", .Salinity, Nothing, False, "Marsh Water Quality")
                        fgSegmentProp.GetPropRow("Chloride (lb/day)", .Chloride, Nothing, False, "Marsh Water Quality")
                        fgSegmentProp.GetPropRow("TNH3 (lb/day)", .NH3, Nothing, False, "Marsh Water Quality")
                        fgSegmentProp.GetPropRow(ThisProject.ProjectData.Substance.Name & " (lb/day)", .Substance, Nothing, False, "Marsh Water Quality")
                    End With

                    'observed calibration data
                    fgSegmentProp.GetPropRow("DO (mg/L)", .Calibration.DOx, Nothing, False, "Observed Calibration Data")
                    fgSegmentProp.GetPropRow("CBODu (mg/L)", .Calibration.CBOD, Nothing, False, "Observed Calibration Data")
                    fgSegmentProp.GetPropRow("CBODu2 (mg/L)", .Calibration.CBOD2, Nothing, False, "Observed Calibration Data")
                    fgSegmentProp.GetPropRow("NBODu (mg/L)", .Calibration.NBOD, Nothing, False, "Observed Calibration Data")
                    fgSegmentProp.GetPropRow("Salinity (mg/L)", .Calibration.Salinity, Nothing, False, "Observed Calibration Data")
                    fgSegmentProp.GetPropRow("Chloride (mg/L)", .Calibration.Chloride, Nothing, False, "Observed Calibration Data")
                    fgSegmentProp.GetPropRow("TNH3 (mg/L)", .Calibration.NH3, Nothing, False, "Observed Calibration Data")
                    fgSegmentProp.GetPropRow(ThisProject.ProjectData.Substance.Name & " (mg/L)", .Calibration.Substance, Nothing, False, "Observed Calibration Data")
                    fgSegmentProp.GetPropRow("Depth (ft)", .Calibration.Depth, Nothing, False, "Observed Calibration Data")
                    fgSegmentProp.GetPropRow("Water Temp (°C)", .Calibration.Temp, Nothing, False, "Observed Calibration Data")

                    ' The per-segment DO standard is read with an empty group heading, so it is
                    ' matched by label alone.
                    fgSegmentProp.GetPropRow("DO Standard (mg/L)", .DoStd.MinDO, Nothing, False, "")

                End With
            End If

            ' LoadBranch runs after the project data has been updated, so whatever it builds
            ' reflects the values just saved.
            LoadBranch()
            ' The highlight arguments come from the current selector text, not from
            ' LastSelectedIndex. With "Branch 2" selected, for example, the call passes branch 2
            ' and segment 0, and a selection that matches neither prefix passes 0 for both.
            ThisProject.DrawNetwork(picNetwork, vsNetwork, chkSegmentName.Checked, IIf(cboSegmentProp.Text Like "Branch*", Val(cboSegmentProp.Text.Substring(6)), 0), IIf(cboSegmentProp.Text Like "Segment*", Val(cboSegmentProp.Text.Substring(7)), 0))
        End With
    End Sub

End Class
