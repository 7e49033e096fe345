Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports C1.Win.FlexGrid

''' <summary>
''' The report document. AddGridContents and AddImage append titled blocks to fgPrint, one grid row
''' per printed line, and a picture takes one row of its own. Print sends the rows to the print
''' preview, the printer, a tab-delimited text file or an Excel workbook.
''' </summary>
Public Class frmPrint
    ' Pictures by the fgPrint row that stands for them.
    Private Images As New Dictionary(Of Integer, Image)
    ' Rows of the string blocks; their text may run on over empty cells to the right.
    Private TextRows As New HashSet(Of Integer)
    ' Blocks (first and last row) that start on a new page rather than break, when they fit one.
    Private Blocks As New List(Of Point)
    ' The layout, made as the first page prints.
    Private Pages As New List(Of List(Of Integer))
    Private ColWidth() As Single
    Private RowHeight() As Single
    Private PageScale As Single
    Private PageNum As Integer

    ''' <summary>
    ''' With ClearContents, starts an empty document.
    ''' </summary>
    Friend Sub Initialize(ByVal ClearContents As Boolean)
        If Not ClearContents Then Exit Sub
        With fgPrint
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Rows.Count = 0
            .Cols.Count = 1
            .Styles.Add("Title").Font = New Font(.Font.FontFamily, .Font.SizeInPoints + 1, FontStyle.Bold, GraphicsUnit.Point)
            With .Styles.Add("Hdr")
                .Font = New Font(fgPrint.Font, FontStyle.Bold)
                .TextAlign = TextAlignEnum.CenterCenter
                .WordWrap = True
            End With
            .Styles.Add("UL").Font = New Font(.Font, FontStyle.Underline)
        End With
        Images.Clear()
        TextRows.Clear()
        Blocks.Clear()
    End Sub

    ''' <summary>
    ''' Adds a titled block of text: rows are separated by "|" and cells by "~". At most NumRows rows
    ''' are taken, and the block spans at least NumCols columns from column ColShift.
    ''' </summary>
    Friend Sub AddGridContents(ByVal Title As String, ByVal Contents As String, ByVal NumRows As Integer, ByVal NumCols As Integer, ByVal ColShift As Integer)
        Dim First As Integer = fgPrint.Rows.Count
        AddTitle(Title)
        Dim Lines() As String = Contents.Split("|"c)
        For i As Integer = 0 To Math.Min(NumRows, Lines.Length) - 1
            TextRows.Add(AddCells(Lines(i).Split("~"c), ColShift, Nothing))
        Next
        If fgPrint.Cols.Count < ColShift + NumCols Then fgPrint.Cols.Count = ColShift + NumCols
        If fgPrint.Rows.Count > First Then Blocks.Add(New Point(First, fgPrint.Rows.Count - 1))
    End Sub

    ''' <summary>
    ''' Adds a titled copy of a grid as it stands, its fixed rows as headings, from column ColShift.
    ''' With KeepTogether the whole table starts a new page when it would break but fits one page;
    ''' otherwise only the title and the first rows are kept together.
    ''' </summary>
    Friend Sub AddGridContents(ByVal Title As String, ByVal Grid As MyFlexGrid, ByVal ColShift As Integer, ByVal KeepTogether As Boolean)
        Dim First As Integer = fgPrint.Rows.Count
        AddTitle(Title)
        Dim Cells As New List(Of String)
        For r As Integer = 0 To Grid.Rows.Count - 1
            Cells.Clear()
            For c As Integer = 0 To Grid.Cols.Count - 1
                If Grid.Cols(c).Visible Then Cells.Add(If(Grid.GetData(r, c) Is Nothing, "", Grid.GetData(r, c).ToString))
            Next
            AddCells(Cells.ToArray, ColShift, IIf(r < Grid.Rows.Fixed, fgPrint.Styles("Hdr"), Nothing))
        Next
        If fgPrint.Rows.Count > First Then Blocks.Add(New Point(First, IIf(KeepTogether, fgPrint.Rows.Count - 1, Math.Min(First + 3, fgPrint.Rows.Count - 1))))
    End Sub

    ''' <summary>
    ''' Adds a titled picture.
    ''' </summary>
    Friend Sub AddImage(ByVal Img As Image, ByVal Title As String)
        Dim First As Integer = fgPrint.Rows.Count
        AddTitle(Title)
        Dim r As Integer = AddCells({""}, 0, Nothing)
        ' A copy, since the caller may dispose of its picture before the document prints.
        Images(r) = New Bitmap(Img)
        Blocks.Add(New Point(First, r))
    End Sub

    ''' <summary>
    ''' Adds a titled picture of the chart as it is drawn now.
    ''' </summary>
    Friend Sub AddImage(ByVal Chart As C1.Win.Chart.FlexChart, ByVal Title As String)
        Dim bmp As New Bitmap(Math.Max(400, Chart.Width), Math.Max(300, Chart.Height))
        Dim g As Graphics = Graphics.FromImage(bmp)
        Chart.DrawChart(g, bmp.Size)
        g.Dispose()
        AddImage(bmp, Title)
    End Sub

    ''' <summary>
    ''' Sends the document to the print preview, the printer (both through the global page
    ''' settings), a tab-delimited text file or an Excel workbook chosen by the user.
    ''' </summary>
    Friend Overloads Sub Print(ByVal Dest As enumOutput)
        Try
            Select Case Dest
                Case enumOutput.outputPreview, enumOutput.outputPrint
                    pdReport.DefaultPageSettings = PageSettings
                    pdReport.PrinterSettings = PrinterSettings
                    If Dest = enumOutput.outputPreview Then
                        Dim dlg As New MyPrintPreviewDialog
                        dlg.Document = pdReport
                        ' Page Setup in the preview closes it with Retry; it opens again on the new pages.
                        Do While dlg.ShowDialog = DialogResult.Retry
                        Loop
                        dlg.Dispose()
                    Else
                        pdReport.Print()
                    End If
                Case enumOutput.outputFile
                    Dim sFile As String = AskFileName("Text Files (*.txt)|*.txt|All Files (*.*)|*.*")
                    If sFile <> "" Then SaveText(sFile)
                Case enumOutput.outputExcel
                    Dim sFile As String = AskFileName("Excel Files (*.xlsx)|*.xlsx")
                    If sFile <> "" Then SaveWorkbook(sFile)
            End Select
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ' A new row with the cells from column ColShift; a cell starting with "_" is underlined.
    Private Function AddCells(ByVal Cells() As String, ByVal ColShift As Integer, ByVal Style As CellStyle) As Integer
        With fgPrint
            .Rows.Count += 1
            Dim r As Integer = .Rows.Count - 1
            If .Cols.Count < ColShift + Cells.Length Then .Cols.Count = ColShift + Cells.Length
            For i As Integer = 0 To Cells.Length - 1
                Dim s As String = Cells(i)
                If s Like "_*" Then
                    s = s.Replace("_", "")
                    .SetCellStyle(r, ColShift + i, .Styles("UL"))
                ElseIf Style IsNot Nothing Then
                    .SetCellStyle(r, ColShift + i, Style)
                End If
                .SetData(r, ColShift + i, s)
            Next
            Return r
        End With
    End Function

    Private Sub AddTitle(ByVal Title As String)
        If Title <> "" Then TextRows.Add(AddCells({Title}, 0, fgPrint.Styles("Title")))
    End Sub

    Private Function CellText(ByVal r As Integer, ByVal c As Integer) As String
        If c >= fgPrint.Cols.Count Then Return ""
        Dim v As Object = fgPrint.GetData(r, c)
        Return If(v Is Nothing, "", v.ToString)
    End Function

    Private Function CellFont(ByVal r As Integer, ByVal c As Integer) As Font
        Dim cs As CellStyle = fgPrint.GetCellRange(r, c).Style
        Return If(cs Is Nothing, fgPrint.Font, cs.Font)
    End Function

    ' The save dialog; "" when cancelled.
    Private Function AskFileName(ByVal Filter As String) As String
        Dim dlg As New SaveFileDialog
        With dlg
            .Filter = Filter
            .AddExtension = True
            If .ShowDialog = DialogResult.OK AndAlso .FileName <> "" Then
                Return .FileName
            End If
        End With
        Return ""
    End Function

    ''' <summary>
    ''' One line per row, cells separated by tabs; a picture keeps only its title line.
    ''' </summary>
    Private Sub SaveText(ByVal FileName As String)
        Dim sw As New StreamWriter(FileName)
        For r As Integer = 0 To fgPrint.Rows.Count - 1
            If Images.ContainsKey(r) Then Continue For
            Dim Cells As New List(Of String)
            For c As Integer = 0 To fgPrint.Cols.Count - 1
                Cells.Add(CellText(r, c).Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " "))
            Next
            sw.WriteLine(String.Join(vbTab, Cells).TrimEnd(CChar(vbTab)))
        Next
        sw.Close()
    End Sub

    ''' <summary>
    ''' The rows on one sheet: numbers as numbers shown as in the report, headings and titles bold,
    ''' pictures in place.
    ''' </summary>
    Private Sub SaveWorkbook(ByVal FileName As String)
        Dim xls As New clsExcel
        xls.AddSheet("GaEst Report")
        Dim xr As Integer = 1
        Dim d As Double
        For r As Integer = 0 To fgPrint.Rows.Count - 1
            If Images.ContainsKey(r) Then
                xr = xls.AddPicture(Images(r), xr)
                Continue For
            End If
            For c As Integer = 0 To fgPrint.Cols.Count - 1
                Dim s As String = CellText(r, c)
                If s = "" Then Continue For
                With xls.CurrentSheet.Cell(xr, c + 1)
                    If Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, d) AndAlso Not (Double.IsNaN(d) OrElse Double.IsInfinity(d)) Then
                        .Value = d
                        .Style.NumberFormat.Format = If(s.ToUpper.Contains("E"), "0.000E+00", If(s.Contains("."), "0." & New String("0"c, s.Length - s.IndexOf(".") - 1), "0"))
                    Else
                        .Value = s
                    End If
                    If CellFont(r, c).Bold Then .Style.Font.Bold = True
                    If CellFont(r, c).Underline Then .Style.Font.Underline = ClosedXML.Excel.XLFontUnderlineValues.Single
                End With
            Next
            xr += 1
        Next
        xls.Save(FileName)
        xls.Close()
    End Sub

    Private Sub pdReport_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles pdReport.BeginPrint
        PageNum = 0
    End Sub

    ' Column widths from the text that has to fit (text-block cells followed by an empty cell run
    ' on instead), one scale that fits them across the page, row heights, and then the pages.
    Private Sub Layout(ByVal g As Graphics, ByVal Bounds As Rectangle)
        Dim nCols As Integer = fgPrint.Cols.Count
        ReDim ColWidth(nCols - 1)
        ReDim RowHeight(fgPrint.Rows.Count - 1)
        For r As Integer = 0 To fgPrint.Rows.Count - 1
            For c As Integer = 0 To nCols - 1
                Dim s As String = CellText(r, c)
                If s = "" OrElse (TextRows.Contains(r) AndAlso CellText(r, c + 1) = "") Then Continue For
                Dim w As Single = g.MeasureString(s.Replace(vbCr, vbLf), CellFont(r, c)).Width + 8
                ColWidth(c) = Math.Max(ColWidth(c), Math.Min(w, Bounds.Width / 2.0F))
            Next
        Next
        For c As Integer = 0 To nCols - 1
            ColWidth(c) = Math.Max(ColWidth(c), 24)
        Next
        PageScale = Math.Min(1.0F, Bounds.Width / ColWidth.Sum)
        For r As Integer = 0 To fgPrint.Rows.Count - 1
            If Images.ContainsKey(r) Then
                With Images(r)
                    RowHeight(r) = Math.Min(Bounds.Height * 0.9F, CSng(.Height * Math.Min(1.0, Bounds.Width / .Width)))
                End With
            Else
                Dim h As Single = 0
                For c As Integer = 0 To nCols - 1
                    h = Math.Max(h, g.MeasureString(If(CellText(r, c) = "", "A", CellText(r, c).Replace(vbCr, vbLf)), CellFont(r, c)).Height)
                Next
                RowHeight(r) = (h + 4) * PageScale
            End If
        Next

        Pages.Clear()
        Dim y As Single = 0
        Dim Page As New List(Of Integer)
        For r As Integer = 0 To fgPrint.Rows.Count - 1
            Dim h As Single = RowHeight(r)
            For Each b As Point In Blocks
                If b.X = r Then
                    Dim bh As Single = 0
                    For i As Integer = b.X To b.Y : bh += RowHeight(i) : Next
                    If bh <= Bounds.Height Then h = Math.Max(h, bh)
                End If
            Next
            If y + h > Bounds.Height AndAlso Page.Count > 0 Then
                Pages.Add(Page)
                Page = New List(Of Integer)
                y = 0
            End If
            Page.Add(r)
            y += RowHeight(r)
        Next
        If Page.Count > 0 OrElse Pages.Count = 0 Then Pages.Add(Page)
    End Sub

    ' Each page is printed as a picture (modCommon.PagePicture).
    Private Sub pdReport_PrintPage(ByVal sender As Object, ByVal ev As PrintPageEventArgs) Handles pdReport.PrintPage
        Dim bmp As Bitmap = Nothing
        Dim Drawn As PrintPageEventArgs = PagePicture(ev, bmp)
        DrawPage(Drawn.Graphics, ev.MarginBounds)
        PageNum += 1
        Drawn.HasMorePages = PageNum < Pages.Count
        PrintPagePicture(ev, Drawn, bmp)
    End Sub

    Private Sub DrawPage(ByVal g As Graphics, ByVal b As Rectangle)
        If PageNum = 0 Then Layout(g, b)

        ' The file and model names above the top margin, the time and the page number below the
        ' bottom margin, as on printed charts.
        Dim fnt As New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        Dim s As String = FileName
        g.DrawString(s, fnt, Brushes.Black, b.Left, b.Top - g.MeasureString(s, fnt).Height)
        s = If(ThisProject Is Nothing, "", ThisProject.ProjectData.Name)
        g.DrawString(s, fnt, Brushes.Black, b.Right - g.MeasureString(s, fnt).Width, b.Top - g.MeasureString(s, fnt).Height)
        g.DrawString(CStr(Date.Now), fnt, Brushes.Black, b.Left, b.Bottom)
        s = "Page " & (PageNum + 1) & " of " & Pages.Count
        g.DrawString(s, fnt, Brushes.Black, b.Right - g.MeasureString(s, fnt).Width, b.Bottom)

        Dim y As Single = b.Top
        For Each r As Integer In Pages(PageNum)
            If Images.ContainsKey(r) Then
                Dim img As Image = Images(r)
                Dim w As Single = RowHeight(r) * img.Width / img.Height
                g.DrawImage(img, b.Left, y, w, RowHeight(r))
            Else
                Dim x As Single = b.Left
                For c As Integer = 0 To fgPrint.Cols.Count - 1
                    Dim txt As String = CellText(r, c).Replace(vbCr, vbLf)
                    If txt <> "" Then
                        ' Text runs on over the empty cells to its right.
                        Dim w As Single = ColWidth(c)
                        Dim c2 As Integer = c + 1
                        Do While c2 < fgPrint.Cols.Count AndAlso CellText(r, c2) = ""
                            w += ColWidth(c2)
                            c2 += 1
                        Loop
                        ' Up to the right margin when nothing follows.
                        If c2 = fgPrint.Cols.Count Then w = Math.Max(w, (b.Right - x) / PageScale)
                        Dim cs As CellStyle = fgPrint.GetCellRange(r, c).Style
                        Dim sf As New StringFormat With {.Trimming = StringTrimming.EllipsisCharacter}
                        Dim d As Double
                        If cs Is fgPrint.Styles("Hdr") Then
                            sf.Alignment = StringAlignment.Center
                            w = ColWidth(c)
                        ElseIf Double.TryParse(txt, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
                            sf.Alignment = StringAlignment.Far
                            w = ColWidth(c)
                        End If
                        Dim f As Font = CellFont(r, c)
                        Dim sfnt As New Font(f.FontFamily, f.SizeInPoints * PageScale, f.Style, GraphicsUnit.Point)
                        g.DrawString(txt, sfnt, Brushes.Black, New RectangleF(x + 2 * PageScale, y + 2 * PageScale, w * PageScale - 4 * PageScale, RowHeight(r)), sf)
                        sfnt.Dispose()
                        If cs Is fgPrint.Styles("Hdr") Then g.DrawLine(Pens.Gray, x, y + RowHeight(r) - 1, x + ColWidth(c) * PageScale, y + RowHeight(r) - 1)
                    End If
                    x += ColWidth(c) * PageScale
                Next
            End If
            y += RowHeight(r)
        Next
    End Sub
End Class
