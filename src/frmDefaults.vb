''' <summary>
''' Shows a project's model settings in a property grid, either to edit them or to compare two model
''' versions side by side. Settings walks the settings in a fixed order, calling Node for each
''' heading row and Item for each setting, while Mode chooses the action: 1 adds the rows, 0 reads
''' column 1 back into the project, and 2 fills column 2 and marks rows that differ. Row is shared
''' by Node and Item and advanced in the same order on every pass, so a given setting always lands
''' on the same grid row. Editing fills the grid on load and reads it back when OK is clicked;
''' comparing rebuilds the grid whenever either version changes.
''' </summary>
Public Class frmDefaults
    ''' <summary>
    ''' Set before the form loads: shows the settings of two chosen versions side by side, marking
    ''' those that differ, instead of editing one project.
    ''' </summary>
    Public CompareProjects As Boolean
    ''' <summary>
    ''' The project whose default settings are edited; ThisProject when none is given.
    ''' </summary>
    Friend DefaultProject As clsProject
    ' 0 puts the grid's Value column into the settings; 1 and 2 show the settings in that column.
    Private Mode As Integer
    Private Row As Integer

    Private Sub frmDefaults_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Item applies this style to compared rows whose two values differ.
        fgDefaults.Styles.Add("Diff").BackColor = Color.MistyRose
        ' Column 0 holds only captions; in edit mode column 1 is the one the user changes.
        fgDefaults.Cols(0).AllowEditing = False
        fgDefaults.Cols(0).Width = 270
        ' Heading rows added by Node become tree nodes in column 0, with their settings grouped
        ' beneath them.
        fgDefaults.Tree.Column = 0
        If CompareProjects Then
            Me.Text = "Compare Model Versions"
            lblInstructions.Text = "Choose two model versions; their model settings are shown side by side and the settings that differ are highlighted."
            ' Columns are the caption, the first version and the second version.
            fgDefaults.Cols.Count = 3
            fgDefaults.Cols(1).Width = 150
            fgDefaults.AllowEditing = False
            btnCancel.Visible = False
            btnOK.Text = "Close"
            For i As Integer = 0 To NumProjects - 1
                cboVersion1.Items.Add(i + 1 & ". " & Project(i).ProjectData.Name)
                cboVersion2.Items.Add(i + 1 & ". " & Project(i).ProjectData.Name)
            Next i
            ' Setting this fires cboVersion_SelectedIndexChanged, but it exits there because
            ' cboVersion2 has no selection yet.
            cboVersion1.SelectedIndex = Array.IndexOf(Project, ThisProject)
            ' Picks whichever of the first two versions was not chosen above; this is the
            ' assignment that first fills the grid.
            cboVersion2.SelectedIndex = IIf(cboVersion1.SelectedIndex = 0, 1, 0)
        Else
            pnlVersions.Visible = False
            ' With no project given, the open project is edited.
            If DefaultProject Is Nothing Then DefaultProject = ThisProject
            Mode = 1
            Settings(DefaultProject.ProjectData)
        End If
    End Sub

    Private Sub cboVersion_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboVersion1.SelectedIndexChanged, cboVersion2.SelectedIndexChanged
        If cboVersion1.SelectedIndex < 0 Or cboVersion2.SelectedIndex < 0 Then Exit Sub
        Mode = 1
        ' Mode 1 adds every row and puts the first version's values in column 1, so Mode 2 can
        ' compare against them.
        Settings(Project(cboVersion1.SelectedIndex).ProjectData)
        Mode = 2
        Settings(Project(cboVersion2.SelectedIndex).ProjectData)
        ' Row 0 is the header, so the column titles become the versions' names.
        fgDefaults(0, 1) = cboVersion1.Text
        fgDefaults(0, 2) = cboVersion2.Text
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If Not CompareProjects Then
            ' Reading back relies on the rows still being in the order Mode 1 created them.
            Mode = 0
            Settings(DefaultProject.ProjectData)
            ' Marked as modified even if nothing changed.
            DefaultProject.ProjectData.Modified = True
        End If
    End Sub

    ''' <summary>
    ''' The model settings, one row each in this order, for every Mode.
    ''' </summary>
    Private Sub Settings(ByRef p As clsProject.structProject)
        ' Node and Item increment Row before using it, so the first heading goes on row 1, just
        ' below the header.
        Row = 0
        With p
            ' CompareProjects is fixed before the form loads, so these rows are either present on
            ' every pass or absent on every pass, and later rows keep their positions.
            If CompareProjects Then
                Node("General")
                Item("Model Name", .Name)
                Item("Number of Branches", .NumBranches)
                Item("Number of Segments", .NumSegments)
                Item("Number of WTFs", .NumWTFs)
                Item("Number of O2 Injections", .NumO2Injections)
                Item("Residence Time Model?", .IsResidenceTimeModel)
            End If
            Node("Program Switches")
            Item("Include CBOD2?", .CBOD2Flag)
            Item("Include Sediment Oxygen Demand?", .SODFlag)
            Item("Include Net Photosynthesis/Respiration?", .NetPRFlag)
            Item("Include Ammonia?", .ToxicFlag)
            Item("Include Chloride?", .ChlorideFlag)
            Item("Include Arb. Substance?", .Substance.Flag)
            Item("Arb. Substance Name", .Substance.Name)
            Item("Limit Alpha to 0.5 - 0.75?", .LimitAlphaFlag)
            Node("DO Saturation")
            Item("DO Saturation Equation", .DOSatEqn, clsProject.DOSatEqnDesc)
            Item("DO Saturation Basis", .DOSatBasis, clsProject.DOSatBasisDesc)
            Item("Salinity/Chloride Conversion", .SalConv.SalConvType, clsProject.SalConvDesc)
            Item("Salinity/Chloride Coefficient", .SalConv.Coefficient)
            Item("Salinity/Chloride Exponent", .SalConv.Exponent)
            Node("DO Standard and Ammonia Criteria")
            Item("DO Standard", .DOStd.DOStdType, clsProject.DOStdDesc)
            Item("Minimum DO (mg/L)", .DOStd.MinDO)
            Item("Natural DO Percentage", .DOStd.NaturalMult)
            Item("Ammonia Criteria", .NH3Crit.NH3CritType, clsProject.NH3CritDesc)
            Item("CMC (mg/L)", .NH3Crit.CMC)
            Item("CCC (mg/L)", .NH3Crit.CCC)
            Node("Downstream Boundary (mg/L)")
            With .DSBoundary
                Item("River Mile (mi)", .RMile)
                Item("CBODu", .CBOD)
                Item("CBODu2", .CBOD2)
                Item("NBODu", .NBOD)
                Item("DO Deficit", .DODef)
                Item("Salinity", .Salinity)
                Item("Chloride", .Chloride)
                Item("TNH3", .NH3)
                Item("Arb. Substance", .Substance)
            End With
            ' Only branch 1's headwater and downstream section appear, including when several
            ' branches exist.
            Node(IIf(CompareProjects, "Branch 1 Headwater (mg/L)", "Branch Headwater (mg/L)"))
            With .Branch(1).USBoundary
                Item("Flow Option", .Flow.FlowType, clsProject.FlowDesc)
                Item("Fixed Flow (cfs)", .Flow.Flow)
                Item("Stream Yield (cfs/sq mi)", .Flow.Factor)
                Item("CBODu", .CBOD)
                Item("CBODu2", .CBOD2)
                Item("NBODu", .NBOD)
                Item("DO Deficit", .DODef)
                Item("Salinity", .Salinity)
                Item("Chloride", .Chloride)
                Item("TNH3", .NH3)
                Item("Arb. Substance", .Substance)
            End With
            Item("Downstream Section Area (1000 sf)", .Branch(1).DSSection.Area)
            Item("Downstream Section Dispersion (sq mi/day)", .Branch(1).DSSection.Dispersion)
            Node("Land Use")
            Item("Rainfall Intensity (in/day)", .RainfallIntensity)
            ' Always four land uses, eight rows, whatever the project holds.
            For i As Integer = 1 To 4
                Item("Land Use " & i & " Name", .LandUse(i).Name)
                Item("Land Use " & i & " Runoff Coefficient", .LandUse(i).RunoffCoef)
            Next i
            Node("Rate Thetas")
            With .Theta
                Item("CBODu", .K1d)
                Item("CBODu2", .KCBOD2)
                Item("NBODu", .K3d)
                Item("Reaeration", .K2)
                Item("SOD", .Ksod)
                Item("Net P/R", .Kpr)
                Item("TNH3", .Knh3)
                Item("Arb. Substance", .Ksubstance)
            End With
            Node("Scale Factors")
            With .ScaleFactor
                Item("Section Area", .Area)
                Item("Dispersion", .Dispersion)
                Item("Segment Length", .Length)
                Item("Volume", .Volume)
                Item("Depth", .Depth)
                Item("Water Temp (+/- °C)", .Temp)
                Item("pH (+/-)", .pH)
                Item("CBODu Decay", .K1d)
                Item("CBODu2 Decay", .Kcbod2)
                Item("NBODu Decay", .K3d)
                Item("Reaeration", .K2)
                Item("TNH3 Decay", .KNH3)
                Item("Arb. Substance Decay", .KSubstance)
                Item("SOD", .Ksod)
                Item("Net P/R", .Kpr)
                Item("Fixed Flow", .Flow.Flow)
                Item("Drainage Area", .Flow.DrainageArea)
                Item("Stream Yield", .Flow.Factor)
                Item("CBODu Loads", .CBOD)
                Item("CBODu2 Loads", .CBOD2)
                Item("NBODu Loads", .NBOD)
                Item("DO Deficit Loads", .DODef)
                Item("TNH3 Loads", .NH3)
                Item("Arb. Substance Loads", .Substance)
                Item("Salinity Loads", .Salinity)
                Item("Chloride Loads", .Chloride)
            End With
            Node("Error Checks")
            With .Errors
                Item("Check Reaeration?", .Reaeration.CheckIt)
                Item("Reaeration Lower Bound", .Reaeration.LBound)
                Item("Reaeration Upper Bound", .Reaeration.UBound)
                Item("Check SOD?", .SOD.CheckIt)
                Item("SOD Lower Bound", .SOD.LBound)
                Item("SOD Upper Bound", .SOD.UBound)
            End With
        End With
    End Sub

    Private Sub Node(ByVal Caption As String)
        Row += 1
        ' In Modes 0 and 2 a heading adds nothing but still takes its row number, so settings stay
        ' aligned with the rows Mode 1 created.
        If Mode = 1 Then fgDefaults.AddPropRow(Caption, , True, , Row = 1)
    End Sub

    ''' <summary>
    ''' One setting: Yes/No for a Boolean, the Lookup text for a choice, else the value itself.
    ''' </summary>
    Private Sub Item(ByVal Caption As String, ByRef Value As Object, Optional ByVal Lookup() As String = Nothing)
        ' Row is incremented in every mode, so Row points at this setting's grid row.
        Row += 1
        Dim s As String
        If Mode = 0 Then
            ' Reads the edited text; the ByRef parameters of Item and Settings carry the converted
            ' value back into the project data.
            s = CStr(fgDefaults(Row, 1))
            If Lookup IsNot Nothing Then
                ' The stored value is the text's position in Lookup; text not in the list gives
                ' -1.
                Value = Array.IndexOf(Lookup, s)
            ElseIf TypeOf Value Is Boolean Then
                Value = YesNo(s)
            ElseIf TypeOf Value Is String Then
                Value = s
            Else
                ' Val reads the leading number of the text and gives 0 when there is none, so
                ' non-numeric entries become zero.
                Value = Val(s)
            End If
        Else
            If Lookup IsNot Nothing Then
                ' A choice is stored as its index, for example DOSatEqn 2 shows Lookup(2).
                s = Lookup(CInt(Value))
            ElseIf TypeOf Value Is Boolean Then
                s = YesNo(CBool(Value))
            ElseIf TypeOf Value Is Double Then
                ' As many digits as the program's grids keep.
                s = CStr(CSng(Value))
            Else
                s = CStr(Value)
            End If
            If Mode = 1 Then
                ' Mode 1 creates the row, with the value in column 1.
                fgDefaults.AddPropRow(Caption, s)
            Else
                fgDefaults(Row, 2) = s
                ' Both columns are formatted by the same rules above, so equal settings give equal
                ' text and only real differences are marked.
                If CStr(fgDefaults(Row, 1)) <> s Then fgDefaults.Rows(Row).Style = fgDefaults.Styles("Diff")
            End If
        End If
    End Sub
End Class
