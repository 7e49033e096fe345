''' <summary>
''' Report settings: the four heading lines of the current model (its own, or linked to its
''' description), whether BuildReport prints the heading lines and the footnotes, and where the
''' reports of the Reports menus are sent.
''' </summary>
Public Class frmReportOptions
    ' The model's own heading lines, kept while the text boxes show the description.
    Private sHeadings(3) As String

    Private Function Headings() As TextBox()
        Return {txtHeading1, txtHeading2, txtHeading3, txtHeading4}
    End Function

    Private Sub frmReportOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ThisProject.ProjectData
            For i As Integer = 0 To 3
                sHeadings(i) = .ReportHeading(i)
            Next
            chkLinked.Checked = .ReportHeadingLinked
        End With
        ShowHeadings()
        chkHeader.Checked = CBool(GetSetting("GAEST", "Reports", "Print Header", CStr(True)))
        chkFooter.Checked = CBool(GetSetting("GAEST", "Reports", "Print Footer", CStr(True)))
        Dim iOut As enumOutput = CType(CInt(GetSetting("GAEST", "Reports", "Output", CStr(0))), enumOutput)
        optPreview.Checked = iOut = enumOutput.outputPreview
        optPrint.Checked = iOut = enumOutput.outputPrint
        optFile.Checked = iOut = enumOutput.outputFile
        optExcel.Checked = iOut = enumOutput.outputExcel
    End Sub

    ' Linked headings show the description lines, read-only; otherwise the model's own lines.
    Private Sub ShowHeadings()
        For i As Integer = 0 To 3
            Headings(i).Text = IIf(chkLinked.Checked, ThisProject.ProjectData.Description(i), sHeadings(i))
            Headings(i).ReadOnly = chkLinked.Checked
        Next
    End Sub

    Private Sub chkLinked_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLinked.CheckedChanged
        ' Lines typed before linking are kept for unlinking again.
        If chkLinked.Checked Then
            For i As Integer = 0 To 3
                sHeadings(i) = Headings(i).Text
            Next
        End If
        ShowHeadings()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        With ThisProject.ProjectData
            For i As Integer = 0 To 3
                If Not chkLinked.Checked Then sHeadings(i) = Headings(i).Text
                If .ReportHeading(i) <> sHeadings(i) Then .Modified = True
                .ReportHeading(i) = sHeadings(i)
            Next
            If .ReportHeadingLinked <> chkLinked.Checked Then .Modified = True
            .ReportHeadingLinked = chkLinked.Checked
        End With
        SaveSetting("GAEST", "Reports", "Print Header", CStr(chkHeader.Checked))
        SaveSetting("GAEST", "Reports", "Print Footer", CStr(chkFooter.Checked))
        ' The same codes as frmMultipleReports saves.
        SaveSetting("GAEST", "Reports", "Output", CStr(CInt(IIf(optPrint.Checked, enumOutput.outputPrint, IIf(optFile.Checked, enumOutput.outputFile, IIf(optExcel.Checked, enumOutput.outputExcel, enumOutput.outputPreview))))))
    End Sub

    Private Sub btnPageSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPageSetup.Click
        PageSetup()
    End Sub
End Class
