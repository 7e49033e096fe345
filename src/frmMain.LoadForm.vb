' Copies the current project's data into the main form's controls: text boxes, check boxes, option
' buttons, combo boxes, FlexGrid tables, a checked list and the file list view. The load runs only
' when the project has a Description array. While it runs, SkipSave is held True and layout is
' suspended; both are restored at the very end. The branch combo is refilled before LoadBranch is
' called. Each grid is sized first and then filled row by row through SetRow with a shared
' rowIndex variable. Missing "other project files" can be pruned from the shared OtherProjectFiles
' array, which marks the project as modified.
Imports C1.Win.FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub LoadForm()
        Dim r, c, Branch As Integer
        With ThisProject.ProjectData
            ' A project without a Description array is treated as not loaded, and the form is left
            ' untouched.
            If Not (.Description Is Nothing) Then
                ' Assigning Text, Checked or SelectedIndex raises the controls' change events.
                ' SkipSave stays True for every assignment below and is cleared only after
                ' ResumeLayout.
                SkipSave = True
                SuspendLayout()

                StatusBarPanelText.Text = .Name
                txtProjName.Text = .Name
                ' Description is read at indexes 0 to 3, so it must hold at least four entries or
                ' this throws.
                txtProjDesc1.Text = .Description(0)
                txtProjDesc2.Text = .Description(1)
                txtProjDesc3.Text = .Description(2)
                txtProjDesc4.Text = .Description(3)
                txtProjComments.Text = .Comments
                chkCBOD2.Checked = .CBOD2Flag
                chkSOD.Checked = .SODFlag
                chkPR.Checked = .NetPRFlag
                chkNH3.Checked = .ToxicFlag
                chkChloride.Checked = .ChlorideFlag
                chkLimitAlpha.Checked = .LimitAlphaFlag
                chkSubst1.Checked = .Substance.Flag
                txtSubst1Name.Text = .Substance.Name
                txtDSRMile.Text = .DSBoundary.RMile

                ' Each option group is set by comparing the stored enum with each button's value.
                ' If the stored value matches none of them, every button in the group ends up
                ' unchecked.
                optDOASCE.Checked = (.DOSatEqn = clsProject.enumDOSatEqn.seASCE)
                optDOAPHA.Checked = (.DOSatEqn = clsProject.enumDOSatEqn.seStdMethods)
                optDOChloride.Checked = (.DOSatBasis = clsProject.enumDOSatBasis.sbChloride)
                optDOSalinity.Checked = (.DOSatBasis = clsProject.enumDOSatBasis.sbSalinity)
                optStdNone.Checked = (.DOStd.DOStdType = clsProject.enumDOStd.doNone)
                optStdFixed.Checked = (.DOStd.DOStdType = clsProject.enumDOStd.doGlobal)
                optStdUser.Checked = (.DOStd.DOStdType = clsProject.enumDOStd.doBySegment)
                optStdNatural.Checked = (.DOStd.DOStdType = clsProject.enumDOStd.doNatural)
                optStdCoastal.Checked = (.DOStd.DOStdType = clsProject.enumDOStd.doCoastal)
                txtMinDO.Text = .DOStd.MinDO
                ' NaturalMult is stored as a fraction and shown as a percentage; for example, 0.9
                ' displays as 90.
                txtPctNat.Text = .DOStd.NaturalMult * 100#
                optSalCustom.Checked = (.SalConv.SalConvType = clsProject.enumSalConv.scSiteSpecific)
                optSalAPHA.Checked = (.SalConv.SalConvType = clsProject.enumSalConv.scStdMethods)
                txtA.Text = .SalConv.Coefficient
                txtB.Text = .SalConv.Exponent
                optNH3Custom.Checked = (.NH3Crit.NH3CritType = clsProject.enumNH3Crit.SiteSpecific)
                optNH3EPA.Checked = (.NH3Crit.NH3CritType = clsProject.enumNH3Crit.EPA)
                txtCCC.Text = .NH3Crit.CCC
                txtCMC.Text = .NH3Crit.CMC

                ' The current branch selection is kept across the reload. Nothing selected (-1)
                ' falls back to index 0, the "(Display All Branches)" entry.
                Branch = cboBranch.SelectedIndex
                If Branch = -1 Then
                    Branch = 0
                End If
                cboBranch.Items.Clear()
                cboBranch.Items.Add("(Display All Branches)")
                ' Entry r of the combo is branch r, so SelectedIndex is the branch number, and 0
                ' means all branches. For example, a branch named Main in position 2 is shown as
                ' "2. Main".
                For r = 1 To .NumBranches
                    cboBranch.Items.Add(CStr(r) & ". " & .Branch(r).Name)
                Next r
                ' This clamps the old index when the project now has fewer branches. For example,
                ' an old index of 5 with 3 branches selects 3, the last branch.
                cboBranch.SelectedIndex = Min(Branch, .NumBranches)
                ' LoadBranch is called after the items are rebuilt and the index is restored, so
                ' it runs against the refreshed list.
                LoadBranch()

                txtRainfallIntensity.Text = .RainfallIntensity

                With fgLandUse
                    ' Five rows hold one header row plus the four land uses written by the loop
                    ' below. Column 0 is a fixed category-number column.
                    .Cols.Count = 3           'Set Number of Rows and Columns
                    .Cols.Fixed = 1
                    .Rows.Count = 5
                    .Rows.Fixed = 1
                    .Cols(1).WidthDisplay = .Cols.DefaultSize * 2 'Make the Land Use Names twice as wide as the default.
                    Dim rowIndex As Integer = 0

                    With ThisProject.ProjectData
                        ' The same rowIndex variable is passed to every SetRow call in this block,
                        ' and this code never advances it itself. The "|" in the captions is kept
                        ' as part of each header string.
                        fgLandUse.SetRow(
                            rowIndex,
                            "Category|No.",
                            "Land Use|Name",
                            "Runoff|Coefficient")

                        ' The land-use table is fixed at indexes 1 to 4, matching the four data
                        ' rows made available above.
                        For r = 1 To 4
                            fgLandUse.SetRow(
                                rowIndex,
                                r,
                                .LandUse(r).Name,
                                .LandUse(r).RunoffCoef)
                        Next r
                    End With

                    .Cols(0).TextAlign = TextAlignEnum.CenterBottom
                    .Cols(0).TextAlignFixed = TextAlignEnum.CenterBottom
                    .Cols(1).TextAlign = TextAlignEnum.LeftBottom
                    .Cols(2).TextAlign = TextAlignEnum.GeneralBottom
                End With

                With fgKinetics
                    .Cols.Count = 3           'Set Number of Rows and Columns
                    ' Two fixed columns keep the rate name and its typical theta as labels. Only
                    ' column 2, the project's value, sits outside the fixed area.
                    .Cols.Fixed = 2
                    ' Nine rows hold the header plus the eight rate rows written below.
                    .Rows.Count = 9
                    .Rows.Fixed = 1
                    ' Column 0's width is derived from column 1's current display width, not from
                    ' the grid default.
                    .Cols(0).WidthDisplay = .Cols(1).WidthDisplay * 2 'Make the Names twice as wide as the default.
                    Dim rowIndex As Integer = 0

                    Dim th = ThisProject.ProjectData.Theta

                    .SetRow(
                        rowIndex,
                        "Rate Theta",
                        "Typical",
                        "Value")
                    .SetRow(
                        rowIndex,
                        "CBODu",
                        "1.047",
                        th.K1d)
                    .SetRow(
                        rowIndex,
                        "CBODu2",
                        "1.047",
                        th.KCBOD2)
                    .SetRow(
                        rowIndex,
                        "NBODu",
                        "1.080",
                        th.K3d)
                    .SetRow(
                        rowIndex,
                        "Reaeration",
                        "1.024",
                        th.K2)
                    .SetRow(
                        rowIndex,
                        "SOD",
                        "1.065",
                        th.Ksod)
                    .SetRow(
                        rowIndex,
                        "Net P/R",
                        "1.000",
                        th.Kpr)
                    ' TNH3 and the substance have no typical theta, so an empty string is written
                    ' for them.
                    .SetRow(
                        rowIndex,
                        "TNH3",
                        "",
                        th.Knh3)
                    ' This row is labelled with the user's substance name, so its caption follows
                    ' whatever txtSubst1Name was loaded from.
                    .SetRow(
                        rowIndex,
                        ThisProject.ProjectData.Substance.Name,
                        "",
                        th.Ksubstance)

                    .Cols(0).TextAlign = TextAlignEnum.CenterBottom
                    .Cols(0).TextAlignFixed = TextAlignEnum.CenterBottom
                    .Cols(1).TextAlign = TextAlignEnum.CenterBottom
                    .Cols(1).TextAlignFixed = TextAlignEnum.CenterBottom
                    .Cols(2).TextAlign = TextAlignEnum.GeneralBottom
                End With

                With fgScaleFactors
                    .Cols.Count = 2           'Set Number of Rows and Columns
                    .Cols.Fixed = 1
                    ' Twenty-seven rows hold the header plus the twenty-six scale-factor rows
                    ' written below. Adding a factor means raising this count as well.
                    .Rows.Count = 27
                    .Rows.Fixed = 1
                    .Cols(0).WidthDisplay = .Cols(1).WidthDisplay * 4 'Make the Item names four times as wide as the values.
                    Dim rowIndex As Integer = 0
                    fgScaleFactors.SetRow(
                        rowIndex,
                        "Item",
                        "Scale Factor")

                    With ThisProject.ProjectData.ScaleFactor
                        ' The flow entry is a nested structure with three values (Flow, Factor,
                        ' DrainageArea), and each becomes its own row. The other factors are
                        ' single values.
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "Flow Used: Headwater/Marsh",
                            .Flow.Flow)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "Runoff Factor: Headwater/Marsh",
                            .Flow.Factor)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "Drainage Area: Headwater/Marsh",
                            .Flow.DrainageArea)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "CBODu: Headwater/Marsh",
                            .CBOD)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "CBODu2: Headwater/Marsh",
                            .CBOD2)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "NBODu: Headwater/Marsh",
                            .NBOD)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "DO Deficit: Headwater/Marsh",
                            .DODef)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "Salinity: Headwater/Marsh",
                            .Salinity)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "Chloride: Headwater/Marsh",
                            .Chloride)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "TNH3: Headwater/Marsh",
                            .NH3)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "Arbitrary Substance: Headwater/Marsh",
                            .Substance)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "Segment Temperature, °C (+/-)",
                            .Temp)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "Segment pH, Std Units (+/-)",
                            .pH)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "Segment Length",
                            .Length)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "Segment Depth",
                            .Depth)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "Segment Volume",
                            .Volume)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "Section Area",
                            .Area)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "Section Dispersion",
                            .Dispersion)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "Reaeration",
                            .K2)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "SOD",
                            .Ksod)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "Net P/R Rate",
                            .Kpr)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "CBODu Rate",
                            .K1d)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "CBODu2 Rate",
                            .Kcbod2)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "NBODu Rate",
                            .K3d)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "TNH3 Rate",
                            .KNH3)
                        fgScaleFactors.SetRow(
                            rowIndex,
                            "Arbitrary Substance Rate",
                            .KSubstance)
                    End With

                    .Cols(0).TextAlign = TextAlignEnum.CenterBottom
                    .Cols(0).TextAlignFixed = TextAlignEnum.CenterBottom
                    .Cols(1).TextAlign = TextAlignEnum.GeneralBottom
                End With
                ' UpdateScaleFactorLabel is called once the grid is filled, so it runs after the
                ' new factors are in place.
                UpdateScaleFactorLabel()

                With fgBounds
                    .Cols.Count = 4
                    .Cols.Fixed = 2
                    ' Three rows hold the header plus the reaeration and SOD bound rows.
                    .Rows.Count = 3
                    .Rows.Fixed = 1
                    Dim rowIndex As Integer = 0
                    fgBounds.SetRow(
                        rowIndex,
                        "Variable",
                        "Type",
                        "Lower Bound",
                        "Upper Bound")

                    ' AutoSizeCol(0) is called after the header row is written but before the two
                    ' data rows.
                    .AutoSizeCol(0)
                    .Cols(0).TextAlign = TextAlignEnum.CenterBottom
                    .Cols(0).TextAlignFixed = TextAlignEnum.CenterBottom
                    .Cols(1).TextAlign = TextAlignEnum.CenterBottom
                    .Cols(1).TextAlignFixed = TextAlignEnum.CenterBottom
                    .Cols(2).TextAlign = TextAlignEnum.GeneralBottom
                    .Cols(3).TextAlign = TextAlignEnum.GeneralBottom
                    With ThisProject.ProjectData.Errors
                        fgBounds.SetRow(
                            rowIndex,
                            "Temperature adjusted Reaeration Rate (1/day)",
                            "Result",
                            .Reaeration.LBound,
                            .Reaeration.UBound)
                        fgBounds.SetRow(
                            rowIndex,
                            "Temperature adjusted SOD (g/sm/day)",
                            "Result",
                            .SOD.LBound,
                            .SOD.UBound)
                        lstIntegrity.Items.Clear()
                        ' The boolean argument sets each entry's checked state from its CheckIt
                        ' flag.
                        lstIntegrity.Items.Add("Warn when any constituent concentration is less than zero.", .Neg.CheckIt)
                        lstIntegrity.Items.Add("Warn when DO is greater than saturation (Segment is supersaturated).", .DODef.CheckIt)
                    End With
                End With

                ' This is rebuilt the same way as cboBranch, but the selection is always reset to
                ' "(Display All Branches)" instead of being kept.
                cboBranchProfile.Items.Clear()
                cboBranchProfile.Items.Add("(Display All Branches)")
                For r = 1 To .NumBranches
                    cboBranchProfile.Items.Add(CStr(r) & ". " & .Branch(r).Name)
                Next r
                cboBranchProfile.SelectedIndex = 0

                ' The combo's item order is the index order SelectedIndex reports, so inserting or
                ' reordering entries shifts the meaning of every index after them.
                With cboProfileCat.Items
                    .Clear()
                    .Add("Section Area (1000 sf)")
                    .Add("Section Dispersion (sq mi/day)")
                    .Add("Segment Length (ft)")
                    .Add("Segment Volume (mg)")
                    .Add("Segment Depth (ft)")
                    .Add("Segment Temp (°C)")
                    .Add("Segment pH (std units)")
                    .Add("Marsh Inflow (mgd)")
                    .Add("Marsh Inflow (cfs)")
                    .Add("Marsh CBODu (lb/day)")
                    .Add("Marsh CBODu2 (lb/day)")
                    .Add("Marsh NBODu (lb/day)")
                    .Add("Marsh DO Deficit (lb/day)")
                    .Add("Marsh Salinity (lb/day)")
                    .Add("Marsh Chloride (lb/day)")
                    .Add("Marsh TNH3 (lb/day)")
                    .Add("Marsh Arbitrary Substance (lb/day)")
                    .Add("Segment SOD (g/m2/day at 20°C)")
                    .Add("Segment Net P/R Rate (mg/L/day at 20°C)")
                    .Add("Segment Cumulative Flow (mgd)")
                    .Add("Segment Cumulative Flow (cfs)")
                    .Add("Segment CBODu Decay Rate (1/day at 20°C)")
                    .Add("Segment CBODu2 Decay Rate (1/day at 20°C)")
                    .Add("Segment NBODu Decay Rate (1/day at 20°C)")
                    .Add("Segment TNH3 Decay Rate (1/day at 20°C)")
                    .Add("Segment Arbitrary Substance Decay Rate (1/day at 20°C)")
                    .Add("Segment Reaeration Rate (1/day at 20°C)")
                End With
                cboProfileCat.SelectedIndex = 0

                'Other Project Files
                lvFileList.Items.Clear()
                ' Both image lists are emptied along with the list view before AddOtherFile
                ' repopulates them.
                ilLargeIcons.Images.Clear()
                ilSmallIcons.Images.Clear()
                c = 1
                ' A Do While loop is used instead of a For loop because NumOtherProjectFiles can
                ' shrink while the loop runs.
                Do While c <= NumOtherProjectFiles
                    ' Dir returns an empty string when no file matches the path, which is treated
                    ' here as a missing file.
                    If Dir(OtherProjectFiles(c)) = "" Then
                        If MessageBox.Show("Unable to find file named " & OtherProjectFiles(c) & "; it may have been deleted or moved. Do you want to remove it from your ""Other Project Files"" list?", "Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                            ' Removing an entry shifts the later entries down one place and leaves
                            ' c unchanged, so the entry that moved into slot c is checked next.
                            ' For example, with three files and file 2 removed, the count drops to
                            ' 2, slot 2 receives the old file 3, and c=2 is checked again.
                            ThisProject.ProjectData.Modified = True
                            NumOtherProjectFiles -= 1
                            For r = c To NumOtherProjectFiles
                                OtherProjectFiles(r) = OtherProjectFiles(r + 1)
                            Next
                        Else
                            ' When the user keeps a missing entry, it stays in the array but is
                            ' not added to the list view.
                            c += 1
                        End If
                    Else
                        AddOtherFile(OtherProjectFiles(c))
                        c += 1
                    End If
                Loop

                'Section Properties
                cboSegmentProp.Items.Clear()
                cboSegmentProp.Items.Add("General Info/Model Settings")
                ' Separator lines sit among the real entries. With two branches, index 0 is
                ' general info, 1 is a separator, 2 and 3 are the branches, 4 is a separator, and
                ' segments start at index 5.
                cboSegmentProp.Items.Add("--------------Branches--------------------------------------------------------------------------------------------------")
                ' The Branch variable, which held the saved selection earlier, is reused here as
                ' the loop counter.
                For Branch = 1 To .NumBranches
                    cboSegmentProp.Items.Add($"Branch {Branch}. {.Branch(Branch).Name}")
                Next Branch
                cboSegmentProp.Items.Add("--------------Segments--------------------------------------------------------------------------------------------------")
                For c = 1 To .NumSegments
                    ' Each segment is labelled with the name of its upstream section.
                    cboSegmentProp.Items.Add($"Segment {c}. {.Segment(c).USSection.Name}")
                Next c
                cboSegmentProp.SelectedIndex = 0

                fgSegmentProp.Tree.Column = 0 ' make column 0 a tree
                fgSegmentProp.Tree.Style = TreeStyleFlags.Complete ' lines, symbols and button bar

                ' " - " and the file name are appended to the caption only when FileName is
                ' non-empty.
                Text = "Georgia Estuary Editor" & IIf(FileName = "", "", " - " & FileName)
                ' Passing True performs the layout that was deferred since SuspendLayout, before
                ' SkipSave is cleared.
                ResumeLayout(True)
                SkipSave = False
            End If
        End With
    End Sub
End Class
