Imports System.Drawing.Printing
Imports C1.Chart
Imports C1.Win.Chart

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The cboSegmentProp entry shown in fgSegmentProp before the current one; its edits are
    ''' saved when the choice changes. -1 until an entry has been shown.
    ''' </summary>
    Dim LastSelectedIndex_SegmentProp As Integer = -1

#Region "Network"
    ''' <summary>
    ''' Draws the network with the branch or segment chosen in cboSegmentProp highlighted, after
    ''' checking the model structure silently (picGreen or picRed). Repaints and scrolling skip the
    ''' check, which clears the warnings of the last run that the results window reads.
    ''' </summary>
    Private Sub DrawNetwork(Optional ByVal CheckStructure As Boolean = True)
        If CheckStructure Then
            Dim Green As Boolean = ThisProject.CalcProcess(True)
            picRed.Visible = Not Green
            picGreen.Visible = Green
        End If
        ThisProject.DrawNetwork(picNetwork, vsNetwork, chkSegmentName.Checked, CInt(If(cboSegmentProp.Text Like "Branch*", Val(cboSegmentProp.Text.Substring(6)), 0)), CInt(If(cboSegmentProp.Text Like "Segment*", Val(cboSegmentProp.Text.Substring(7)), 0)))
    End Sub

    Private Sub tpNetwork_Paint(sender As Object, e As PaintEventArgs) Handles tpNetwork.Paint
        If ThisProject IsNot Nothing Then DrawNetwork(False)
    End Sub

    Private Sub chkSegmentName_CheckedChanged(sender As Object, e As EventArgs) Handles chkSegmentName.CheckedChanged
        If ThisProject IsNot Nothing Then DrawNetwork(False)
    End Sub

    Private Sub vsNetwork_Scroll(sender As Object, e As ScrollEventArgs) Handles vsNetwork.Scroll
        DrawNetwork(False)
    End Sub

    Private Sub cboSegmentProp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSegmentProp.SelectedIndexChanged
        ' A separator line has no properties, so the entry before it is chosen again.
        If cboSegmentProp.Text Like "--*" Then cboSegmentProp.SelectedIndex = LastSelectedIndex_SegmentProp : Exit Sub
        ' LoadForm refills the list with SkipSave set, so an index left from the old list is
        ' never written back.
        If LastSelectedIndex_SegmentProp >= 0 And LastSelectedIndex_SegmentProp < cboSegmentProp.Items.Count Then SaveProperties(LastSelectedIndex_SegmentProp)
        LoadProperties()
        LastSelectedIndex_SegmentProp = cboSegmentProp.SelectedIndex
        DrawNetwork()
    End Sub

    Private Sub fgSegmentProp_ValidateEdit(sender As Object, e As C1.Win.FlexGrid.ValidateEditEventArgs) Handles fgSegmentProp.ValidateEdit
        ValidateGrid(CType(sender, MyFlexGrid), e, ErrorProvider)
    End Sub

    ''' <summary>
    ''' The help for a property row: its section, caption and value, and whether it can be edited.
    ''' </summary>
    Private Function PropRowHelp(ByVal Row As Integer) As String
        With fgSegmentProp
            If Row < .Rows.Fixed Or Row >= .Rows.Count Then Return ""
            If .Rows(Row).IsNode Then Return CStr(.Item(Row, 0)) & ": click the box beside it to show or hide its rows."
            Dim Section As String = ""
            For r As Integer = Row - 1 To .Rows.Fixed Step -1
                If .Rows(r).IsNode Then Section = CStr(.Item(r, 0)) & " - " : Exit For
            Next
            Return Section & CStr(.Item(Row, 0)) & " = " & CStr(.Item(Row, 1)) & If(.Rows(Row).AllowEditing, "", " (worked out by GaEst; cannot be edited here)")
        End With
    End Function

    Private Sub fgSegmentProp_MouseMove(sender As Object, e As MouseEventArgs) Handles fgSegmentProp.MouseMove
        Dim Help As String = PropRowHelp(fgSegmentProp.MouseRow)
        If ToolTip.GetToolTip(fgSegmentProp) <> Help Then ToolTip.SetToolTip(fgSegmentProp, Help)
    End Sub

    Private Sub fgSegmentProp_RowColChange(sender As Object, e As EventArgs) Handles fgSegmentProp.RowColChange
        If TabMain.SelectedTab Is tpNetwork Then StatusBarPanelText.Text = PropRowHelp(fgSegmentProp.Row)
    End Sub

    ''' <summary>
    ''' The cboSegmentProp index of the branch name or segment drawn under a point of picNetwork,
    ''' or -1. The positions are those DrawNetwork saved in each branch's and segment's Pt.
    ''' </summary>
    Private Function NetworkItemAt(ByVal X As Integer, ByVal Y As Integer) As Integer
        Dim Prefix As String = ""
        With ThisProject.ProjectData
            Dim g As Graphics = picNetwork.CreateGraphics, BranchFont As New Font("Arial", 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)
            For b As Integer = 1 To .NumBranches
                ' A branch name is drawn centred on Pt and just above it.
                Dim Size As SizeF = g.MeasureString(.Branch(b).Name, BranchFont)
                If Math.Abs(X - .Branch(b).Pt.X) < Size.Width / 2 And Y > .Branch(b).Pt.Y - Size.Height And Y < .Branch(b).Pt.Y Then Prefix = "Branch " & b & ".*"
            Next
            g.Dispose() : BranchFont.Dispose()
            For s As Integer = 1 To .NumSegments
                If Math.Abs(X - .Segment(s).Pt.X) < 10 And Math.Abs(Y - .Segment(s).Pt.Y) < 20 Then Prefix = "Segment " & s & ".*"
            Next
        End With
        If Prefix <> "" Then
            For i As Integer = 0 To cboSegmentProp.Items.Count - 1
                If cboSegmentProp.Items(i) Like Prefix Then Return i
            Next
        End If
        Return -1
    End Function

    Private Sub picNetwork_MouseMove(sender As Object, e As MouseEventArgs) Handles picNetwork.MouseMove
        If ThisProject Is Nothing Then Exit Sub
        Dim i As Integer = NetworkItemAt(e.X, e.Y)
        Dim Tip As String = If(i = -1, "", cboSegmentProp.Items(i))
        If ToolTip.GetToolTip(picNetwork) <> Tip Then ToolTip.SetToolTip(picNetwork, Tip)
    End Sub

    ''' <summary>
    ''' Chooses the branch or segment under the pointer, so the right-click menu then acts on it.
    ''' </summary>
    Private Sub picNetwork_MouseUp(sender As Object, e As MouseEventArgs) Handles picNetwork.MouseUp
        If ThisProject Is Nothing Then Exit Sub
        Dim i As Integer = NetworkItemAt(e.X, e.Y)
        If i <> -1 Then cboSegmentProp.SelectedIndex = i
    End Sub

    Private Sub tbNetwork_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbNetwork.ItemClicked
        NetworkCommand(CStr(e.ClickedItem.Tag))
    End Sub

    Private Sub mnuNetwork_Click(sender As Object, e As EventArgs) Handles mnuNetworkAddBranch.Click, mnuNetworkDeleteBranch.Click, mnuNetworkAppendSegments.Click, mnuNetworkInsertSegment.Click, mnuNetworkDeleteSegment.Click, mnuNetworkCopy.Click, mnuNetworkPrint.Click
        NetworkCommand(CType(sender, ToolStripMenuItem).Text.Replace("&", "").Replace("...", ""))
    End Sub

    ''' <summary>
    ''' Runs a network toolbar button (by Tag) or menu item (by caption) on the branch or segment
    ''' chosen in cboSegmentProp. A chosen segment stands for its branch; with nothing chosen the
    ''' dialogs keep their own defaults and segments are appended to the main stem.
    ''' </summary>
    Private Sub NetworkCommand(ByVal Txt As String)
        Try
            Dim Branch As Integer = If(cboSegmentProp.Text Like "Branch*", Val(cboSegmentProp.Text.Substring(6)), 0)
            Dim Segment As Integer = If(cboSegmentProp.Text Like "Segment*", Val(cboSegmentProp.Text.Substring(7)), 0)
            If Segment <> 0 Then Branch = ThisProject.CalcBN(Segment)
            ' Edits still in the grid are written back before the model changes and the form reloads.
            SaveProperties(cboSegmentProp.SelectedIndex)
            Select Case Txt
                Case "Add Branch"
                    AddBranch(If(Segment = 0, clsProject.EOM, Segment))
                Case "Delete Branch"
                    DeleteBranch(Branch)
                Case "Append Segments"
                    InsertSegment(ThisProject.ProjectData.Branch(If(Branch = 0, 1, Branch)).DSSegment, True, 1)
                Case "Insert Segment"
                    InsertSegment(If(Segment = 0, ThisProject.ProjectData.Branch(If(Branch = 0, 1, Branch)).USSegment, Segment))
                Case "Delete Segment"
                    DeleteSegment(Segment)
                Case "Copy", "Copy Diagram to Clipboard"
                    If picNetwork.Image IsNot Nothing Then Clipboard.SetImage(picNetwork.Image)
                Case "Print"
                    PrintNetwork(True)
            End Select
            DrawNetwork()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub PrintNetwork(ByVal ShowPreview As Boolean)
        DrawNetwork()
        If picNetwork.Image Is Nothing Then Exit Sub
        Dim pd As New PrintDocument
        AddHandler pd.PrintPage, AddressOf pd_PrintNetwork
        ' The global settings are the ones Page Setup edits.
        pd.DefaultPageSettings = PageSettings
        pd.PrinterSettings = PrinterSettings
        If ShowPreview Then
            Dim preview As New MyPrintPreviewDialog
            preview.Document = pd
            ' The preview opens again after Page Setup, which closes it with Retry.
            Do While preview.ShowDialog = DialogResult.Retry
            Loop
        Else
            pd.Print()
        End If
    End Sub

    ''' <summary>
    ''' Prints the diagram as large as fits within the margins, keeping its shape, with the same
    ''' header and footer as the printed charts.
    ''' </summary>
    Private Sub pd_PrintNetwork(sender As Object, ev As PrintPageEventArgs)
        Dim PageEv As PrintPageEventArgs = ev, bmp As Bitmap = Nothing
        ev = PagePicture(PageEv, bmp)
        Dim r As Rectangle = ev.MarginBounds
        Dim img As Image = picNetwork.Image
        Dim Ratio As Double = Math.Min(r.Width / img.Width, r.Height / img.Height)
        Dim fnt As New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        Dim Txt As String = FileName
        Dim Size As SizeF = ev.Graphics.MeasureString(Txt, fnt)
        ev.Graphics.DrawString(Txt, fnt, Brushes.Black, r.Left, r.Top - Size.Height)
        Txt = ThisProject.ProjectData.Name
        Size = ev.Graphics.MeasureString(Txt, fnt)
        ev.Graphics.DrawString(Txt, fnt, Brushes.Black, r.Right - Size.Width, r.Top - Size.Height)
        ev.Graphics.DrawString(CStr(Date.Now), fnt, Brushes.Black, r.Left, r.Bottom)
        Txt = "Page 1 of 1"
        Size = ev.Graphics.MeasureString(Txt, fnt)
        ev.Graphics.DrawString(Txt, fnt, Brushes.Black, r.Right - Size.Width, r.Bottom)
        fnt.Dispose()
        ev.Graphics.DrawImage(img, r.Left, r.Top, CInt(img.Width * Ratio), CInt(img.Height * Ratio))
        ev.HasMorePages = False
        PrintPagePicture(PageEv, ev, bmp)
    End Sub
#End Region

#Region "Profiles"
    ''' <summary>
    ''' Plots the category chosen in cboProfileCat against river mile for the branch chosen in
    ''' cboBranchProfile (entry 0: every branch), one series per branch, the upstream end on the
    ''' left and the values from zero. River miles and flows come from the structure check, so a model that fails it shows
    ''' an empty chart.
    ''' </summary>
    Private Sub DrawGraph()
        If ThisProject Is Nothing OrElse cboProfileCat.SelectedIndex = -1 OrElse cboBranchProfile.SelectedIndex = -1 Then Exit Sub
        Dim Reach As Integer = cboBranchProfile.SelectedIndex
        Dim clrStream() As Color = {Color.Blue, Color.Red, Color.Green, Color.Cyan, Color.Magenta, Color.Tan,
                                    Color.DarkBlue, Color.DarkRed, Color.DarkGreen, Color.DarkCyan, Color.DarkMagenta, Color.Brown}
        With chtProfile
            lyrProfile.Annotations.Clear() : .Series.Clear()
            .Header.Content = If(Reach = 0, "All Branches", ThisProject.ProjectData.Branch(Reach).Name)
            .Header.Style.Font = New Font(.Font.FontFamily, 11, FontStyle.Bold)
            .AxisX.Title = "River Mile" : .AxisY.Title = cboProfileCat.Text
            For Each ax As Axis In {.AxisX, .AxisY}
                ax.TitleStyle.Font = New Font(.Font.FontFamily, 10)
                ax.AxisLine = True : ax.MajorTickMarks = TickMark.Cross
                ax.MajorGrid = True : ax.MajorGridStyle.LinePattern = LinePatternEnum.Solid : ax.MajorGridStyle.StrokeColor = Color.Gray
            Next
            .AxisX.Reversed = True
            .PlotStyle.LinePattern = LinePatternEnum.DashDash : .PlotStyle.StrokeColor = Color.Black : .PlotStyle.FillColor = SystemColors.Info
            .Legend.Position = If(chkLegend.Checked, Position.Top, Position.None)
            .Legend.BorderStyle.StrokeColor = Color.Black : .Legend.Orientation = Orientation.Horizontal
            .ChartType = ChartType.LineSymbols
            .ToolTip.Content = "{seriesName}: (X={X:N2}; Y={Y:N2})"
        End With
        If Not ThisProject.CalcProcess(True) Then Exit Sub

        With ThisProject.ProjectData
            For b As Integer = 1 To .NumBranches
                If Reach = 0 Or Reach = b Then
                    Dim dat As New List(Of clsChartData), sld As New C1.Win.Chart.Series
                    sld.Name = .Branch(b).Name : sld.DataSource = dat : sld.BindingX = "X" : sld.Binding = "Y"
                    sld.Style.StrokeColor = clrStream((b - 1) Mod 12) : sld.SymbolStyle.StrokeColor = sld.Style.StrokeColor : sld.SymbolStyle.FillColor = sld.Style.StrokeColor
                    sld.SymbolMarker = ConvertToFlexChartMarker((b - 1 + 2) Mod 16) : sld.SymbolSize = 4
                    chtProfile.Series.Add(sld)
                    Dim s As Integer = .Branch(b).USSegment
                    For j As Integer = 0 To .Branch(b).NumSegments - 1
                        With .Segment(s)
                            ' The order follows the category list filled in LoadForm.
                            dat.Add(New clsChartData(.RMile, Choose(cboProfileCat.SelectedIndex + 1, .USSection.Area, .USSection.Dispersion, .Length, .Volume, .Depth, .Temp, .pH,
                                .Trib.Flow.CalcFlow, .Trib.Flow.CalcFlow * clsProject.MGD_CFS, .Trib.CBOD, .Trib.CBOD2, .Trib.NBOD, .Trib.DODef, .Trib.Salinity, .Trib.Chloride, .Trib.NH3, .Trib.Substance,
                                .KSOD, .KPR, .SumFlow, .SumFlow * clsProject.MGD_CFS, .K1d, .KCBOD2, .K3d, .KNH3, .KSubstance, .K2), s))
                            If chkSegmentNumbers.Checked Then
                                Dim txt As New C1.Win.Chart.Annotation.Text
                                txt.Content = CStr(s) : txt.Position = C1.Chart.Annotation.AnnotationPosition.Center
                                txt.Attachment = C1.Chart.Annotation.AnnotationAttachment.DataIndex : txt.SeriesIndex = chtProfile.Series.IndexOf(sld) : txt.PointIndex = j
                                lyrProfile.Annotations.Add(txt)
                            End If
                            s = .DSSegment
                        End With
                    Next
                End If
            Next
        End With
        SetAxisLimits(chtProfile, chtProfile.AxisX)
        SetAxisLimits(chtProfile, chtProfile.AxisY, True)
    End Sub

    Private Sub chkSegmentNumbers_CheckedChanged(sender As Object, e As EventArgs) Handles chkSegmentNumbers.CheckedChanged
        DrawGraph()
    End Sub
#End Region

#Region "Other Files"
    ''' <summary>
    ''' Lists a file in lvFileList under its name, with its shell icon keyed by its path. A file
    ''' whose icon cannot be had is listed without one.
    ''' </summary>
    Private Sub AddOtherFile(ByVal Path As String)
        Dim Item As ListViewItem = lvFileList.Items.Add(IO.Path.GetFileName(Path), Path)
        Item.Tag = Path
        For Each Small As Boolean In {False, True}
            Dim Ico As Icon = ExtractIcon.GetIcon(Path, Small)
            If Ico IsNot Nothing Then
                CType(If(Small, ilSmallIcons, ilLargeIcons), ImageList).Images.Add(Path, Ico)
                ExtractIcon.DisposeIcon(Ico)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Appends a file to the project's Other Project Files and lists it.
    ''' </summary>
    Private Sub AddProjectFile(ByVal Path As String)
        NumOtherProjectFiles += 1
        ReDim Preserve OtherProjectFiles(NumOtherProjectFiles)
        OtherProjectFiles(NumOtherProjectFiles) = Path
        AddOtherFile(Path)
        ThisProject.ProjectData.Modified = True
    End Sub

    Private Sub tbProjectFiles_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbProjectFiles.ItemClicked
        OtherFilesCommand(CStr(e.ClickedItem.Tag))
    End Sub

    Private Sub mnuOther_Click(sender As Object, e As EventArgs) Handles mnuOtherOpen.Click, mnuOtherAdd.Click, mnuOtherRemove.Click
        OtherFilesCommand(CType(sender, ToolStripMenuItem).Text.Replace("&", "").Replace("...", ""))
    End Sub

    Private Sub lvFileList_DoubleClick(sender As Object, e As EventArgs) Handles lvFileList.DoubleClick
        OtherFilesCommand("Open")
    End Sub

    Private Sub lvFileList_MouseDown(sender As Object, e As MouseEventArgs) Handles lvFileList.MouseDown
        ' Under Mono a click selects an item without focusing the list, so the Delete key would not
        ' reach it.
        lvFileList.Focus()
    End Sub

    Private Sub lvFileList_KeyUp(sender As Object, e As KeyEventArgs) Handles lvFileList.KeyUp
        If e.KeyCode = Keys.Delete Then OtherFilesCommand("Remove")
    End Sub

    Private Sub lvFileList_DragEnter(sender As Object, e As DragEventArgs) Handles lvFileList.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub lvFileList_DragDrop(sender As Object, e As DragEventArgs) Handles lvFileList.DragDrop
        Try
            For Each f As String In CType(e.Data.GetData(DataFormats.FileDrop), String())
                AddProjectFile(f)
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs an Other Files toolbar button (by Tag) or menu item (by caption). Remove and Open act
    ''' on the selected files; removing a file only takes it off the list.
    ''' </summary>
    Private Sub OtherFilesCommand(ByVal Txt As String)
        Try
            If Txt Like "Add*" Then
                Dim dlg As New OpenFileDialog With {.Title = "Add Other Project Files", .Filter = "All Files (*.*)|*.*", .Multiselect = True}
                If dlg.ShowDialog(Me) = DialogResult.OK Then
                    For Each f As String In dlg.FileNames
                        AddProjectFile(f)
                    Next
                End If
                dlg.Dispose()
            ElseIf Txt Like "Remove*" Then
                For Each Item As ListViewItem In lvFileList.SelectedItems.Cast(Of ListViewItem).ToList
                    Dim i As Integer = Array.IndexOf(OtherProjectFiles, Item.Tag, 1, NumOtherProjectFiles)
                    For r As Integer = i To NumOtherProjectFiles - 1
                        OtherProjectFiles(r) = OtherProjectFiles(r + 1)
                    Next
                    NumOtherProjectFiles -= 1
                    Item.Remove()
                    ThisProject.ProjectData.Modified = True
                Next
            ElseIf Txt Like "Open*" Then
                For Each Item As ListViewItem In lvFileList.SelectedItems
                    Try
                        StartProcess(Item.Tag)
                    Catch ex As Exception
                        ErrorMsg(ex.Message)
                    End Try
                Next
            ElseIf Txt = "LgIcons" Then
                lvFileList.View = View.LargeIcon
            ElseIf Txt = "SmIcons" Then
                lvFileList.View = View.SmallIcon
            ElseIf Txt = "List" Then
                lvFileList.View = View.List
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

End Class
