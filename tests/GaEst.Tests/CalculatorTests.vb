''' <summary>
''' Tools > Calculator: the long-term BOD fit, with no model open, and the dispersion estimate
''' from the salinity of a run.
''' </summary>
Public Class CalculatorTests

    <Fact>
    Public Sub LtBodFitFindsUltimateBodAndRateWithNoModel()
        Dim f = OpenMain()
        ThisProject = Nothing
        Dim Lu As String = "", K As String = "", DispersionEnabled As Boolean = True
        ' BOD of a test with Lu 8 mg/L and k 0.23 per day
        Using New DialogCloser(OnDialog:=Sub(d)
                                             Dim c = CType(d, frmCalculator)
                                             For Each t In {1, 2, 3, 5, 7, 10, 15, 20}
                                                 c.dgvBOD.Rows.Add(t, 8 * (1 - Math.Exp(-0.23 * t)))
                                             Next
                                             c.btnCalcBOD.PerformClick()
                                             Lu = c.txtLu.Text : K = c.txtK.Text : DispersionEnabled = c.btnDispersion.Enabled
                                         End Sub)
            f.msToolsCalculator.PerformClick()
        End Using
        Assert.Equal("8.00", Lu)
        Assert.Equal("0.2300", K)
        Assert.False(DispersionEnabled)
    End Sub

    <Fact>
    Public Sub DispersionFromComputedSalinityGivesBackTheDispersionItWasMadeWith()
        Dim f = OpenMain(DataFile("example.est"))
        ' The salinity of a run in which every section has dispersion 5 sq mi/day...
        With ThisProject.ProjectData
            For n = 1 To .NumSegments : .Segment(n).USSection.Dispersion = 5 : Next
            For b = 1 To .NumBranches : .Branch(b).DSSection.Dispersion = 5 : Next
        End With
        CallPrivate(f, "LoadForm")
        Using New DialogCloser
            f.msModelRun.PerformClick()
        End Using
        For Each r In Application.OpenForms.OfType(Of frmReport).ToList : r.Close() : Next
        ' ...then other dispersions entered below the branch heads.
        With ThisProject.ProjectData
            For n = 1 To .NumSegments : .Segment(n).USSection.Dispersion = 1 : Next
            For b = 1 To .NumBranches : .Segment(.Branch(b).USSegment).USSection.Dispersion = 5 : .Branch(b).DSSection.Dispersion = 1 : Next
        End With
        CallPrivate(f, "LoadForm")
        Dim Estimated As List(Of clsChartData) = Nothing
        Dim Answer As Action(Of Form) = Sub(d)
                                            If TypeOf d Is frmCalcDispersion Then CType(d, frmCalcDispersion).optComputedSalinity.Checked = True
                                            If TypeOf d Is frmCalcGraph Then Estimated = CType(d, frmCalcGraph).chtData.Series.First(Function(s) s.Name = "Estimated").DataSource
                                        End Sub
        ' A closer's timer waits for its own handler, so the dialogs the calculator opens get a
        ' closer of their own.
        Using New DialogCloser(OnDialog:=Sub(c)
                                             Using New DialogCloser(DialogResult.OK, Answer)
                                                 CType(c, frmCalculator).btnDispersion.PerformClick()
                                             End Using
                                         End Sub)
            f.msToolsCalculator.PerformClick()
        End Using
        ' Sections below the heads: two and the mouth on the main stem, one and the creek mouth
        Assert.Equal(5, Estimated.Count)
        For Each p In Estimated
            Assert.Equal(5.0, p.Y, 6)
        Next
    End Sub
End Class
