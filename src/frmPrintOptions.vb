''' <summary>
''' Asks what to output (this grid or graph, this tab with all its categories, or all tabs, with or
''' without the graphs) and where to send it. The caller sets OutputTo, IsGrid and TabName first
''' and reads OutputTo and the option buttons after OK.
''' </summary>
Public Class frmPrintOptions
    Friend OutputTo As enumOutput
    Public IsGrid As Boolean
    Public TabName As String
    Private sFileName As String

    Private Sub frmPrintOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        optPreview.Checked = OutputTo = enumOutput.outputPreview
        optPrint.Checked = OutputTo = enumOutput.outputPrint
        optFile.Checked = OutputTo = enumOutput.outputFile
        optExcel.Checked = OutputTo = enumOutput.outputExcel
        optThisTab.Text = "This &tab (" & TabName.Trim & "), all categories"
        ' Grid tabs start with the graphs included, graph tabs without.
        chkAllGraphs.Checked = IsGrid
        optThisTab.Checked = True
        chkAllGraphs.Enabled = optAllTabs.Checked
    End Sub

    Private Sub optAllTabs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAllTabs.CheckedChanged
        chkAllGraphs.Enabled = optAllTabs.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        OutputTo = IIf(optPrint.Checked, enumOutput.outputPrint, IIf(optFile.Checked, enumOutput.outputFile, IIf(optExcel.Checked, enumOutput.outputExcel, enumOutput.outputPreview)))
    End Sub

    Private Sub btnPageSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPageSetup.Click
        PageSetup()
    End Sub

    ''' <summary>
    ''' The workbook for a chart or diagram sent to Excel on its own, asked for the first time it is
    ''' read; "" when the user cancels, and the workbook then opens unsaved.
    ''' </summary>
    Public ReadOnly Property FileName As String
        Get
            If sFileName Is Nothing Then
                sFileName = ""
                Dim dlg As New SaveFileDialog
                With dlg
                    .Filter = "Excel Files (*.xlsx)|*.xlsx"
                    .DefaultExt = "xlsx"
                    .AddExtension = True
                    If .ShowDialog = DialogResult.OK AndAlso .FileName <> "" Then
                        sFileName = .FileName
                        FixFilename(sFileName)
                    End If
                End With
            End If
            Return sFileName
        End Get
    End Property
End Class
