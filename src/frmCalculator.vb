''' <summary>
''' Tools > Calculator, open with or without a model. The long-term BOD part fits
''' BOD(t) = Lu (1 - e^(-k t)) to BOD measured over the days of a test and graphs both in
''' frmCalcGraph. The dispersion part needs an open model: it takes the salinity or chloride chosen
''' in frmCalcDispersion and graphs the dispersion of each section that balances it, with the
''' published figures of frmDispersion for reference.
''' </summary>
Public Class frmCalculator
    Private Days As New List(Of Double), BODs As New List(Of Double)
    Private Lu, K As Double
    Private Conc() As Double, UseChloride As Boolean
    Private Estimated, ModelInput As List(Of clsChartData)

    Private Sub frmCalculator_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btnDispersion.Enabled = Not IsNothing(ThisProject)
        If IsNothing(ThisProject) Then lblDispersion.Text = "Open a model to estimate the dispersion of its sections from its salinity or chloride."
    End Sub

    Private Sub btnCalcBOD_Click(sender As Object, e As EventArgs) Handles btnCalcBOD.Click
        Days.Clear() : BODs.Clear()
        For Each r As DataGridViewRow In dgvBOD.Rows
            If IsNumeric(r.Cells(0).Value) AndAlso IsNumeric(r.Cells(1).Value) Then
                Days.Add(CDbl(r.Cells(0).Value)) : BODs.Add(CDbl(r.Cells(1).Value))
            End If
        Next
        If Days.Count < 2 Then
            MessageBox.Show("Enter at least two days with the BOD measured on each.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Least squares: golden-section search on ln k from 0.001 to 10 per day, with the best Lu
        ' for each k.
        Dim a As Double = Math.Log(0.001), b As Double = Math.Log(10.0), g As Double = (Math.Sqrt(5) - 1) / 2
        For i As Integer = 1 To 100
            If SumSquares(Math.Exp(b - g * (b - a))) < SumSquares(Math.Exp(a + g * (b - a))) Then b = a + g * (b - a) Else a = b - g * (b - a)
        Next
        K = Math.Exp((a + b) / 2) : Lu = UltimateBOD(K)
        txtLu.Text = Lu.ToString("0.00") : txtK.Text = K.ToString("0.0000")
        btnGraphBOD.Enabled = True
    End Sub

    ''' <summary>
    ''' The Lu that fits the data best for rate k: Sum(BOD f) / Sum(f²), f = 1 - e^(-k t).
    ''' </summary>
    Private Function UltimateBOD(k As Double) As Double
        Dim bf, ff As Double
        For i As Integer = 0 To Days.Count - 1
            Dim f As Double = 1 - Math.Exp(-k * Days(i))
            bf += BODs(i) * f : ff += f * f
        Next
        Return bf / ff
    End Function

    Private Function SumSquares(k As Double) As Double
        Dim u As Double = UltimateBOD(k), s As Double = 0
        For i As Integer = 0 To Days.Count - 1
            s += (BODs(i) - u * (1 - Math.Exp(-k * Days(i)))) ^ 2
        Next
        Return s
    End Function

    Private Sub btnGraphBOD_Click(sender As Object, e As EventArgs) Handles btnGraphBOD.Click
        Dim Measured As New List(Of clsChartData), Fitted As New List(Of clsChartData)
        For i As Integer = 0 To Days.Count - 1
            Measured.Add(New clsChartData(Days(i), BODs(i), i + 1))
        Next
        For i As Integer = 0 To 50
            Dim t As Double = Max(Days.ToArray) * i / 50
            Fitted.Add(New clsChartData(t, Lu * (1 - Math.Exp(-K * t)), 0))
        Next
        ShowGraph("LtBod Calculator Graph", String.Format("Lu = {0:0.00} mg/L, k = {1:0.0000} /day", Lu, K), "Day", "BOD, mg/L", False,
                  MakeSeries("Fitted", Fitted, C1.Chart.SymbolMarker.None), MakeSeries("Measured", Measured, C1.Chart.SymbolMarker.Dot))
    End Sub

    Private Sub btnDispersion_Click(sender As Object, e As EventArgs) Handles btnDispersion.Click
        Dim frm As New frmCalcDispersion, Calibration As Boolean, DataName As String
        With frm
            ' Computed values exist only after a run, and computed chloride only when the model
            ' includes chloride.
            .optComputedSalinity.Enabled = ThisProject.NumPriorRuns > 0
            .optComputedChloride.Enabled = ThisProject.NumPriorRuns > 0 And ThisProject.ProjectData.ChlorideFlag
            If .optComputedSalinity.Enabled Then .optComputedSalinity.Checked = True Else .optCalibrationSalinity.Checked = True
            If .ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            UseChloride = .optComputedChloride.Checked Or .optCalibrationChloride.Checked
            Calibration = .optCalibrationSalinity.Checked Or .optCalibrationChloride.Checked
            DataName = IIf(Calibration, "Calibration ", "Computed ") & IIf(UseChloride, "Chloride", "Salinity")
        End With
        ' River miles, flows, Alpha and Beta as a run makes them
        If Not ThisProject.CalcProcess(False) Then Exit Sub
        ThisProject.CalcTransport()
        With ThisProject.ProjectData
            ReDim Conc(.NumSegments)
            For n As Integer = 1 To .NumSegments
                With .Segment(n)
                    If Calibration Then Conc(n) = If(UseChloride, .Calibration.Chloride, .Calibration.Salinity) Else Conc(n) = If(UseChloride, .Chloride, .Salinity)
                End With
            Next
            Estimated = New List(Of clsChartData) : ModelInput = New List(Of clsChartData)
            For b As Integer = 1 To .NumBranches
                If .Branch(b).DSConfluenceSegment = clsProject.EOM Then BranchFlux(b)
            Next
        End With
        ShowGraph("Dispersion Calculator Graph", "Dispersion from " & DataName, "River Mile", "Dispersion, sq mi/day", True,
                  MakeSeries("Model Input", ModelInput, C1.Chart.SymbolMarker.Box), MakeSeries("Estimated", Estimated, C1.Chart.SymbolMarker.Dot))
    End Sub

    ''' <summary>
    ''' Walks branch b downstream. The model carries through a section the flux
    ''' Q (Alpha Cup + Beta Cdn) - E' (Cdn - Cup), E' = D A 208530.432 / DX, and at steady state this
    ''' equals the salt entering above it: the flux through the head section, marsh and WTF loads and
    ''' the branches that join. Below the head each section gets the D that balances it, so the
    ''' model's own salinity gives back its own dispersion. Returns the flux leaving the branch
    ''' (MGD mg/L).
    ''' </summary>
    Private Function BranchFlux(b As Integer) As Double
        With ThisProject.ProjectData
            Dim SF As clsProject.structScaleFactor = .ScaleFactor, Br As clsProject.structBranch = .Branch(b)
            Dim cIn As Double
            If Br.USBranchLoop <> 0 Then
                cIn = Conc(.Branch(Br.USBranchLoop).USSegment)
            Else
                cIn = If(UseChloride, Br.USBoundary.Chloride * SF.Chloride, Br.USBoundary.Salinity * SF.Salinity)
            End If
            Dim Flux As Double
            With .Segment(Br.USSegment).USSection
                ' The head section keeps the dispersion entered for it; with no value in the first
                ' segment only the headwater's flow carries salt in.
                If Double.IsNaN(Conc(Br.USSegment)) Then
                    Flux = .Flow * cIn
                Else
                    Flux = .Flow * (.Alpha * cIn + .Beta * Conc(Br.USSegment)) - .EPrime * (Conc(Br.USSegment) - cIn)
                End If
            End With
            For n As Integer = Br.USSegment To Br.DSSegment
                If n > Br.USSegment Then AddEstimate(.Segment(n).USSection, .Segment(n).USSection.RMile, n, Conc(n - 1), Conc(n), Flux, SF.Length * (.Segment(n).Length + .Segment(n - 1).Length) / 2)
                With .Segment(n)
                    Flux += If(UseChloride, .Trib.Chloride * SF.Chloride, .Trib.Salinity * SF.Salinity) / 8.34
                End With
                For w As Integer = 1 To .NumWTFs
                    With .WTF(w)
                        Flux += If(UseChloride, .Chloride, .Salinity) * .Flow.CalcFlow * .PctDist(n) / 100
                    End With
                Next
                For t As Integer = 1 To .NumBranches
                    If .Branch(t).DSConfluenceSegment = n Then Flux += BranchFlux(t)
                Next
            Next
            If Br.DSConfluenceSegment = clsProject.EOM Then
                AddEstimate(Br.DSSection, Br.RMile, Br.DSSegment, Conc(Br.DSSegment), If(UseChloride, .DSBoundary.Chloride, .DSBoundary.Salinity), Flux, SF.Length * .Segment(Br.DSSegment).Length)
            Else
                AddEstimate(Br.DSSection, Br.RMile, Br.DSSegment, Conc(Br.DSSegment), Conc(Br.DSConfluenceSegment), Flux, SF.Length * (.Segment(Br.DSSegment).Length + .Segment(Br.DSConfluenceSegment).Length) / 2)
            End If
            Return Flux
        End With
    End Function

    Private Sub AddEstimate(Sec As clsProject.structSection, RMile As Double, Seg As Integer, cUp As Double, cDn As Double, Flux As Double, DX As Double)
        Const PMConversion As Double = 208530.432
        With ThisProject.ProjectData.ScaleFactor
            Dim EPrime As Double = (Sec.Flow * (Sec.Alpha * cUp + Sec.Beta * cDn) - Flux) / (cDn - cUp)
            Dim D As Double = EPrime * DX / (.Dispersion * .Area * Sec.Area * PMConversion)
            ' No gradient, or a missing calibration value, gives no estimate.
            If Not Double.IsNaN(D) And Not Double.IsInfinity(D) Then Estimated.Add(New clsChartData(RMile, D, Seg))
        End With
        ModelInput.Add(New clsChartData(RMile, Sec.Dispersion, Seg))
    End Sub

    Private Sub btnReference_Click(sender As Object, e As EventArgs) Handles btnReference.Click
        ' The chlorides figure goes with a chloride graph, the published coefficients otherwise.
        Dim frm As New frmDispersion
        frm.picChlorides.Visible = UseChloride : frm.lblChlorides.Visible = UseChloride
        frm.picPublished.Visible = Not UseChloride : frm.lblPublished.Visible = Not UseChloride
        frm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Points with a marker, or a line when Marker is None.
    ''' </summary>
    Private Function MakeSeries(Name As String, Data As List(Of clsChartData), Marker As C1.Chart.SymbolMarker) As C1.Win.Chart.Series
        Dim s As New C1.Win.Chart.Series
        s.Name = Name : s.DataSource = Data : s.BindingX = "X" : s.Binding = "Y" : s.SymbolMarker = Marker
        If Marker = C1.Chart.SymbolMarker.None Then
            s.ChartType = C1.Chart.ChartType.LineSymbols : s.Style.StrokeWidth = 2
        Else
            s.ChartType = C1.Chart.ChartType.XYPlot : s.Style.LinePattern = C1.Chart.LinePatternEnum.None
        End If
        Return s
    End Function

    Private Sub ShowGraph(Caption As String, Title As String, XTitle As String, YTitle As String, ReverseX As Boolean, ParamArray Series() As C1.Win.Chart.Series)
        Dim frm As New frmCalcGraph
        frm.Text = Caption
        With frm.chtData
            .Header.Content = Title
            .AxisX.Title = XTitle : .AxisX.Reversed = ReverseX : .AxisX.MajorGrid = True
            .AxisY.Title = YTitle : .AxisY.MajorGrid = True : .AxisY.AxisLine = True
            .Legend.Position = C1.Chart.Position.Top
            For Each s As C1.Win.Chart.Series In Series
                .Series.Add(s)
            Next
        End With
        frm.ShowDialog(Me)
    End Sub
End Class
