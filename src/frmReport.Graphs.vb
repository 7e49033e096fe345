' Draws the report form's river-profile charts and keeps its variable table in step with the
' checked variables. DrawGraph picks a chart, an annotation layer, a category combo and a data set
' for the data, calibration or partition view. It styles the chart through SetupChart, then walks
' each branch's segments from upstream to downstream, building per-branch series whose values come
' from a Choose over segment fields keyed by the category index. Text annotations are tied to
' those series by series index and point index, and section labels are placed along the bottom
' through AddBottomLabel. The list and button handlers call FillTable after each change to the
' checked variables.
Imports C1.Chart
Imports C1.Chart.Annotation
Imports C1.Win.Chart
Imports C1.Win.Chart.Annotation

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    ' *********************************************************************************************
    '
    '       VARIABLE DEFINITIONS AND DECLARATIONS
    '
    ' *********************************************************************************************
    '
    '
    ' The following variables are module level variables
    '
    Private NumProjects As Integer : Private Project() As clsProject

    ' The following subroutine is used to draw graphs - one call per graph
    Private Sub DrawGraph(ByVal whichChart As enumChart)
        ' Rebuilds one chart from scratch for every branch, or only the branch picked in
        ' cboBranch. It returns early and leaves the chart untouched when the partition view has
        ' no comparison version or no category is selected.
        Dim ChartReach, UpStreamSegment As Integer
        Dim ScaleFactor As clsProject.structScaleFactor
        Dim downstreamsegment As Integer, xval, yval, dsval As Double
        Dim mycht As FlexChart = Nothing, mylyr As AnnotationLayer
        Dim cbotype As ComboBox = Nothing
        Dim chkLegend As CheckBox = Nothing
        Dim ConstituentData As clsProject.structProject, ComparedData As clsProject.structProject
        ' DisplayCalibration adds an observed (or partition) series, DifferencesOnly plots
        ' computed minus that value, and RegressionLine plots computed against it as an X-Y
        ' scatter.
        Dim DisplayCalibration, DifferencesOnly, RegressionLine As Boolean

        Select Case whichChart
            Case enumChart.chtData : mycht = chtData : mylyr = lyrData : cbotype = cboCategoryGraph
                ConstituentData = ThisProject.ProjectData : ComparedData = Nothing
                DisplayCalibration = GraphOptions.Display_calibration : DifferencesOnly = False : RegressionLine = False
                chkLegend = Me.chkLegend
            Case enumChart.chtCalibration : mycht = chtCalibration : mylyr = lyrCalibration : cbotype = cboCategoryCal
                ConstituentData = ThisProject.ProjectData : ComparedData = Nothing
                DisplayCalibration = optTwoSeriesCal.Checked : DifferencesOnly = optDifferencesCal.Checked : RegressionLine = optRegressionCal.Checked
                chkLegend = chkLegendCal
            Case enumChart.chtPartition : mycht = chtPartition : mylyr = lyrPartition : cbotype = cboCategoryPart
                If cboVersion2.SelectedIndex = -1 Then Exit Sub
                ConstituentData = ThisProject.ProjectData
                ' The partition view compares the current data with a copy of another version:
                ' entry 0 is the last project data, and later entries are matched by name against
                ' the loaded projects.
                If cboVersion2.SelectedIndex = 0 Then
                    ComparedData = ThisProject.LastProjectData.Copy
                Else
                    For i As Integer = 0 To NumProjects - 1
                        If Project(i).ProjectData.Name = cboVersion2.SelectedItem Then ComparedData = Project(i).ProjectData.Copy : Exit For
                    Next
                End If
                DisplayCalibration = optTwoSeriesPart.Checked : DifferencesOnly = optDifferencesPart.Checked : RegressionLine = optRegressionPart.Checked
                chkLegend = chkLegendPart
        End Select

        If cbotype.SelectedIndex = -1 Then Exit Sub
        ScaleFactor = ConstituentData.ScaleFactor

        ' Index 0 of cboBranch stands for all branches; any other index is used directly as the
        ' 1-based branch number into ConstituentData.Branch.
        Dim Reach As Integer = cboBranch.SelectedIndex
        ' In regression mode X carries the observed or partition values and Y the computed ones;
        ' otherwise X is river mile.
        SetupChart(mycht, IIf(Reach = 0, "All Branches", ConstituentData.Branch(Reach).Name), _
                   IIf(RegressionLine, cbotype.Text & IIf(whichChart = enumChart.chtPartition, " (Partition)", " (Observed)"), "River Mile"), cbotype.Text & IIf(RegressionLine, " (Computed)", IIf(whichChart = enumChart.chtPartition, " (Partition)", " (Observed)")))
        ' SetupChart always sets the legend to Top, so this line must run after it to honour the
        ' checkbox.
        mycht.Legend.Position = CType(IIf(chkLegend.Checked, Position.Top, Position.None), Position)
        mycht.ChartType = CType(IIf(RegressionLine, C1.Chart.ChartType.XYPlot, C1.Chart.ChartType.LineSymbols), C1.Chart.ChartType)
        ' River miles fall going downstream (a segment's end is its upstream mile minus its
        ' length), so reversing X puts upstream on the left; the regression scatter keeps normal
        ' orientation.
        mycht.AxisX.Reversed = Not RegressionLine

        ' Cleared first so a redraw does not stack new series and labels on the old ones.
        mylyr.Annotations.Clear() : mycht.Series.Clear()

        With GraphOptions
            mycht.Footer.Content = .Footnote : mycht.Footer.HorizontalAlignment = HorizontalAlignment.Left
            ' NaN lets the chart choose the limit; profiles pin the minimum at 0, while regression
            ' frees both ends.
            If .AutoX Then
                mycht.AxisX.Max = Double.NaN
                If RegressionLine Then mycht.AxisX.Min = Double.NaN Else mycht.AxisX.Min = 0
            Else
                mycht.AxisX.Min = .MinX : mycht.AxisX.Max = .MaxX
            End If
            If .AutoY Then
                mycht.AxisY.Max = Double.NaN
                If RegressionLine Then mycht.AxisY.Min = Double.NaN Else mycht.AxisY.Min = 0
            Else
                mycht.AxisY.Min = .MinY : mycht.AxisY.Max = .MaxY
            End If
            ' Overrides the Info fill that SetupChart always applies.
            If .Colored_background Then mycht.PlotStyle.FillColor = SystemColors.Info Else mycht.PlotStyle.FillColor = SystemColors.Window
        End With

        ' Branch colours cycle every 12, so branch 13 reuses blue; markers use index (i+1) Mod 16,
        ' so branch 1 gets marker 2 and branch 15 wraps to 0.
        Dim clrStream() As Color = {Color.Blue, Color.Red, Color.Green, Color.Cyan, Color.Magenta, Color.Tan, _
                                    Color.DarkBlue, Color.DarkRed, Color.DarkGreen, Color.DarkCyan, Color.DarkMagenta, Color.Brown}
        For i As Integer = 1 To ConstituentData.NumBranches
            If Reach = 0 Or Reach = i Then
                Dim clr As Color
                If GraphOptions.Monochrome_plots Then clr = Color.Black Else clr = clrStream((i - 1) Mod 12)
                Dim mkr As C1.Chart.SymbolMarker = ConvertToFlexChartMarker((i - 1 + 2) Mod 16)
                Dim datStd As New List(Of clsChartData), sldStd As C1.Win.Chart.Series = Nothing
                ' The DO standard series exists only on the data chart, with the option on and the
                ' DO category selected; the same test at the segment loop fills it.
                If whichChart = enumChart.chtData And GraphOptions.Display_DO_standards And cbotype.SelectedItem = "Dissolved Oxygen (mg/L)" Then
                    sldStd = New C1.Win.Chart.Series : sldStd.Name = ConstituentData.Branch(i).Name & " - DO Std" : sldStd.DataSource = datStd
                    sldStd.BindingX = "X" : sldStd.Binding = "Y"
                    sldStd.Style.StrokeColor = clr : sldStd.Style.StrokeWidth = 2 : sldStd.SymbolStyle.LinePattern = C1.Chart.LinePatternEnum.None
                End If
                Dim datCalib As List(Of clsChartData) = Nothing, sldCalib As C1.Win.Chart.Series = Nothing
                If DisplayCalibration Then
                    datCalib = New List(Of clsChartData) : sldCalib = New C1.Win.Chart.Series
                    sldCalib.ChartType = C1.Chart.ChartType.XYPlot
                    sldCalib.Name = ConstituentData.Branch(i).Name & IIf(whichChart = enumChart.chtPartition, " - Partition", " - Observed")
                    sldCalib.DataSource = datCalib : sldCalib.BindingX = "X" : sldCalib.Binding = "Y"
                    sldCalib.Style.LinePattern = C1.Chart.LinePatternEnum.None : sldCalib.Style.StrokeColor = clr : sldCalib.SymbolStyle.StrokeColor = clr : sldCalib.SymbolStyle.FillColor = clr
                    sldCalib.SymbolMarker = mkr : sldCalib.SymbolSize = 4
                End If
                Dim datComputed As List(Of clsChartData) = Nothing, datComputed2 As List(Of clsChartData) = Nothing
                Dim sldComputed As C1.Win.Chart.Series = Nothing, sldComputed2 As C1.Win.Chart.Series = Nothing
                If GraphOptions.Display_computed Then
                    datComputed = New List(Of clsChartData) : datComputed2 = New List(Of clsChartData)
                    sldComputed = New C1.Win.Chart.Series : sldComputed2 = New C1.Win.Chart.Series

                    sldComputed.Name = ConstituentData.Branch(i).Name
                    sldComputed.DataSource = datComputed : sldComputed.BindingX = "X" : sldComputed.Binding = "Y"
                    ' In differences or regression mode the computed values are a plain scatter of
                    ' points.
                    If DifferencesOnly Or RegressionLine Then
                        sldComputed.ChartType = C1.Chart.ChartType.XYPlot
                        sldComputed.Style.LinePattern = C1.Chart.LinePatternEnum.None
                        sldComputed.SymbolMarker = mkr
                    Else
                        ' In profile mode sldComputed appears only in the legend but still carries
                        ' the point labels, while sldComputed2 draws the dashed stepped line
                        ' across each segment.
                        sldComputed.Style.LinePattern = C1.Chart.LinePatternEnum.None
                        sldComputed.Visibility = C1.Chart.SeriesVisibility.Legend
                        sldComputed2.ChartType = C1.Chart.ChartType.LineSymbols
                        sldComputed2.Name = ConstituentData.Branch(i).Name
                        sldComputed2.DataSource = datComputed2 : sldComputed2.BindingX = "X" : sldComputed2.Binding = "Y"
                        sldComputed2.Style.LinePattern = C1.Chart.LinePatternEnum.DashDash
                        sldComputed2.Style.StrokeWidth = 1
                        sldComputed2.Style.StrokeColor = clr : sldComputed2.SymbolMarker = C1.Chart.SymbolMarker.None
                    End If
                    sldComputed.SymbolStyle.StrokeColor = clr : sldComputed.SymbolStyle.FillColor = clr
                    sldComputed.SymbolSize = 4
                End If

                ' Add order fixes the series indexes that the annotations look up with IndexOf; a
                ' series left as Nothing is not added.
                If Not sldStd Is Nothing Then mycht.Series.Add(sldStd)
                If Not sldCalib Is Nothing Then mycht.Series.Add(sldCalib)
                If Not sldComputed Is Nothing Then mycht.Series.Add(sldComputed)
                If Not sldComputed2 Is Nothing Then mycht.Series.Add(sldComputed2)

                ' Starts at the branch's upstream segment and follows DSSegment links NumSegments
                ' times. ChartReach counts segments done in this branch, which matches each
                ' series' point index because every series gets one point per segment.
                UpStreamSegment = ConstituentData.Branch(i).USSegment
                ChartReach = 0
                For j As Integer = 1 To ConstituentData.Branch(i).NumSegments
                    With ConstituentData.Segment(UpStreamSegment)
                        If GraphOptions.Display_computed Or DisplayCalibration Then
                            ' Choose is 1-based, hence the +1: category 0 gives SumFlow, 11 depth
                            ' times ScaleFactor.Depth, 12 temperature plus ScaleFactor.Temp, and
                            ' 13 and 14 are ratios of DoDef.
                            xval = Choose(cbotype.SelectedIndex + 1, .SumFlow, .DOx, .DoDef, .DOSat, .Salinity, .Chloride, .CBOD, .CBOD2, .NBOD, .NH3, .Substance, .Depth * ScaleFactor.Depth, .Temp + ScaleFactor.Temp, .DoDef / .CBOD, .DoDef / .Substance)
                            If whichChart = enumChart.chtPartition Then
                                ' Searches the compared branch from its upstream end for the
                                ' segment whose river mile is within 0.01 of this one; if none
                                ' matches, the value stays NaN.
                                downstreamsegment = ComparedData.Branch(i).USSegment
                                Dim ComparedScaleFactor As clsProject.structScaleFactor = ComparedData.ScaleFactor
                                For k As Integer = 1 To ComparedData.Branch(i).NumSegments
                                    yval = Double.NaN
                                    If Math.Abs(ComparedData.Segment(downstreamsegment).RMile - .RMile) < 0.01 Then
                                        With ComparedData.Segment(downstreamsegment)
                                            ' Compared values use the compared project's own scale
                                            ' factors, not the current project's.
                                            yval = Choose(cbotype.SelectedIndex + 1, .SumFlow, .DOx, .DoDef, .DOSat, .Salinity, .Chloride, .CBOD, .CBOD2, .NBOD, .NH3, .Substance, .Depth * ComparedScaleFactor.Depth, .Temp + ComparedScaleFactor.Temp)
                                        End With
                                        Exit For
                                    End If
                                    downstreamsegment = ComparedData.Segment(downstreamsegment).DSSegment
                                Next
                            Else
                                With .Calibration
                                    ' Calibration values are taken as stored, without the depth
                                    ' and temperature scale factors applied to computed values.
                                    yval = Choose(cbotype.SelectedIndex + 1, .Flow, .DOx, .DODef, .DOSat, .Salinity, .Chloride, .CBOD, .CBOD2, .NBOD, .NH3, .Substance, .Depth, .Temp)
                                End With
                            End If
                            ' A stored 9999 marks a missing value; NaN leaves a gap instead of
                            ' plotting it.
                            If yval = 9999 Then yval = Double.NaN
                            If GraphOptions.Display_computed Then
                                If DifferencesOnly Then ' Calc differences, and set omitted data to Double.NaN
                                    ' The difference is computed minus observed (or partition),
                                    ' e.g. 6.2 computed and 5.0 observed give 1.2; a negative one
                                    ' frees the automatic Y minimum so it is not clipped at zero.
                                    If yval = Double.NaN Then xval = Double.NaN Else xval -= yval
                                    If GraphOptions.AutoY And yval < 0 Then mycht.AxisY.Min = Double.NaN
                                End If
                                If RegressionLine Then
                                    ' Observed goes on X and computed on Y, so a perfect match
                                    ' lies on the diagonal.
                                    datComputed.Add(New clsChartData(yval, xval, UpStreamSegment))
                                Else
                                    If DifferencesOnly Then
                                        datComputed.Add(New clsChartData(.RMile, xval, UpStreamSegment))
                                    Else
                                        ' Each segment's step runs flat from its upstream
                                        ' section's mile to its end, the length in feet times
                                        ' ScaleFactor.Length divided by 5280; starting at 10.0
                                        ' with 2640 feet and factor 1, it ends at 9.5.
                                        datComputed.Add(New clsChartData(.RMile, xval, UpStreamSegment)) : datComputed2.Add(New clsChartData(.USSection.RMile, xval, UpStreamSegment))
                                        datComputed2.Add(New clsChartData(.USSection.RMile - (ScaleFactor.Length * .Length / 5280), xval, .DSSegment))
                                        ' At the end of the model the last level is repeated;
                                        ' otherwise a second point at the same mile carrying the
                                        ' downstream segment's value draws the vertical jump to
                                        ' the next level.
                                        If .DSSegment = clsProject.EOM Then
                                            datComputed2.Add(New clsChartData(.USSection.RMile - (ScaleFactor.Length * .Length / 5280), xval, .DSSegment))
                                        Else
                                            With ConstituentData.Segment(.DSSegment)
                                                dsval = Choose(cbotype.SelectedIndex + 1, .SumFlow, .DOx, .DoDef, .DOSat, .Salinity, .Chloride, .CBOD, .CBOD2, .NBOD, .NH3, .Substance, .Depth * ScaleFactor.Depth, .Temp + ScaleFactor.Temp, .DoDef / .CBOD, .DoDef / .Substance)
                                            End With
                                            datComputed2.Add(New clsChartData(.USSection.RMile - (ScaleFactor.Length * .Length / 5280), dsval, .DSSegment))
                                        End If
                                    End If
                                End If
                                ' Checks the plotted value after any difference is taken, so
                                ' negative computed values also release the Y minimum.
                                If GraphOptions.AutoY And xval < 0 Then mycht.AxisY.Min = Double.NaN
                                If GraphOptions.Label_computed_number Or GraphOptions.Label_computed_name Then
                                    Dim txt As New C1.Win.Chart.Annotation.Text
                                    ' Label text is the segment number with ". ", the upstream
                                    ' section name, or both, e.g. "7. " followed by the name.
                                    txt.Content = IIf(GraphOptions.Label_computed_number, UpStreamSegment & ". ", "") & IIf(GraphOptions.Label_computed_name, ConstituentData.Segment(UpStreamSegment).USSection.Name, "")
                                    txt.Position = AnnotationPosition.Center : txt.PointIndex = ChartReach : txt.Attachment = AnnotationAttachment.DataIndex : txt.SeriesIndex = mycht.Series.IndexOf(sldComputed)
                                    mylyr.Annotations.Add(txt)
                                End If
                            End If

                        End If
                        If DisplayCalibration Then
                            ' A calibration point is added for every segment, even NaN, to keep
                            ' indexes aligned with ChartReach; only its label is skipped when the
                            ' value is missing.
                            datCalib.Add(New clsChartData(.RMile, yval, UpStreamSegment))
                            If Not Double.IsNaN(yval) AndAlso (GraphOptions.Label_calibration_number Or GraphOptions.Label_calibration_name) Then
                                Dim txt As New C1.Win.Chart.Annotation.Text
                                txt.Content = IIf(GraphOptions.Label_calibration_number, UpStreamSegment & ". ", "") & IIf(GraphOptions.Label_calibration_name, ConstituentData.Segment(UpStreamSegment).USSection.Name, "")
                                txt.Position = AnnotationPosition.Center : txt.Attachment = AnnotationAttachment.DataIndex : txt.SeriesIndex = mycht.Series.IndexOf(sldCalib) : txt.PointIndex = ChartReach
                                mylyr.Annotations.Add(txt)
                            End If
                        End If
                        If whichChart = enumChart.chtData And GraphOptions.Display_DO_standards And cbotype.SelectedItem = "Dissolved Oxygen (mg/L)" Then
                            ' The standard line plots CalcMinDO of each segment's DO standard at
                            ' the segment's river mile.
                            datStd.Add(New clsChartData(.RMile, .DoStd.CalcMinDO, UpStreamSegment))
                            If GraphOptions.Label_DOStd_number Or GraphOptions.Label_DOStd_name Then
                                Dim txt As New C1.Win.Chart.Annotation.Text
                                txt.Content = IIf(GraphOptions.Label_DOStd_number, UpStreamSegment & ". ", "") & IIf(GraphOptions.Label_DOStd_name, ConstituentData.Segment(UpStreamSegment).USSection.Name, "")
                                txt.Position = AnnotationPosition.Center : txt.PointIndex = ChartReach : txt.Attachment = AnnotationAttachment.DataIndex : txt.SeriesIndex = mycht.Series.IndexOf(sldStd)
                                mylyr.Annotations.Add(txt)
                            End If
                        End If
                    End With
                    ' ChartReach and the segment link advance together so the next pass labels the
                    ' right point.
                    ChartReach += 1 : UpStreamSegment = ConstituentData.Segment(UpStreamSegment).DSSegment
                Next
                ' Runs after each branch so the limits take in every branch drawn so far; the flag
                ' is true for river-mile profiles.
                If GraphOptions.AutoX Then SetAxisLimits(mycht, mycht.AxisX, Not RegressionLine)
                ' A minimum released above for negative values (NaN, or below 0 from an earlier
                ' branch) is not forced back to zero, so negative differences stay in view.
                If GraphOptions.AutoY Then SetAxisLimits(mycht, mycht.AxisY, Not RegressionLine And mycht.AxisY.Min >= 0)
                ' Labels the upstream section of each segment, then the point where the branch
                ' ends.
                If GraphOptions.Label_sections Then
                    UpStreamSegment = ConstituentData.Branch(i).USSegment
                    For j As Integer = 1 To ConstituentData.Branch(i).NumSegments
                        With ConstituentData.Segment(UpStreamSegment).USSection
                            AddBottomLabel(mycht, mylyr, .RMile, UpStreamSegment & ". " & .Name)
                        End With
                        UpStreamSegment = ConstituentData.Segment(UpStreamSegment).DSSegment
                    Next
                    If UpStreamSegment = clsProject.EOM Then
                        With ConstituentData.Branch(i).DSSection
                            ' The mouth lies at the branch's river mile; CalcRmile does not set
                            ' DSSection.RMile at the end of the model.
                            AddBottomLabel(mycht, mylyr, ConstituentData.Branch(i).RMile, "EOM. " & .Name)
                        End With
                    Else
                        ' A branch not ending at the model's end flows into another segment, so
                        ' the label names that segment's upstream section.
                        With ConstituentData.Segment(UpStreamSegment).USSection
                            AddBottomLabel(mycht, mylyr, .RMile, UpStreamSegment & ". " & .Name)
                        End With
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Applies the styling shared by all three charts; DrawGraph overrides the legend position and
    ''' plot fill afterwards, so this call must come first.
    ''' </summary>
    Private Sub SetupChart(ByVal cht As FlexChart, ByVal ChartTitle As String, ByVal XTitle As String, ByVal YTitle As String)
        With cht
            With .Header
                .Content = ChartTitle : .Style.Font = New Font(cht.Font.FontFamily, 11, FontStyle.Bold)
            End With
            With .AxisX
                .Title = XTitle : .TitleStyle.Font = New Font(cht.Font.FontFamily, 10)
                .AxisLine = True : .MajorTickMarks = C1.Chart.TickMark.Cross
                .MajorGrid = True : .MajorGridStyle.LinePattern = C1.Chart.LinePatternEnum.Solid : .MajorGridStyle.StrokeColor = Color.Gray
            End With
            With .AxisY
                .Title = YTitle : .TitleStyle.Font = New Font(cht.Font.FontFamily, 10)
                .AxisLine = True : .MajorTickMarks = C1.Chart.TickMark.Cross
                .MajorGrid = True : .MajorGridStyle.LinePattern = C1.Chart.LinePatternEnum.Solid : .MajorGridStyle.StrokeColor = Color.Gray
            End With
            With .PlotStyle
                .LinePattern = C1.Chart.LinePatternEnum.DashDash : .StrokeColor = Color.Black : .FillColor = SystemColors.Info
            End With
            With .Legend
                .Position = C1.Chart.Position.Top : .BorderStyle.StrokeColor = Color.Black : .Orientation = C1.Chart.Orientation.Horizontal
            End With
            ' Tooltips show the series name and the X and Y values with two decimals.
            .ToolTip.Content = "{seriesName}: (X={X:N2}; Y={Y:N2})"
        End With
    End Sub

    ''' <summary>
    ''' Linear search by exact series name; returns the first match, or Nothing when no series has
    ''' that name.
    ''' </summary>
    Private Function GetSeries(ByVal cht As FlexChart, ByVal SeriesName As String) As C1.Win.Chart.Series
        Dim ser As C1.Win.Chart.Series
        For Each ser In cht.Series
            If ser.Name = SeriesName Then Return ser
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Places the text in data coordinates at the given river mile and at the Y axis's actual
    ''' minimum, so labels line up along the bottom of the plot; the mile arrives as Single.
    ''' </summary>
    Private Sub AddBottomLabel(ByRef cht As FlexChart, ByRef lyr As AnnotationLayer, ByVal x As Single, ByVal text As String)
        Dim ann As New C1.Win.Chart.Annotation.Text
        ann.Content = text : ann.Position = AnnotationPosition.Center
        ann.Attachment = AnnotationAttachment.DataCoordinate : ann.Location = New PointF(x, cht.AxisY.ActualMin)
        ann.Style.StrokeColor = Color.Black
        lyr.Annotations.Add(ann)
    End Sub

    Private Sub lstVariables_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstVariables.ItemCheck
        ' While the last table category is selected, item 0 is forced to stay checked, whatever
        ' change the user attempts.
        If cboCategoryTable.SelectedIndex = cboCategoryTable.Items.Count - 1 AndAlso e.Index = 0 Then e.NewValue = CheckState.Checked
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the checked state changes, so the table is refilled on MouseUp, when
    ''' the new state is in place.
    ''' </summary>
    Private Sub lstVariables_MouseUp(sender As Object, e As MouseEventArgs) Handles lstVariables.MouseUp
        FillTable()
    End Sub

    ''' <summary>
    ''' Both buttons share this handler; the sender's name decides between checking and clearing.
    ''' The loop starts at 1, so item 0 keeps its state, and FillTable runs once after the loop.
    ''' </summary>
    Private Sub btnVarAll_Click(sender As Object, e As EventArgs) Handles btnVarAll.Click, btnVarNone.Click
        With lstVariables
            For i As Integer = 1 To .Items.Count - 1 : .SetItemChecked(i, CType(sender, Button).Name = "btnVarAll") : Next
        End With
        FillTable()
    End Sub
End Class
