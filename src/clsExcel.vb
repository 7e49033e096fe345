Imports ClosedXML.Excel
Imports System.IO

''' <summary>
''' An Excel workbook built in memory (ClosedXML). New starts an empty workbook, each export adds a
''' sheet, and Save writes it as .xlsx. Close on a workbook that was never saved saves it to a
''' temporary .xlsx and opens that with the desktop's program, so the user sees the data in Excel.
''' </summary>
Public Class clsExcel
    Private Book As XLWorkbook
    Private Sheet As IXLWorksheet
    Private Saved As Boolean

    Public Sub New()
        Create()
    End Sub

    ''' <summary>
    ''' Starts a new, empty workbook in place of the current one.
    ''' </summary>
    Public Sub Create()
        Book = New XLWorkbook
        Sheet = Nothing
        Saved = False
    End Sub

    ''' <summary>
    ''' Adds a sheet and makes it current. Excel limits names to 31 characters without : \ / ? * [ ],
    ''' and a name already used gets a number.
    ''' </summary>
    Public Sub AddSheet(ByVal SheetName As String)
        Dim sName As String = SheetName
        For Each c As Char In ":\/?*[]"
            sName = sName.Replace(c, "_"c)
        Next
        If sName.Trim = "" Then sName = "Sheet"
        If sName.Length > 31 Then sName = sName.Substring(0, 31)
        Dim n As Integer = 1
        Dim sTry As String = sName
        Do While Book.Worksheets.Contains(sTry)
            n += 1
            sTry = sName.Substring(0, Math.Min(sName.Length, 27)) & " (" & n & ")"
        Loop
        Sheet = Book.Worksheets.Add(sTry)
    End Sub

    ''' <summary>
    ''' Pastes the picture on the clipboard into the current sheet below its last used row, always
    ''' as a copy: a saved workbook has no linked picture, so Link changes nothing. When the
    ''' clipboard gives no picture back (Mono's clipboard cannot), the user is told and nothing is
    ''' pasted.
    ''' </summary>
    Public Sub PasteToSheet(ByVal Link As Boolean)
        Dim img As Image = Clipboard.GetImage()
        If img Is Nothing Then
            ErrorMsg("The clipboard holds no picture to paste into the workbook.", Nothing)
            Exit Sub
        End If
        AddPicture(img, NextRow())
    End Sub

    ''' <summary>
    ''' Puts one chart on a new sheet: its title in A1, the data of every series as a table below
    ''' (an X and a Y column for each series) and a picture of the chart, drawn with its font size
    ''' times FontScale, to the right of the table. The annotation texts of Layer follow the table.
    ''' </summary>
    Public Sub ExportC1Chart(ByVal Chart As C1.Win.Chart.FlexChart, ByVal FontScale As Double, ByVal SheetTitle As String, ByVal Layer As C1.Win.Chart.Annotation.AnnotationLayer)
        AddSheet(If(SheetTitle = "", "Chart " & (Book.Worksheets.Count + 1), SheetTitle))
        Sheet.Cell(1, 1).Value = If(SheetTitle = "", "" & Chart.Header.Content, SheetTitle)
        Sheet.Cell(1, 1).Style.Font.Bold = True
        Dim LastRow As Integer = 3
        For s As Integer = 0 To Chart.Series.Count - 1
            With Chart.Series(s)
                Dim xs() As Double = .GetValues(1)
                Dim ys() As Double = .GetValues(0)
                Sheet.Cell(3, 2 * s + 1).Value = "" & Chart.AxisX.Title
                Sheet.Cell(3, 2 * s + 2).Value = If(String.IsNullOrEmpty(.Name), "" & Chart.AxisY.Title, .Name)
                For i As Integer = 0 To ys.Length - 1
                    If i < xs.Length AndAlso Not Double.IsNaN(xs(i)) Then Sheet.Cell(4 + i, 2 * s + 1).Value = xs(i)
                    If Not Double.IsNaN(ys(i)) Then Sheet.Cell(4 + i, 2 * s + 2).Value = ys(i)
                Next
                LastRow = Math.Max(LastRow, 3 + ys.Length)
            End With
        Next
        Sheet.Row(3).Style.Font.Bold = True
        If Layer IsNot Nothing Then
            Dim r As Integer = LastRow + 2
            For Each a As C1.Win.Chart.Annotation.AnnotationBase In Layer.Annotations
                If TypeOf a Is C1.Win.Chart.Annotation.Text Then
                    Sheet.Cell(r, 1).Value = "" & CType(a, C1.Win.Chart.Annotation.Text).Content
                    r += 1
                End If
            Next
        End If

        ' The picture is drawn by the chart itself rather than taken from the clipboard.
        Dim bmp As New Bitmap(Math.Max(400, Chart.Width), Math.Max(300, Chart.Height))
        Dim fnt As Font = Chart.Font
        Try
            Chart.Font = New Font(fnt.FontFamily, CSng(fnt.SizeInPoints * FontScale), fnt.Style, GraphicsUnit.Point)
            Dim g As Graphics = Graphics.FromImage(bmp)
            Chart.DrawChart(g, bmp.Size)
            g.Dispose()
        Finally
            Chart.Font = fnt
        End Try
        AddPicture(bmp, 3, 2 * Chart.Series.Count + 2)
    End Sub

    ''' <summary>
    ''' Writes the workbook as .xlsx to FileName. A FileName of "" (the user chose none) saves
    ''' nothing, so Close then opens the workbook unsaved.
    ''' </summary>
    Public Sub Save(ByVal FileName As String)
        If FileName = "" Then Exit Sub
        If Book.Worksheets.Count = 0 Then AddSheet("Sheet1")
        Book.SaveAs(FileName)
        Saved = True
    End Sub

    ''' <summary>
    ''' Ends the workbook. One that was never saved goes to a temporary .xlsx, opened with the
    ''' desktop's program for the user to view or save.
    ''' </summary>
    Public Sub Close()
        If Not Saved AndAlso Book.Worksheets.Count > 0 Then
            Dim sFile As String = Path.Combine(Path.GetTempPath(), "GaEst " & Format(Now, "yyyyMMdd-HHmmss") & ".xlsx")
            Save(sFile)
            StartProcess(sFile)
        End If
        Book.Dispose()
        Book = Nothing
        Sheet = Nothing
    End Sub

    ''' <summary>
    ''' The current sheet, for writers that fill cells themselves (frmPrint).
    ''' </summary>
    Friend ReadOnly Property CurrentSheet As IXLWorksheet
        Get
            If Sheet Is Nothing Then AddSheet("Sheet1")
            Return Sheet
        End Get
    End Property

    ''' <summary>
    ''' The first row below everything used on the current sheet.
    ''' </summary>
    Private Function NextRow() As Integer
        Dim used As IXLRow = CurrentSheet.LastRowUsed()
        Return If(used Is Nothing, 1, used.RowNumber() + 2)
    End Function

    ''' <summary>
    ''' Places a picture with its top left corner at the given cell of the current sheet and returns
    ''' the first row below it (rows of the default 20 pixels).
    ''' </summary>
    Friend Function AddPicture(ByVal Img As Image, ByVal Row As Integer, Optional ByVal Col As Integer = 1) As Integer
        Dim ms As New MemoryStream
        Img.Save(ms, Imaging.ImageFormat.Png)
        ms.Position = 0
        CurrentSheet.AddPicture(ms).MoveTo(CurrentSheet.Cell(Row, Col))
        Return Row + CInt(Math.Ceiling(Img.Height / 20)) + 1
    End Function
End Class
