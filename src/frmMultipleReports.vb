''' <summary>
''' Lets the user pick how reports are output and whether multiple reports are combined, keeping
''' both choices in GetSetting/SaveSetting under the GAEST Reports section. Load restores them into
''' the option buttons and checkbox. The Multiple button writes them back, then reads the stored
''' output code into OutputTo. The All/None buttons and list selection changes decide whether
''' Multiple is enabled.
''' </summary>
Public Class frmMultipleReports

    Private Sub frmReportOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'replace tokens with formatting characters
        lblNotes.Text = lblNotes.Text.Replace("\n", vbNewLine)

        'get previous output option
        Dim iTemp As GaEst.modGaEst.enumOutput
        ' A missing setting falls back to "0", which CInt turns into enum value 0.
        iTemp = CType(CInt(GetSetting("GAEST", "Reports", "Output", CStr(0))), enumOutput)

        'set option buttons
        optPreview.Checked = iTemp = enumOutput.outputPreview
        ' Each button is set by comparing against the stored value, so at most one ends up
        ' checked.
        optPrint.Checked = iTemp = enumOutput.outputPrint
        optFile.Checked = iTemp = enumOutput.outputFile
        optExcel.Checked = iTemp = enumOutput.outputExcel

        'set combined reports checkbox
        chkCombine.Checked = CBool(GetSetting("GAEST", "Reports", "CombineMultiple", CStr(False)))

    End Sub

    Private Sub btnPageSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPageSetup.Click
        PageSetup()
    End Sub

    Private Sub btnMultiple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMultiple.Click

        'save output selection
        If optPreview.Checked Then _
            SaveSetting("GAEST", "Reports", "Output", CStr(0))
        ' File stores 3 and Excel stores 2, so these codes must match the enumOutput values that
        ' load compares against.
        If optPrint.Checked Then _
            SaveSetting("GAEST", "Reports", "Output", CStr(1))
        If optFile.Checked Then _
            SaveSetting("GAEST", "Reports", "Output", CStr(3))
        If optExcel.Checked Then _
            SaveSetting("GAEST", "Reports", "Output", CStr(2))
        ' Reading back the just-saved code gives OutputTo the same value that load would restore
        ' next time.
        OutputTo = CType(CInt(GetSetting("GAEST", "Reports", "Output", "")), enumOutput)

        'save setting of combine reports
        SaveSetting("GAEST", "Reports", "CombineMultiple", CStr(chkCombine.Checked))

    End Sub

    Private Sub btn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAll.Click, btnNone.Click
        With lstReports
            Dim i As Integer
            For i = 0 To .Items.Count - 1
                ' The button text decides the state: "All" matches the pattern and checks every
                ' item, while "None" fails it and unchecks them.
                .SetItemChecked(i, CType(sender, Button).Text Like "*All*")
            Next i
        End With
        btnMultiple.Enabled = CType(sender, Button).Text Like "*All*"
    End Sub

    Private Sub lstReports_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstReports.SelectedValueChanged
        With lstReports
            ' Rechecked on each selection change, so Multiple is enabled only while at least one
            ' report is checked.
            btnMultiple.Enabled = .CheckedItems.Count > 0
        End With
    End Sub
End Class
