''' <summary>
''' Extends the standard print preview dialog with a right-click menu offering Print, Page Setup and
''' Close, plus Escape to close and remembered window placement and zoom. The constructor builds the
''' menu, wires the key and close handlers and restores zoom settings. Load restores window position
''' and state, and closing saves them along with the zoom. Page Setup sets DialogResult to Retry, so
''' a caller of a modal dialog can tell that exit from a plain close.
''' </summary>
Public Class MyPrintPreviewDialog
  Inherits Windows.Forms.PrintPreviewDialog

  Private Sub SavePosition(ByVal sender As Object, ByVal e As EventArgs)

    SaveWindowPos("GAEST", "", Me.Left, Me.Top, Me.Width, Me.Height, Me.WindowState)
    ' Zoom and AutoZoom are stored as strings and read back in the constructor, defaulting to 1.0
    ' and True.
    SaveSetting("GAEST", "PrintPreview", "Zoom", CStr(Me.PrintPreviewControl.Zoom))
    SaveSetting("GAEST", "PrintPreview", "AutoZoom", CStr(Me.PrintPreviewControl.AutoZoom))
  End Sub
  Public Sub New()
    MyBase.New
    Dim mnuPrint As New Windows.Forms.ToolStripMenuItem("&Print",
      Nothing, AddressOf mnuPreview_Click, System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P)
    mnuPrint.Font = New Drawing.Font(mnuPrint.Font, Drawing.FontStyle.Bold)
    Dim mnuSeparator As New Windows.Forms.ToolStripSeparator
    Dim mnuSetup As New Windows.Forms.ToolStripMenuItem("&Page Setup...",
      Nothing, AddressOf mnuPreview_Click)
    Dim mnuClose As New Windows.Forms.ToolStripMenuItem("&Close",
      Nothing, AddressOf mnuPreview_Click)
    Dim cntxStrip As New Windows.Forms.ContextMenuStrip
    cntxStrip.Items.AddRange(New Windows.Forms.ToolStripItem() {mnuPrint, mnuSeparator, mnuSetup, mnuClose})

    Me.ContextMenuStrip = cntxStrip

    AddHandler MyBase.KeyPress, AddressOf PreviewKeyPress
    ' KeyPreview lets the form see Escape before the focused preview control consumes it.
    MyBase.KeyPreview = True
    AddHandler MyBase.Closed, AddressOf SavePosition
    Me.Text = "DalreVik Print Preview"

    ' The stored string is converted back implicitly; CStr and this conversion both use the
    ' current culture, so the value round-trips.
    MyBase.PrintPreviewControl.Zoom = GetSetting("GAEST", "PrintPreview", "Zoom", 1.0)
    MyBase.PrintPreviewControl.AutoZoom = GetSetting("GAEST", "PrintPreview", "AutoZoom", True)

  End Sub
  Public Sub mnuPreview_Click(ByVal sender As Object, ByVal e As EventArgs)
    ' The cast assumes sender is a ToolStripMenuItem.
    Dim mnu As Windows.Forms.ToolStripMenuItem = sender

    ' Stripping the ellipsis and ampersand turns "&Page Setup..." into "Page Setup", so cases
    ' match on caption text, and a renamed caption must be renamed here too.
    Select Case mnu.Text.Replace("...", "").Replace("&", "")
      Case "Print"
        ' Mono's preview leaves its own print controller on the document; the printer needs the
        ' standard one back.
        Document.PrintController = New Drawing.Printing.StandardPrintController
        Document.Print()
        Me.Close()
      Case "Page Setup"
        PageSetup()
        Me.DialogResult = DialogResult.Retry
      Case "Close"
        Me.Close()
    End Select

  End Sub

  Private Sub PreviewKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    If e.KeyChar = ChrW(Keys.Escape) Then
      Me.Close()
    End If
  End Sub

  Private Sub MyPrintPreviewDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    ' Manual start position makes the form keep the Left and Top set below instead of being placed
    ' automatically.
    Me.StartPosition = FormStartPosition.Manual

    Dim l As Int32 = Me.Left, t As Int32 = Me.Top, w As Int32 = Me.Width, h As Int32 = Me.Height
    Dim s As FormWindowState = Me.WindowState

    ' The current bounds go in as starting values, and whatever GetWindowPos leaves in them is
    ' applied below.
    Call GetWindowPos("GAEST", "PrintPreview", l, t, w, h, s)
    Me.WindowState = s
    Me.Height = h
    Me.Width = w
    Me.Top = t
    Me.Left = l

  End Sub

End Class
