Public Class frmResTime
    ' Tracer concentration (mg/L). The DO deficit gathers this much per day of residence, which
    ' keeps it below saturation for residence times of hundreds of days.
    Private Const Tracer As Double = 0.01

    Private Sub frmResTime_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        txtName.Text = ThisProject.ProjectData.Name & " (residence time)"
    End Sub

    Private Sub chkNewVersion_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkNewVersion.CheckedChanged
        txtName.Enabled = chkNewVersion.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If chkNewVersion.Checked Then
            NumProjects += 1
            ReDim Preserve Project(NumProjects - 1)
            Project(NumProjects - 1) = New clsProject
            Project(NumProjects - 1).ProjectData = ThisProject.ProjectData.Copy
            Project(NumProjects - 1).ProjectData.Name = txtName.Text
            ' Selecting the copy in the main window makes it the version being edited.
            MainForm.cboVersion.Items.Add(txtName.Text)
            MainForm.cboVersion.SelectedIndex = NumProjects - 1
        End If
        ' Marsh tracer loads follow the marsh flows.
        ThisProject.CalcFlow()

        ' Method of moments: CBOD and the substance carry one conservative tracer that enters with
        ' every inflow, and the DO deficit gains the tracer concentration for each day the water
        ' stays (net respiration), with no other source or sink. DO deficit / tracer is then the
        ' residence time in days.
        With ThisProject.ProjectData
            .IsResidenceTimeModel = True
            .Modified = True
            .CBOD2Flag = False
            .SODFlag = False
            .NetPRFlag = True
            .Substance.Flag = True
            .Theta.Kpr = 1
            .ScaleFactor.Kpr = 1
            .ScaleFactor.CBOD = 1
            .ScaleFactor.Substance = 1
            .ScaleFactor.DODef = 1
            .DSBoundary.CBOD = Tracer : .DSBoundary.Substance = Tracer : .DSBoundary.DODef = 0
            For b As Integer = 1 To .NumBranches
                With .Branch(b).USBoundary
                    .CBOD = Tracer : .Substance = Tracer : .DODef = 0
                End With
            Next b
            For s As Integer = 1 To .NumSegments
                With .Segment(s)
                    .K1d = 0 : .K3d = 0 : .K2 = 0 : .KSubstance = 0
                    .KPR = -Tracer
                    ' Marsh inputs are loads (lb/day).
                    .Trib.CBOD = Tracer * .Trib.Flow.CalcFlow * 8.34
                    .Trib.Substance = .Trib.CBOD
                    .Trib.DODef = 0
                End With
            Next s
            For w As Integer = 1 To .NumWTFs
                .WTF(w).CBOD = Tracer : .WTF(w).Substance = Tracer
                ' Effluent at or above saturation adds no deficit.
                .WTF(w).DOx.DOx = 15
            Next w
            For o As Integer = 1 To .NumO2Injections
                .O2Injection(o).OxyInj = 0
            Next o
        End With
    End Sub
End Class
