' SCAFFOLD (throwaway, owner "reports"): delete each piece when the real one is written.
Public Class frmPrint
    Inherits Form
    Friend fgPrint As New MyFlexGrid
    Friend Sub Initialize(Flag As Boolean)
    End Sub
    Friend Sub AddGridContents(Title As String, Grid As MyFlexGrid, ColShift As Integer, Combined As Boolean)
    End Sub
    Friend Sub AddGridContents(Title As String, Contents As String, NumRows As Integer, NumCols As Integer, ColShift As Integer)
    End Sub
    Friend Sub AddImage(Img As Image, Title As String)
    End Sub
    Friend Sub AddImage(Chart As C1.Win.Chart.FlexChart, Title As String)
    End Sub
    Friend Overloads Sub Print(Dest As enumOutput)
    End Sub
End Class
Public Class frmPrintOptions
    Inherits Form
    Friend OutputTo As enumOutput
    Public IsGrid As Boolean
    Public TabName As String
    Public FileName As String
    Friend WithEvents optAllTabs As New RadioButton
    Friend WithEvents optThisGrid As New RadioButton
    Friend WithEvents chkAllGraphs As New CheckBox
End Class
Public Class frmReportOptions
    Inherits Form
End Class
Public Class clsExcel
    Public Sub Create()
    End Sub
    Public Sub AddSheet(SheetName As String)
    End Sub
    Public Sub PasteToSheet(Flag As Boolean)
    End Sub
    Public Sub ExportC1Chart(Chart As C1.Win.Chart.FlexChart, FontScale As Double, SheetTitle As String, Layer As C1.Win.Chart.Annotation.AnnotationLayer)
    End Sub
    Public Sub Save(FileName As String)
    End Sub
    Public Sub Close()
    End Sub
End Class
