''' <summary>
''' A dialog for picking from a list that allows either one selection or extended multiple
''' selection, chosen by the constructor. Double-clicking an item presses OK, and Select All marks
''' every item.
''' </summary>
Public Class frmSelect
    Private Sub lstItemsMulti_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstItems.DoubleClick
        btnOK.PerformClick()
    End Sub

    Public Sub New(ByVal AllowMultiSelect As Boolean, Optional ByVal FormCaption As String = "")
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' IIf returns Object, so CInt converts the chosen enum value before assignment.
        lstItems.SelectionMode = CInt(IIf(AllowMultiSelect, SelectionMode.MultiExtended, SelectionMode.One))
        btnSelectAll.Visible = AllowMultiSelect
        If FormCaption <> "" Then
            Me.Text = FormCaption
        End If

    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectAll.Click
        For I As Integer = 0 To lstItems.Items.Count - 1
            lstItems.SetSelected(I, True)
        Next
    End Sub
End Class
