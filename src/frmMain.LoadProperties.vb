' Fills the fgSegmentProp property grid with the data of the item chosen in cboSegmentProp:
' project-wide general settings, one branch, or one segment, all read from
' ThisProject.ProjectData. LoadProperties first notes whether the grid's node rows were all
' collapsed. It then appends label and value rows through AddPropRow, picking the branch or
' segment by the number that follows the prefix in the combo text. Finally it resets every node's
' collapse state and the current cell, keeping the grid hidden for the whole rebuild.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Drawing.Printing
Imports C1.Win.FlexChart
Imports C1.Win.FlexGrid


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Properties Grid Load"
    ''' <summary>
    ''' The combo text decides which block of rows is added: the "General Info", "Branch" and
    ''' "Segment" prefixes are tested in that order, and text matching none of them adds no rows but
    ''' still runs the collapse reset and cell selection at the end.
    ''' </summary>
    Private Sub LoadProperties()

        ' Reused for three jobs in turn: scanning grid rows, holding the selected branch or
        ' segment number, and scanning rows again for the collapse reset.
        Dim i As Integer
        ' Used only for the land-use loop in the segment block, where i is still holding the
        ' selected segment number.
        Dim j As Integer
        Dim AllCollapsed As Boolean

        ' A SelectedIndex of -1 means nothing is chosen, so the method returns before hiding the
        ' grid and the grid keeps its current contents and visibility.
        If (cboSegmentProp.SelectedIndex = -1) Then Return

        With fgSegmentProp
            Me.fgSegmentProp.Visible = False
            ' True only when every existing node row is collapsed, or when the grid has no node
            ' rows at all. It is later assigned straight to Collapsed, so a grid with any open node
            ' rebuilds with its top-level sections open. An empty grid rebuilds with them collapsed.
            AllCollapsed = True
            For i = 0 To Me.fgSegmentProp.Rows.Count - 1
                If Me.fgSegmentProp.Rows(i).IsNode Then
                    If Not Me.fgSegmentProp.Rows(i).Node.Collapsed Then
                        AllCollapsed = False
                        ' A single open node is enough to settle the result, so the scan stops at
                        ' the first one.
                        Exit For
                    End If
                End If
            Next i
        End With

        ' Like does a wildcard match, so any text that starts with "General Info" selects this
        ' block whatever follows it.
        If (cboSegmentProp.Text Like "General Info*") Then
            With ThisProject.ProjectData
                ' Counts such as the branch and segment totals, and in the other blocks the branch
                ' type, upstream segment and river mile, pass True as the sixth argument, while
                ' editable settings leave it out.
                Me.fgSegmentProp.AddPropRow("General", , True, , True)
                Me.fgSegmentProp.AddPropRow("Project Name", .Name)
                ' Description is read at indexes 0 to 3, whereas LandUse further down is read at
                ' indexes 1 to 4.
                Me.fgSegmentProp.AddPropRow("Description 1", .Description(0))
                Me.fgSegmentProp.AddPropRow("Description 2", .Description(1))
                Me.fgSegmentProp.AddPropRow("Description 3", .Description(2))
                Me.fgSegmentProp.AddPropRow("Description 4", .Description(3))
                Me.fgSegmentProp.AddPropRow("Comments", .Comments)
                Me.fgSegmentProp.AddPropRow("Number of Branches", .NumBranches, , , , True)
                Me.fgSegmentProp.AddPropRow("Number of Segments", .NumSegments, , , , True)
                Me.fgSegmentProp.AddPropRow("Program Switches", , True)
                Me.fgSegmentProp.AddPropRow("Include CBOD2?", YesNo(.CBOD2Flag))
                Me.fgSegmentProp.AddPropRow("Include Sediment Oxygen Demand?", YesNo(.SODFlag))
                Me.fgSegmentProp.AddPropRow("Include Net Photosynthesis/Respiration?", YesNo(.NetPRFlag))
                Me.fgSegmentProp.AddPropRow("Include Ammonia?", .ToxicFlag)
                Me.fgSegmentProp.AddPropRow("Include Chloride?", YesNo(.ChlorideFlag))
                ' The stored equation, basis, conversion and standard codes are shown as text
                ' through the clsProject description functions rather than as raw numbers.
                Me.fgSegmentProp.AddPropRow("DO Saturation Equation", clsProject.DOSatEqnDesc(.DOSatEqn))
                Me.fgSegmentProp.AddPropRow("DO Saturation Basis", clsProject.DOSatBasisDesc(.DOSatBasis))
                Me.fgSegmentProp.AddPropRow("Salinity/Chloride Conversion", clsProject.SalConvDesc(.SalConv.SalConvType))
                Me.fgSegmentProp.AddPropRow("Salinity/Chloride Coefficient", .SalConv.Coefficient)
                Me.fgSegmentProp.AddPropRow("Salinity/Chloride Exponent", .SalConv.Exponent)
                Me.fgSegmentProp.AddPropRow("DO Standard", clsProject.DOStdDesc(.DOStd.DOStdType))
                Me.fgSegmentProp.AddPropRow("Minimum DO (mg/L)", .DOStd.MinDO)
                Me.fgSegmentProp.AddPropRow("Natural DO Percentage", .DOStd.NaturalMult)
                Me.fgSegmentProp.AddPropRow("River Mile (mi)", .DSBoundary.RMile)
                Me.fgSegmentProp.AddPropRow("Arb. Substance", , True, 1)
                Me.fgSegmentProp.AddPropRow("Included?", YesNo(.Substance.Flag))
                Me.fgSegmentProp.AddPropRow("Name", .Substance.Name)
                Me.fgSegmentProp.AddPropRow("Land Use", , True, 1)
                Me.fgSegmentProp.AddPropRow("Rainfall Intensity (in/day)", .RainfallIntensity)
                ' Adds two rows per land use, a name and a runoff coefficient, giving eight rows
                ' for indexes 1 to 4.
                For i = 1 To 4
                    Me.fgSegmentProp.AddPropRow("Land Use " & CStr(i) & " Name", .LandUse(i).Name)
                    Me.fgSegmentProp.AddPropRow("Land Use " & CStr(i) & " Runoff Coefficient", .LandUse(i).RunoffCoef)
                Next i
                Me.fgSegmentProp.AddPropRow("Rate Thetas", , True)
                ' Members inside this inner With belong to .Theta, not to ProjectData, so for
                ' example ".K2" here is the reaeration theta.
                With .Theta
                    Me.fgSegmentProp.AddPropRow("CBODu", .K1d)
                    Me.fgSegmentProp.AddPropRow("CBODu2", .Kcbod2)
                    Me.fgSegmentProp.AddPropRow("NBODu", .K3d)
                    Me.fgSegmentProp.AddPropRow("Reaeration", .K2)
                    Me.fgSegmentProp.AddPropRow("SOD", .Ksod)
                    Me.fgSegmentProp.AddPropRow("Net P/R", .Kpr)
                    Me.fgSegmentProp.AddPropRow("TNH3", .Knh3)
                    Me.fgSegmentProp.AddPropRow("Arb. Substance", .Ksubstance)
                End With
                Me.fgSegmentProp.AddPropRow("Scale Factors", , True)
                ' Several labels such as "CBODu" and "TNH3" appear under both the headwater loads
                ' subsection and the kinetic rate subsection, but they read different ScaleFactor
                ' members, for example .CBOD versus .K1d.
                With .ScaleFactor
                    Me.fgSegmentProp.AddPropRow("Geometry", , True, 1)
                    Me.fgSegmentProp.AddPropRow("Section Area", .Area)
                    Me.fgSegmentProp.AddPropRow("Dispersion", .Dispersion)
                    Me.fgSegmentProp.AddPropRow("Segment Length", .Length)
                    Me.fgSegmentProp.AddPropRow("Volume", .Volume)
                    Me.fgSegmentProp.AddPropRow("Depth", .Depth)
                    Me.fgSegmentProp.AddPropRow("Instream Water Quality", , True, 1)
                    Me.fgSegmentProp.AddPropRow("Water Temp (+/- °C)", .Temp)
                    Me.fgSegmentProp.AddPropRow("pH", .pH)
                    Me.fgSegmentProp.AddPropRow("Headwater/Marsh Flow & Loads", , True, 1)
                    Me.fgSegmentProp.AddPropRow("Fixed Flow", .Flow.Flow)
                    Me.fgSegmentProp.AddPropRow("Drainage Area", .Flow.DrainageArea)
                    Me.fgSegmentProp.AddPropRow("Stream Yield", .Flow.Factor)
                    Me.fgSegmentProp.AddPropRow("CBODu", .CBOD)
                    Me.fgSegmentProp.AddPropRow("CBODu2", .CBOD2)
                    Me.fgSegmentProp.AddPropRow("NBODu", .NBOD)
                    Me.fgSegmentProp.AddPropRow("DO Deficit", .DODef)
                    Me.fgSegmentProp.AddPropRow("Salinity", .Salinity)
                    Me.fgSegmentProp.AddPropRow("Chloride", .Chloride)
                    Me.fgSegmentProp.AddPropRow("TNH3", .NH3)
                    Me.fgSegmentProp.AddPropRow("Arb. Substance", .Substance)
                    Me.fgSegmentProp.AddPropRow("Kinetic Rate Factors", , True, 1)
                    Me.fgSegmentProp.AddPropRow("CBODu", .K1d)
                    Me.fgSegmentProp.AddPropRow("CBODu2", .Kcbod2)
                    Me.fgSegmentProp.AddPropRow("NBODu", .K3d)
                    Me.fgSegmentProp.AddPropRow("Reaeration", .K2)
                    Me.fgSegmentProp.AddPropRow("Net P/R", .Kpr)
                    Me.fgSegmentProp.AddPropRow("SOD", .Ksod)
                    Me.fgSegmentProp.AddPropRow("TNH3", .KNH3)
                    Me.fgSegmentProp.AddPropRow("Arb. Substance", .KSubstance)
                End With
            End With
        ElseIf (cboSegmentProp.Text Like "Branch*") Then
            ' The text after the six-character "Branch" prefix is parsed with Val, which skips
            ' leading spaces and stops at the first non-numeric character. For example, "Branch 3"
            ' leaves " 3", which gives 3 and is stored in i.
            i = Val(cboSegmentProp.Text.Substring(6))
            ' The parsed number is used directly as the index into Branch, so the combo text must
            ' carry a valid branch number.
            With ThisProject.ProjectData.Branch(i)
                Me.fgSegmentProp.AddPropRow("General", , True, , True)
                Me.fgSegmentProp.AddPropRow("Branch Name", .Name)
                Me.fgSegmentProp.AddPropRow("Branch Type", clsProject.BranchDesc(.BranchType), , , , True)
                Me.fgSegmentProp.AddPropRow("Number of Segments", .NumSegments, , , , True)
                Me.fgSegmentProp.AddPropRow("Connections", , True)
                Me.fgSegmentProp.AddPropRow("US Segment @ Headwater", .USSegment, , , , True)
                Me.fgSegmentProp.AddPropRow("DS Segment @ Confluence", .DSConfluenceSegment)
                Me.fgSegmentProp.AddPropRow("Headwater Conditions", , True)
                With .USBoundary
                    Me.fgSegmentProp.AddPropRow("Flow Option", clsProject.FlowDesc(.Flow.FlowType))
                    Me.fgSegmentProp.AddPropRow("Fixed Flow (cfs)", .Flow.Flow)
                    Me.fgSegmentProp.AddPropRow("HW Dr. Area (sq mi)", .Flow.DrainageArea)
                    Me.fgSegmentProp.AddPropRow("Runoff Factor (cfs/sq mi)", .Flow.Factor)
                    Me.fgSegmentProp.AddPropRow("DO Deficit (lb/day)", .DODef)
                    Me.fgSegmentProp.AddPropRow("CBODu (lb/day)", .CBOD)
                    Me.fgSegmentProp.AddPropRow("CBODu2 (lb/day)", .CBOD2)
                    Me.fgSegmentProp.AddPropRow("NBODu (lb/day)", .NBOD)
                    Me.fgSegmentProp.AddPropRow("Total Ammonia (lb/day)", .NH3)
                    Me.fgSegmentProp.AddPropRow("Salinity (lb/day)", .Salinity)
                    Me.fgSegmentProp.AddPropRow("Chloride (lb/day)", .Chloride)
                    ' This label is built from the project's arbitrary-substance name, so renaming
                    ' the substance in General Info changes this row's label the next time the
                    ' grid is loaded.
                    Me.fgSegmentProp.AddPropRow(ThisProject.ProjectData.Substance.Name & " (lb/day)", .Substance)
                    Me.fgSegmentProp.AddPropRow("River Mile", .RMile, , , , True)
                End With
            End With
        ElseIf (cboSegmentProp.Text Like "Segment*") Then
            ' Same parsing as for branches but past the seven-character "Segment" prefix. For
            ' example, "Segment 12" leaves " 12", which gives 12.
            i = Val(cboSegmentProp.Text.Substring(7))
            With ThisProject.ProjectData.Segment(i)
                Me.fgSegmentProp.AddPropRow("General", , True, , True)
                Me.fgSegmentProp.AddPropRow("Segment Name", .USSection.Name)
                ' The owning branch's name is found by passing the segment number to
                ' ThisProject.CalcBN and indexing Branch with the result.
                Me.fgSegmentProp.AddPropRow("Branch", ThisProject.ProjectData.Branch(ThisProject.CalcBN(i)).Name, , , , True)
                Me.fgSegmentProp.AddPropRow("US Segment", .USSegment, , , , True)
                Me.fgSegmentProp.AddPropRow("DS Segment", .DSSegment, , , , True)
                Me.fgSegmentProp.AddPropRow("Stream Geometry", , True)
                Me.fgSegmentProp.AddPropRow("Segment Length (ft)", .Length)
                Me.fgSegmentProp.AddPropRow("Volume (mg)", .Volume)
                Me.fgSegmentProp.AddPropRow("Depth (ft)", .Depth)
                Me.fgSegmentProp.AddPropRow("US Section Area (1000 sf)", .USSection.Area)
                Me.fgSegmentProp.AddPropRow("US Section Dispersion (sq mi/day)", .USSection.Dispersion)
                Me.fgSegmentProp.AddPropRow("Instream Water Quality", , True)
                Me.fgSegmentProp.AddPropRow("Water Temp (°C)", .Temp)
                Me.fgSegmentProp.AddPropRow("pH (Std Units)", .pH)
                Me.fgSegmentProp.AddPropRow("SOD (g/m2/day)", .KSOD)
                Me.fgSegmentProp.AddPropRow("Net P/R (mg/L/day)", .KPR)

                Me.fgSegmentProp.AddPropRow("BOD, Ammonia, and Substance Decay at 20°C", , True)
                Me.fgSegmentProp.AddPropRow("CBODu (1/day)", .K1d)
                Me.fgSegmentProp.AddPropRow("CBODu2 (1/day)", .KCBOD2)
                Me.fgSegmentProp.AddPropRow("NBODu (1/day)", .K3d)
                Me.fgSegmentProp.AddPropRow("TNH3 (1/day)", .KNH3)
                ' The substance decay label takes its text from the project's substance name, the
                ' same as the substance rows in the marsh and calibration sections.
                Me.fgSegmentProp.AddPropRow(ThisProject.ProjectData.Substance.Name & " (1/day)", .KSubstance)
                Me.fgSegmentProp.AddPropRow("Reaeration (1/day)", .K2)

                Me.fgSegmentProp.AddPropRow("Marsh Freshwater Flows", , True)
                With .Trib.Flow
                    Me.fgSegmentProp.AddPropRow("Marsh Inflow Option", clsProject.FlowDesc(.FlowType))
                    Me.fgSegmentProp.AddPropRow("Fixed Flow (cfs)", .Flow)
                    Me.fgSegmentProp.AddPropRow("Drainage Area (sq mi)", .DrainageArea)
                    Me.fgSegmentProp.AddPropRow("Stream Yield (cfs/sq mi)", .Factor)
                    ' One percentage row per land use. Each label comes from that land use's
                    ' project-level name, and its value comes from this segment's marsh inflow
                    ' data at the same index.
                    For j = 1 To 4
                        Me.fgSegmentProp.AddPropRow(ThisProject.ProjectData.LandUse(j).Name & " (%)", .LandUsePct(j))
                    Next j
                End With

                Me.fgSegmentProp.AddPropRow("Marsh Water Quality", , True)
                With .Trib
                    Me.fgSegmentProp.AddPropRow("CBODu (lb/day)", .CBOD)
                    Me.fgSegmentProp.AddPropRow("CBODu2 (lb/day)", .CBOD2)
                    Me.fgSegmentProp.AddPropRow("NBODu (lb/day)", .NBOD)
                    Me.fgSegmentProp.AddPropRow("DO Deficit (lg/day)", .DODef)
                    Me.fgSegmentProp.AddPropRow("Salinity (lb/day)", .Salinity)
                    Me.fgSegmentProp.AddPropRow("Chloride (lb/day)", .Chloride)
                    Me.fgSegmentProp.AddPropRow("TNH3 (lb/day)", .NH3)
                    Me.fgSegmentProp.AddPropRow(ThisProject.ProjectData.Substance.Name & " (lb/day)", .Substance)
                End With

                Me.fgSegmentProp.AddPropRow("Observed Calibration Data", , True)
                With .Calibration
                    Me.fgSegmentProp.AddPropRow("DO (mg/L)", .DOx)
                    Me.fgSegmentProp.AddPropRow("CBODu (mg/L)", .CBOD)
                    Me.fgSegmentProp.AddPropRow("CBODu2 (mg/L)", .CBOD2)
                    Me.fgSegmentProp.AddPropRow("NBODu (mg/L)", .NBOD)
                    Me.fgSegmentProp.AddPropRow("Salinity (mg/L)", .Salinity)
                    Me.fgSegmentProp.AddPropRow("Chloride (mg/L)", .Chloride)
                    Me.fgSegmentProp.AddPropRow("TNH3 (mg/L)", .NH3)
                    Me.fgSegmentProp.AddPropRow(ThisProject.ProjectData.Substance.Name & " (mg/L)", .Substance)
                    Me.fgSegmentProp.AddPropRow("Depth (ft)", .Depth)
                    Me.fgSegmentProp.AddPropRow("Water Temp (°C)", .Temp)
                End With

                Me.fgSegmentProp.AddPropRow("DO Standards", , True)
                ' Only the minimum DO is shown per segment. The standard type and natural
                ' percentage appear only in the General Info block.
                With .DoStd
                    Me.fgSegmentProp.AddPropRow("DO Standard (mg/L)", .MinDO)
                End With

            End With
        End If
        ' The collapse reset runs over every node in the grid after the new rows have been added,
        ' not just the rows added in this call.
        With fgSegmentProp
            For i = 0 To .Rows.Count - 1
                If .Rows(i).IsNode Then
                    With .Rows(i).Node
                        ' Top-level sections take the state recorded before the rebuild, so a grid
                        ' the user had fully collapsed stays fully collapsed.
                        If (.Level = 0) Then
                            .Collapsed = AllCollapsed
                        Else
                            ' Nested subsections, such as the geometry and land use groups, always
                            ' start collapsed whatever their earlier state.
                            .Collapsed = True
                        End If
                    End With
                End If
            Next i
            ' Moves the current cell to row 2, column 1, which in each block is the first data row
            ' after the "General" heading.
            .Row = 2
            .Col = 1
        End With

        ' The grid is shown only after the collapse states are final, so it first paints in its
        ' finished layout.
        Me.fgSegmentProp.Visible = True

    End Sub

#End Region

End Class
