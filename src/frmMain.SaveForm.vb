Imports System.ComponentModel
Imports C1.Win.FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The percent distribution shown in fgWTFSegments and fgO2Segments. Each is the PctDist
    ''' array of the facility whose percentages the column holds, so they are written back there
    ''' even after the facilities were renumbered.
    ''' </summary>
    Dim PctWTF(), PctO2() As Double

    ''' <summary>
    ''' True from the Network tab on until another tab but Profiles is shown: the properties grid
    ''' is then the one that holds the user's edits.
    ''' </summary>
    Dim PropertiesInUse As Boolean

    ''' <summary>
    ''' Writes every tab back into ThisProject.ProjectData; the reverse of LoadForm. Does nothing
    ''' while LoadForm fills the form, or when no project has been loaded.
    ''' </summary>
    Private Sub SaveForm()
        If ThisProject Is Nothing OrElse SkipSave Then Exit Sub
        ' After the Network tab, its properties grid holds the edits and the other tabs' controls are
        ' out of date until they are shown again.
        If PropertiesInUse Then
            If cboSegmentProp.SelectedIndex >= 0 Then SaveProperties(cboSegmentProp.SelectedIndex)
            Exit Sub
        End If
        Dim r, c As Integer
        With ThisProject.ProjectData
            If .Description Is Nothing Then Exit Sub
            .Name = txtProjName.Text
            .Description(0) = txtProjDesc1.Text
            .Description(1) = txtProjDesc2.Text
            .Description(2) = txtProjDesc3.Text
            .Description(3) = txtProjDesc4.Text
            .Comments = txtProjComments.Text
            .CBOD2Flag = chkCBOD2.Checked
            .SODFlag = chkSOD.Checked
            .NetPRFlag = chkPR.Checked
            .ToxicFlag = chkNH3.Checked
            .ChlorideFlag = chkChloride.Checked
            .LimitAlphaFlag = chkLimitAlpha.Checked
            .Substance.Flag = chkSubst1.Checked
            .Substance.Name = txtSubst1Name.Text
            .DSBoundary.RMile = Val(txtDSRMile.Text)

            ' A group with no button checked keeps its stored value, as LoadForm shows such a value.
            If optDOASCE.Checked Then .DOSatEqn = clsProject.enumDOSatEqn.seASCE
            If optDOAPHA.Checked Then .DOSatEqn = clsProject.enumDOSatEqn.seStdMethods
            If optDOChloride.Checked Then .DOSatBasis = clsProject.enumDOSatBasis.sbChloride
            If optDOSalinity.Checked Then .DOSatBasis = clsProject.enumDOSatBasis.sbSalinity
            If optStdNone.Checked Then .DOStd.DOStdType = clsProject.enumDOStd.doNone
            If optStdFixed.Checked Then .DOStd.DOStdType = clsProject.enumDOStd.doGlobal
            If optStdUser.Checked Then .DOStd.DOStdType = clsProject.enumDOStd.doBySegment
            If optStdNatural.Checked Then .DOStd.DOStdType = clsProject.enumDOStd.doNatural
            If optStdCoastal.Checked Then .DOStd.DOStdType = clsProject.enumDOStd.doCoastal
            .DOStd.MinDO = Val(txtMinDO.Text)
            ' The box shows a percent; NaturalMult is the fraction, so 90 is stored as 0.9.
            .DOStd.NaturalMult = Val(txtPctNat.Text) / 100#
            If optSalCustom.Checked Then .SalConv.SalConvType = clsProject.enumSalConv.scSiteSpecific
            If optSalAPHA.Checked Then .SalConv.SalConvType = clsProject.enumSalConv.scStdMethods
            .SalConv.Coefficient = Val(txtA.Text)
            .SalConv.Exponent = Val(txtB.Text)
            If optNH3Custom.Checked Then .NH3Crit.NH3CritType = clsProject.enumNH3Crit.SiteSpecific
            If optNH3EPA.Checked Then .NH3Crit.NH3CritType = clsProject.enumNH3Crit.EPA
            .NH3Crit.CCC = Val(txtCCC.Text)
            .NH3Crit.CMC = Val(txtCMC.Text)

            ' The branch shown is saved although it is still the one selected.
            SaveBranch(cboBranch.SelectedIndex, True)

            .RainfallIntensity = Val(txtRainfallIntensity.Text)
            r = 1
            For lu As Integer = 1 To 4
                c = 1
                .LandUse(lu).Name = fgLandUse.GetCell(r, c, Nothing, False)
                .LandUse(lu).RunoffCoef = fgLandUse.GetCell(r, c, Nothing, True)
            Next

            ' Rows in the order LoadForm wrote them; the value is in column 2.
            r = 1
            With .Theta
                c = 2 : .K1d = fgKinetics.GetCell(r, c, Nothing, True)
                c = 2 : .KCBOD2 = fgKinetics.GetCell(r, c, Nothing, True)
                c = 2 : .K3d = fgKinetics.GetCell(r, c, Nothing, True)
                c = 2 : .K2 = fgKinetics.GetCell(r, c, Nothing, True)
                c = 2 : .Ksod = fgKinetics.GetCell(r, c, Nothing, True)
                c = 2 : .Kpr = fgKinetics.GetCell(r, c, Nothing, True)
                c = 2 : .Knh3 = fgKinetics.GetCell(r, c, Nothing, True)
                c = 2 : .Ksubstance = fgKinetics.GetCell(r, c, Nothing, True)
            End With

            r = 1
            With .ScaleFactor
                c = 1 : .Flow.Flow = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .Flow.Factor = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .Flow.DrainageArea = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .CBOD = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .CBOD2 = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .NBOD = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .DODef = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .Salinity = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .Chloride = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .NH3 = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .Substance = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .Temp = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .pH = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .Length = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .Depth = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .Volume = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .Area = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .Dispersion = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .K2 = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .Ksod = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .Kpr = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .K1d = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .Kcbod2 = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .K3d = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .KNH3 = fgScaleFactors.GetCell(r, c, Nothing, True)
                c = 1 : .KSubstance = fgScaleFactors.GetCell(r, c, Nothing, True)
            End With

            r = 1
            With .Errors
                c = 2 : .Reaeration.LBound = fgBounds.GetCell(r, c, Nothing, False) : .Reaeration.UBound = fgBounds.GetCell(r, c, Nothing, True)
                c = 2 : .SOD.LBound = fgBounds.GetCell(r, c, Nothing, False) : .SOD.UBound = fgBounds.GetCell(r, c, Nothing, True)
                .Neg.CheckIt = lstIntegrity.GetItemChecked(0)
                .DODef.CheckIt = lstIntegrity.GetItemChecked(1)
            End With
        End With
    End Sub

    ''' <summary>
    ''' Fills fgUSBoundary with the category chosen in cboBoundaryCat for the branch chosen in
    ''' cboBranch (all branches for index 0); the reverse of SaveBoundaryCat.
    ''' </summary>
    Private Sub LoadBoundaryCat()
        Dim BN As Integer = cboBranch.SelectedIndex
        Dim r As Integer = 0
        With ThisProject.ProjectData
            ' The flow option column is a drop-down list, so it must be set before the header row.
            fgUSBoundary.Cols.Count = IIf(cboBoundaryCat.SelectedIndex = 0, 11, 10)
            fgUSBoundary.Cols(2).ComboList = IIf(cboBoundaryCat.SelectedIndex = 0, clsProject.FlowList, "")
            If cboBoundaryCat.SelectedIndex = 0 Then
                fgUSBoundary.SetRow(r, "Branch|No.", "Branch|Name", "Freshwater|Flow Option", "Fixed Flow|cfs", "Drainage|Area, sq mi", "Stream Yield|cfs/sq mi",
                                    .LandUse(1).Name & "|%", .LandUse(2).Name & "|%", .LandUse(3).Name & "|%", .LandUse(4).Name & "|%", "Flow Used|mgd")
            Else
                fgUSBoundary.SetRow(r, "Branch|No.", "Branch|Name", "CBODu|mg/L", "CBODu2|mg/L", "NBODu|mg/L", "DO Def|mg/L", "Salinity|mg/L", "Chloride|mg/L", "TNH3|mg/L", .Substance.Name & "|mg/L")
                HideOffColumns(fgUSBoundary, 3, 7, 8, 9)
            End If
            For b As Integer = 1 To .NumBranches
                If BN = 0 OrElse BN = b Then
                    With .Branch(b).USBoundary
                        If cboBoundaryCat.SelectedIndex = 0 Then
                            fgUSBoundary.SetRow(r, b, ThisProject.ProjectData.Branch(b).Name, clsProject.FlowDesc(.Flow.FlowType), .Flow.Flow, .Flow.DrainageArea, .Flow.Factor,
                                                .Flow.LandUsePct(1), .Flow.LandUsePct(2), .Flow.LandUsePct(3), .Flow.LandUsePct(4), .Flow.CalcFlow.ToString("0.00"))
                        Else
                            fgUSBoundary.SetRow(r, b, ThisProject.ProjectData.Branch(b).Name, .CBOD, .CBOD2, .NBOD, .DODef, .Salinity, .Chloride, .NH3, .Substance)
                        End If
                    End With
                End If
            Next
            ' Flow Used is computed by CalcFlow and never read back.
            If cboBoundaryCat.SelectedIndex = 0 Then fgUSBoundary.SetReadOnlyColumn(10)
        End With
    End Sub

    ''' <summary>
    ''' Fills fgSegments with the category chosen in cboSegmentCat for the segments of the branch
    ''' chosen in cboBranch; the reverse of SaveSegmentCat.
    ''' </summary>
    Private Sub LoadSegmentCat()
        Dim r As Integer = 0
        With ThisProject.ProjectData
            If cboSegmentCat.SelectedIndex = 0 Then
                fgSegments.SetRow(r, "Segment|No.", "Upstream|Section Name", "Length|ft", "Volume|MG", "Depth|ft", "Temp|°C", "pH|std units", "SOD|g/m2/d", "Net P/R|mg/L/d")
                If Not .SODFlag Then fgSegments.Cols(7).Visible = False
                If Not .NetPRFlag Then fgSegments.Cols(8).Visible = False
            Else
                fgSegments.SetRow(r, "Segment|No.", "Upstream|Section Name", "K-CBOD|1/day", "K-CBOD2|1/day", "K-NBOD|1/day", "K-NH3|1/day", "K-" & .Substance.Name & "|1/day", "Reaeration|1/day")
                HideOffColumns(fgSegments, 3, 0, 5, 6)
            End If
            With .Branch(cboBranch.SelectedIndex)
                For s As Integer = .USSegment To .DSSegment
                    With ThisProject.ProjectData.Segment(s)
                        If cboSegmentCat.SelectedIndex = 0 Then
                            fgSegments.SetRow(r, s, .USSection.Name, .Length, .Volume, .Depth, .Temp, .pH, .KSOD, .KPR)
                        Else
                            fgSegments.SetRow(r, s, .USSection.Name, .K1d, .KCBOD2, .K3d, .KNH3, .KSubstance, .K2)
                        End If
                    End With
                Next
            End With
        End With
    End Sub

    ''' <summary>
    ''' Fills fgTribs with the marsh flows or loads chosen in cboTribCat for the segments of the
    ''' branch chosen in cboBranch; the reverse of SaveTribCat.
    ''' </summary>
    Private Sub LoadTribCat()
        Dim r As Integer = 0
        With ThisProject.ProjectData
            fgTribs.Cols.Count = IIf(cboTribCat.SelectedIndex = 0, 11, 10)
            fgTribs.Cols(2).ComboList = IIf(cboTribCat.SelectedIndex = 0, clsProject.FlowList, "")
            If cboTribCat.SelectedIndex = 0 Then
                fgTribs.SetRow(r, "Segment|No.", "Upstream|Section Name", "Freshwater|Flow Option", "Fixed Flow|cfs", "Drainage|Area, sq mi", "Stream Yield|cfs/sq mi",
                               .LandUse(1).Name & "|%", .LandUse(2).Name & "|%", .LandUse(3).Name & "|%", .LandUse(4).Name & "|%", "Flow Used|mgd")
            Else
                fgTribs.SetRow(r, "Segment|No.", "Upstream|Section Name", "CBODu|lb/day", "CBODu2|lb/day", "NBODu|lb/day", "DO Deficit|lb/day", "Salinity|lb/day", "Chloride|lb/day", "TNH3|lb/day", .Substance.Name & "|lb/day")
                HideOffColumns(fgTribs, 3, 7, 8, 9)
            End If
            With .Branch(cboBranch.SelectedIndex)
                For s As Integer = .USSegment To .DSSegment
                    With ThisProject.ProjectData.Segment(s).Trib
                        If cboTribCat.SelectedIndex = 0 Then
                            fgTribs.SetRow(r, s, ThisProject.ProjectData.Segment(s).USSection.Name, clsProject.FlowDesc(.Flow.FlowType), .Flow.Flow, .Flow.DrainageArea, .Flow.Factor,
                                           .Flow.LandUsePct(1), .Flow.LandUsePct(2), .Flow.LandUsePct(3), .Flow.LandUsePct(4), .Flow.CalcFlow.ToString("0.00"))
                        Else
                            fgTribs.SetRow(r, s, ThisProject.ProjectData.Segment(s).USSection.Name, .CBOD, .CBOD2, .NBOD, .DODef, .Salinity, .Chloride, .NH3, .Substance)
                        End If
                    End With
                Next
            End With
            If cboTribCat.SelectedIndex = 0 Then fgTribs.SetReadOnlyColumn(10)
        End With
    End Sub

    ''' <summary>
    ''' Hides the columns of the constituents switched off: CBOD2, chloride, ammonia and the
    ''' arbitrary substance, in that order. A column of 0 has no such constituent in the grid.
    ''' Hidden columns are still saved, so the column positions never shift.
    ''' </summary>
    Private Sub HideOffColumns(fg As MyFlexGrid, CBOD2Col As Integer, ChlorideCol As Integer, NH3Col As Integer, SubstanceCol As Integer)
        With ThisProject.ProjectData
            If Not .CBOD2Flag Then fg.Cols(CBOD2Col).Visible = False
            If Not .ChlorideFlag AndAlso ChlorideCol <> 0 Then fg.Cols(ChlorideCol).Visible = False
            If Not .ToxicFlag Then fg.Cols(NH3Col).Visible = False
            If Not .Substance.Flag Then fg.Cols(SubstanceCol).Visible = False
        End With
    End Sub

    ' Each category combo saves the category its grid still holds (kept in its Tag), then shows
    ' the new one.
    Private Sub cboCat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBoundaryCat.SelectedIndexChanged, cboSegmentCat.SelectedIndexChanged, cboTribCat.SelectedIndexChanged
        If ThisProject Is Nothing OrElse cboBranch.SelectedIndex = -1 Then Exit Sub
        With CType(sender, ComboBox)
            If .Tag IsNot Nothing Then
                If sender Is cboBoundaryCat Then SaveBoundaryCat(cboBranch.SelectedIndex, .Tag)
                If sender Is cboSegmentCat Then SaveSegmentCat(cboBranch.SelectedIndex, .Tag)
                If sender Is cboTribCat Then SaveTribCat(cboBranch.SelectedIndex, .Tag)
            End If
            .Tag = .SelectedIndex
        End With
        If sender Is cboBoundaryCat Then LoadBoundaryCat()
        If sender Is cboSegmentCat Then LoadSegmentCat()
        If sender Is cboTribCat Then LoadTribCat()
    End Sub

    ''' <summary>
    ''' Fills the percent column of fgWTFSegments (or fgO2Segments) from the facility selected in
    ''' fgWTFs (or fgO2); the column is blank when no facility is selected.
    ''' </summary>
    Private Sub LoadSegmentPercents(ByVal isWTF As Boolean)
        Dim fg As MyFlexGrid = IIf(isWTF, fgWTFSegments, fgO2Segments)
        Dim f As Integer = CType(IIf(isWTF, fgWTFs, fgO2), MyFlexGrid).Row
        Dim Pct() As Double = Nothing
        With ThisProject.ProjectData
            If isWTF AndAlso f >= 1 AndAlso f <= .NumWTFs Then Pct = .WTF(f).PctDist
            If Not isWTF AndAlso f >= 1 AndAlso f <= .NumO2Injections Then Pct = .O2Injection(f).PctDist
        End With
        For r As Integer = 1 To fg.Rows.Count - 1
            If Pct Is Nothing OrElse r > UBound(Pct) Then fg(r, 2) = Nothing Else fg(r, 2) = Pct(r)
        Next
        If isWTF Then PctWTF = Pct Else PctO2 = Pct
    End Sub

    ''' <summary>
    ''' A facility chosen in fgWTFs or fgO2: the percentages of the facility shown before are kept,
    ''' then the chosen facility's are shown and checked.
    ''' </summary>
    Private Sub fgWTFs_RowColChange(sender As Object, e As EventArgs) Handles fgWTFs.RowColChange, fgO2.RowColChange
        If ThisProject Is Nothing Then Exit Sub
        Dim isWTF As Boolean = sender Is fgWTFs
        Dim fg As MyFlexGrid = IIf(isWTF, fgWTFSegments, fgO2Segments)
        Dim Pct() As Double = IIf(isWTF, PctWTF, PctO2)
        If Pct IsNot Nothing AndAlso Not SkipSave Then
            For r As Integer = 1 To Math.Min(fg.Rows.Count - 1, UBound(Pct))
                Pct(r) = Val(fg(r, 2))
            Next
        End If
        LoadSegmentPercents(isWTF)
        CheckSegmentPercents(isWTF)
    End Sub

    ''' <summary>
    ''' Counts the scale factors that differ from their defaults (1, and 0 for the temperature and
    ''' pH shifts in rows 12 and 13, as btnResetAll sets them); the warning is blank when none do.
    ''' </summary>
    Private Sub UpdateScaleFactorLabel()
        Dim n As Integer = 0
        With fgScaleFactors
            For r As Integer = 1 To .Rows.Count - 1
                If Val(.Item(r, .Cols.Count - 1)) <> IIf(r = 12 Or r = 13, 0, 1) Then n += 1
            Next
        End With
        lblScaleFactorWarning.Text = IIf(n = 0, "", "Warning: " & n & " scale factors have non-default values.")
    End Sub

    Private Sub fgScaleFactors_AfterEdit(sender As Object, e As RowColEventArgs) Handles fgScaleFactors.AfterEdit
        UpdateScaleFactorLabel()
    End Sub

    ''' <summary>
    ''' Refuses an entry that is not a number in a numeric cell, and says why through the error
    ''' provider. A cell is numeric when its column holds numbers or it held a number before; SetRow
    ''' types column 1 as text, which is a value column in fgScaleFactors but a name elsewhere.
    ''' </summary>
    Private Sub ValidateGrid(Grid As MyFlexGrid, e As ValidateEditEventArgs, ep As ErrorProvider)
        If Grid.Cols(e.Col).DataType IsNot GetType(Double) AndAlso Not IsNumeric(Grid(e.Row, e.Col)) Then Exit Sub
        If IsNumeric(Grid.Editor.Text) Then
            ep.SetError(Grid, "")
        Else
            e.Cancel = True
            ep.SetError(Grid, String.Format("{0} must be a number; ""{1}"" is not.", CStr(Grid(0, e.Col)).Replace(vbLf, " "), Grid.Editor.Text))
        End If
    End Sub

    ''' <summary>
    ''' Edits on these grids go into the model at once, so what reads the model meanwhile sees them:
    ''' the land-use checks made when fgTribs or fgUSBoundary is left (their Validating handlers).
    ''' </summary>
    Private Sub fgTribs_AfterEdit(sender As Object, e As RowColEventArgs) Handles fgTribs.AfterEdit, fgUSBoundary.AfterEdit, fgSections.AfterEdit
        SaveBranch(cboBranch.SelectedIndex, True)
    End Sub

    Private Sub txtProjName_Validating(sender As Object, e As CancelEventArgs) Handles txtProjName.Validating
        If txtProjName.Text.Trim = "" Then
            ErrorProvider.SetError(txtProjName, "Every model version needs a name.")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The version box lists each version by its model name.
    ''' </summary>
    Private Sub txtProjName_Validated(sender As Object, e As EventArgs) Handles txtProjName.Validated
        If cboVersion.SelectedIndex = -1 Then Exit Sub
        If CStr(cboVersion.Items(cboVersion.SelectedIndex)) <> txtProjName.Text Then cboVersion.Items(cboVersion.SelectedIndex) = txtProjName.Text
        cboVersion.ToolTipText = txtProjName.Text
    End Sub

    ''' <summary>
    ''' Natural DO by segment from a natural DO file (.ndo), or from the DO computed in the last run
    ''' of another version, which is what an .ndo file holds.
    ''' </summary>
    Private Sub btnImportStd_Click(sender As Object, e As EventArgs) Handles btnImportStd.Click
        Try
            Dim oFrm As New frmImportDoStd
            If oFrm.ShowDialog(Me) = DialogResult.OK Then
                SaveForm()
                With ThisProject.ProjectData
                    If oFrm.optImportFromDOStandardFile.Checked Then
                        If ThisProject.ReadStdData(oFrm.txtFilename.Text) Then .DOStd.Notes = "Natural DO imported from " & oFrm.txtFilename.Text
                    Else
                        For i As Integer = 0 To NumProjects - 1
                            If Project(i).ProjectData.Name = oFrm.lstVersion.SelectedItem Then
                                For s As Integer = 1 To Math.Min(.NumSegments, Project(i).ProjectData.NumSegments)
                                    .Segment(s).DoStd.MinDO = Project(i).ProjectData.Segment(s).DOx
                                Next
                                .DOStd.Notes = "Natural DO imported from model version " & Project(i).ProjectData.Name
                                Exit For
                            End If
                        Next
                    End If
                    .Modified = True
                End With
                LoadForm()
            End If
            oFrm.Dispose()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

End Class
