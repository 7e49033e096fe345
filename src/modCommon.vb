Imports System.Runtime.InteropServices

Module modCommon

    ''' <summary>
    ''' Two line breaks, giving a blank line between message paragraphs.
    ''' </summary>
    Public Const CrCr As String = vbCrLf & vbCrLf

    Private cht As C1.Win.Chart.FlexChart
    Private chtGrid As C1.Win.Chart.FlexChart
    ''' <summary>
    ''' Passed to the Excel chart export.
    ''' </summary>
    Public FontScaleFactor As Double = 0.75
    Public AppIcon As Drawing.Icon = Nothing
    Public Cancelled As Boolean

    <DllImport("user32.dll")>
    Private Function LockWindowUpdate(ByVal hWnd As IntPtr) As Long 'Locks the whole screen from output
    End Function
    ''' <summary>
    ''' Only one window can be locked at a time; UnlockWindow must follow, or drawing stays
    ''' suppressed.
    ''' </summary>
    Public Sub LockWindow(hWnd As IntPtr)
        'Locks the whole screen from output
        LockWindowUpdate(hWnd)
    End Sub
    Public Sub UnlockWindow()
        'Turns off the effect of LockWindowUpdate
        LockWindowUpdate(IntPtr.Zero)
    End Sub

    <DebuggerStepThrough()>
    Public Sub ErrorMsg(Optional ByVal ErrorText As String = "", Optional ByVal ex As Exception = Nothing)

        ' The wait cursor is cleared so the message is not shown under an hourglass left by the
        ' failed operation.
        Beep()
        Application.UseWaitCursor = False

        If ErrorText = "" Then _
            ErrorText = "An error has occurred which prevented the current operation from successfully completing. The error may be due to invalid input on your part or a programming issue. The detailed error message shown below may indicate the problem. You can retry the operation, paying careful attention to the steps leading up to the problem, then send an email message, along with supporting information, to someone who may be able to assist you (see 'Mail Tech Support' on the main form's Help menu)."

        Dim Msg As String = "An error has occurred in " & Application.ProductName & " (Version " & Application.ProductVersion & ")." & CrCr & ErrorText

        If ex IsNot Nothing Then
            ' ToString adds the exception type, inner exceptions and stack trace to the message.
            Msg &= CrCr & "The detailed error message was: " & CrCr & ex.ToString
        End If

        MessageBox.Show(Msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    ''' <summary>
    ''' Field order and types must match the Win32 RECT layout, because GetMenuItemRect fills this
    ''' structure by reference.
    ''' </summary>
    Public Structure WinRect
        Dim left As Integer
        Dim top As Integer
        Dim right As Integer
        Dim bottom As Integer
    End Structure

    Public Declare Function GetMenuItemRect Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal hMenu As IntPtr, ByVal uItem As Integer, ByRef lprcItem As WinRect) As Boolean
    <DebuggerStepThrough()>
    Public Sub GetWindowPos(ByRef RegAppName As String, FormName As String, ByRef x As Integer, ByRef y As Integer, ByRef w As Integer, ByRef h As Integer, ByRef WindowState As FormWindowState)
        'Get the window position from the registry (or defaults if not found).


        'Get the screen bounds as left and right limits and top and bottom limits
        Dim iScreen As Integer
        ' Start at the opposite extremes so the first screen sets all four limits; the result is
        ' the box around every monitor's working area, which leaves out taskbars.
        Dim ScreenLeft As Integer = Integer.MaxValue
        Dim ScreenRight As Integer = Integer.MinValue
        Dim ScreenTop As Integer = Integer.MaxValue
        Dim ScreenBottom As Integer = Integer.MinValue
        For iScreen = 0 To Screen.AllScreens.GetUpperBound(0)
            With Screen.AllScreens(iScreen).WorkingArea
                ScreenLeft = Min(ScreenLeft, .Left)
                ScreenRight = Max(ScreenRight, .Right)
                ScreenTop = Min(ScreenTop, .Top)
                ScreenBottom = Max(ScreenBottom, .Bottom)
            End With
        Next

        If FormName = "" Then FormName = "PrintPreview"
        ' GetSetting reads the VB per-user registry settings; the caller's current values act as
        ' defaults, and the returned strings are converted to Integer on assignment.
        w = GetSetting(RegAppName, FormName, "W", w)
        h = GetSetting(RegAppName, FormName, "H", h)
        x = GetSetting(RegAppName, FormName, "X", x)
        y = GetSetting(RegAppName, FormName, "Y", y)

        'Make sure the form is completely on the screen.
        If x + w > ScreenRight Then x = ScreenRight - w
        ' Right and bottom are pulled in before left and top are pushed out, so a form larger than
        ' the desktop keeps its left and top edges visible. Example: ScreenRight 1920, x 1800, w
        ' 400 gives x 1520.
        If y + h > ScreenBottom Then y = ScreenBottom - h
        x = Max(x, ScreenLeft)
        y = Max(y, ScreenTop)

        If CInt(GetSetting(RegAppName, FormName, "Maximized", 0)) = 1 Then
            WindowState = FormWindowState.Maximized
        End If

    End Sub
    <DebuggerStepThrough()>
    Public Sub GetWindowPos(ByRef RegAppName As String, ByRef f As Form)
        'Get the window position from the registry (or defaults if not found).
        GetWindowPos(RegAppName, f.Name, f.Left, f.Top, f.Width, f.Height, f.WindowState)
    End Sub

    <DebuggerStepThrough()>
    Public Sub SaveWindowPos(ByRef RegAppName As String, FormName As String, x As Integer, y As Integer, w As Integer, h As Integer, ByRef WindowState As FormWindowState)
        'Save the window position in the registry.

        If FormName = "" Then FormName = "PrintPreview"
        If WindowState = FormWindowState.Normal Then
            SaveSetting(RegAppName, FormName, "W", w)
            SaveSetting(RegAppName, FormName, "H", h)
            SaveSetting(RegAppName, FormName, "X", x)
            SaveSetting(RegAppName, FormName, "Y", y)
        End If
        ' The Maximized flag is always written, but size and position only while Normal, so a form
        ' closed maximized or minimized keeps its last normal bounds for the next restore.
        SaveSetting(RegAppName, FormName, "Maximized", IIf(WindowState = FormWindowState.Maximized, 1, 0))

    End Sub
    <DebuggerStepThrough()>
    Public Sub SaveWindowPos(ByRef RegAppName As String, ByRef f As Form)
        'Save the window position in the registry.
        SaveWindowPos(RegAppName, f.Name, f.Left, f.Top, f.Width, f.Height, f.WindowState)
    End Sub

    <DebuggerStepThrough()>
    Friend Function Min(ParamArray List() As Integer) As Integer
        Dim I As Short, Vmin As Integer
        ' At least one argument is required; an empty list throws on List(0).
        Vmin = List(0)
        For I = 1 To UBound(List)
            If List(I) < Vmin Then Vmin = List(I)
        Next
        Return Vmin
    End Function
    Friend Function Min(ParamArray List() As Double) As Double
        Dim I As Short, Vmin As Double
        Vmin = List(0)
        For I = 1 To UBound(List)
            If List(I) < Vmin Then Vmin = List(I)
        Next
        Return Vmin
    End Function
    Friend Function Min(ParamArray List() As String) As String
        Dim I As Short, Vmin As String

        Vmin = List(0)
        For I = 1 To UBound(List)
            If List(I) < Vmin Then Vmin = List(I)
        Next
        Return Vmin
    End Function
    <DebuggerStepThrough()>
    Friend Function Min(ParamArray List() As Date) As Date
        Dim I As Short, Vmin As String

        Vmin = CStr(List(0))
        For I = 1 To UBound(List)
            If List(I) < Vmin Then Vmin = CStr(List(I))
        Next
        Return Vmin
    End Function

    <DebuggerStepThrough()>
    Friend Function Max(ParamArray List() As Integer) As Integer
        Dim I As Short, Vmax As Integer
        Vmax = List(0)
        For I = 1 To UBound(List)
            If List(I) > Vmax Then Vmax = List(I)
        Next
        Return Vmax
    End Function
    <DebuggerStepThrough()>
    Friend Function Max(ParamArray List() As Double) As Double
        Dim I As Short, Vmax As Double
        Vmax = List(0)
        For I = 1 To UBound(List)
            If List(I) > Vmax Then Vmax = List(I)
        Next
        Return Vmax
    End Function
    <DebuggerStepThrough()>
    Friend Function Max(ParamArray List() As String) As String
        Dim I As Short, Vmax As String

        Vmax = List(0)
        For I = 1 To UBound(List)
            If List(I) > Vmax Then Vmax = List(I)
        Next
        Return Vmax
    End Function
    <DebuggerStepThrough()>
    Friend Function Max(ParamArray List() As Date) As Date
        Dim I As Short, Vmax As String

        Vmax = CStr(List(0))
        For I = 1 To UBound(List)
            If List(I) > Vmax Then Vmax = CStr(List(I))
        Next
        Return Vmax
    End Function

    <DebuggerStepThrough()>
    Public Function ItemIn(ByVal Target As Object, ByVal ParamArray Items() As Object) As Boolean
        'Constant objects are specified as numbers, strings or dates. A variable object must be provided as a reference to the collection

        Dim Item As Object
        For Each Item In Items
            ' The comparison is late-bound, so a number and its string form can match; an empty
            ' list returns False.
            If Target = Item Then Return True
        Next
        Return False
    End Function

    <DebuggerStepThrough()>
    Friend Sub DrawText(ByVal g As Graphics, ByVal Text As String, ByVal X As Integer, ByVal Y As Integer, Optional ByVal AngleCCW As Double = 0, Optional ByVal HorizontalAlignment As StringAlignment = StringAlignment.Near, Optional ByVal VerticalAlignment As StringAlignment = StringAlignment.Near, Optional ByVal Font As Font = Nothing, Optional ByVal Brush As Brush = Nothing)
        'AngleCCW is measured counterclockwise and is in degrees

        If Font Is Nothing Then Font = New Drawing.Font("Arial", 10)
        If Brush Is Nothing Then Brush = New SolidBrush(Color.Black)

        'Remember the original coordinate system so we can restore it later.
        Dim gstate As System.Drawing.Drawing2D.GraphicsState = g.Save()

        'Translate to the point and rotate.
        g.TranslateTransform(X, Y, Drawing.Drawing2D.MatrixOrder.Append)
        ' Graphics rotates clockwise with y pointing down, so the angle is negated to turn
        ' counterclockwise. The translation is appended and the rotation prepended, so the text
        ' turns about (X, Y), and alignment is taken relative to that point.
        g.RotateTransform(-AngleCCW)

        'Set up string format to represent the desired alignment.
        Dim string_format As New StringFormat
        string_format.Alignment = HorizontalAlignment
        string_format.LineAlignment = VerticalAlignment

        'Draw the text at the origin.
        g.DrawString(Text, Font, Brush, 0, 0, string_format)

        'Restore the original coordinate system.
        g.Restore(gstate)

    End Sub
    <DebuggerStepThrough()>
    Friend Sub DrawText(ByVal g As Graphics, ByVal Text As String, ByVal Pt As PointF, Optional ByVal AngleCCW As Double = 0, Optional ByVal HorizontalAlignment As StringAlignment = StringAlignment.Near, Optional ByVal VerticalAlignment As StringAlignment = StringAlignment.Near, Optional ByVal Font As Font = Nothing, Optional ByVal Brush As Brush = Nothing)

        DrawText(g, Text, Pt.X, Pt.Y, AngleCCW, HorizontalAlignment, VerticalAlignment, Font, Brush)

    End Sub

    <DebuggerStepThrough()>
    Friend Function YesNo(ByVal TF As Boolean) As String
        'Convert true or false to returned string "Yes" for True and "No" for False.
        Return IIf(TF, "Yes", "No")
    End Function
    <DebuggerStepThrough()>
    Friend Function YesNo(ByVal YN As String) As Boolean
        'Convert the string "Yes" to True and anything else to False.
        Return YN.ToUpper = "YES"
    End Function

    <DebuggerStepThrough()>
    Friend Function OnOff(ByVal TF As Boolean) As String
        'Convert true or false to returned string "On" for True and "Off" for False.
        Return IIf(TF, "On", "Off")
    End Function
    <DebuggerStepThrough()>
    Friend Function OnOff(Flag As Boolean, Value As Double) As String
        ' "Off" is padded to ten characters; when Flag is set the number is returned and converted
        ' to text.
        Return IIf(Flag, Value, "       Off")
    End Function
    <DebuggerStepThrough()>
    Friend Function OnOff(ByVal YN As String) As Boolean
        'Convert the string "On" to True and anything else to False.
        Return YN.ToUpper = "ON"
    End Function

    Public Sub SetupChartContextMenu(cht As C1.Win.Chart.FlexChart, IsFgChart As Boolean, Optional ShowMoveItem As Boolean = False)

        Dim mnuBack As New ToolStripMenuItem("&Return to Spreadsheet")
        Dim mnuSep1 As New ToolStripSeparator
        Dim mnuCopy As New ToolStripMenuItem("&Copy")
        Dim mnuExcel As New ToolStripMenuItem("Export to &Excel...")
        Dim mnuPrint As New ToolStripMenuItem("&Print...")
        Dim mnuMove As New ToolStripMenuItem("&Move Data Point...")

        Dim mnu As ContextMenuStrip
        ' Grid charts get a bold "Return to Spreadsheet" as the first item; other charts make Copy
        ' the bold item. All items share one handler.
        If IsFgChart Then
            mnu = New ContextMenuStrip
            mnu.Items.AddRange({mnuBack, mnuSep1, mnuCopy, mnuExcel, mnuPrint})

            mnuBack.Font = New Drawing.Font(mnuBack.Font, FontStyle.Bold)
        Else
            If ShowMoveItem Then
                mnu = New ContextMenuStrip
                mnu.Items.AddRange({mnuCopy, mnuExcel, mnuPrint, mnuSep1, mnuMove})
            Else
                mnu = New ContextMenuStrip
                mnu.Items.AddRange({mnuCopy, mnuExcel, mnuPrint})
            End If
            mnuCopy.Font = New Drawing.Font(mnuCopy.Font, FontStyle.Bold)
        End If
        cht.ContextMenuStrip = mnu

        AddHandler mnuBack.Click, AddressOf mnu_Click
        AddHandler mnuCopy.Click, AddressOf mnu_Click
        AddHandler mnuExcel.Click, AddressOf mnu_Click
        AddHandler mnuPrint.Click, AddressOf mnu_Click
        ' The Move handler is attached even when the item is not in the menu; a hidden item never
        ' raises Click.
        AddHandler mnuMove.Click, AddressOf mnu_Click

    End Sub

    Friend Sub mnu_Click(sender As Object, e As EventArgs)

        Dim mnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Menu items are told apart by caption, so "Export to &Excel..." becomes "Export to
        ' Excel"; renaming a caption changes which branch runs.
        Dim Txt As String = mnu.Text.Replace("&", "").Replace("...", "")

        Dim cmd As ContextMenuStrip = CType(mnu.Owner, ContextMenuStrip)
        ' SourceControl is the chart that opened the menu, so one handler serves every chart given
        ' a menu here.
        Dim cht As C1.Win.Chart.FlexChart = CType(cmd.SourceControl, C1.Win.Chart.FlexChart)
        With cht

            If Txt Like "Copy*" Then
                Clipboard.SetDataObject("")
                ' The plot line pattern is switched only for the saved image and restored right
                ' after, leaving the on-screen chart unchanged.
                Dim Flag As Integer = .PlotStyle.LinePattern
                .PlotStyle.LinePattern = C1.Chart.LinePatternEnum.DashDotDot
                .SaveImage()
                .PlotStyle.LinePattern = Flag

            ElseIf Txt Like "*Excel*" Then

                Dim dlg As New SaveFileDialog()
                With dlg
                    .DefaultExt = "xlsx"
                    .Filter = "Excel Files (*.xlsx)|*.xlsx"
                    .AddExtension = True
                    .ValidateNames = True
                    ' Overwrite is checked by hand below because FixFilename can change the name
                    ' after the dialog closes.
                    .OverwritePrompt = False
                End With
                If dlg.ShowDialog() = DialogResult.OK Then
                    With dlg
                        FixFilename(.FileName)
                        ' An existing file is deleted before export; if it cannot be deleted,
                        ' nothing is exported.
                        If My.Computer.FileSystem.FileExists(.FileName) Then
                            If MessageBox.Show(.FileName & " already exists." & vbCr & "Replace existing file?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Return
                            Try
                                My.Computer.FileSystem.DeleteFile(.FileName)
                            Catch ex As Exception
                                ErrorMsg("Unable to delete Excel file: " & .FileName & "; the file may be locked.")
                                Return
                            End Try
                        End If
                    End With

                    Dim Excel As New clsExcel
                    Excel.Create()
                    Excel.ExportC1Chart(cht, FontScaleFactor, "", Nothing)
                    Excel.Save(dlg.FileName)
                    Excel.Close()
                    StartProcess(dlg.FileName)
                End If
            ElseIf Txt = "Print" Then
                PrintChart(cht, True)
            ElseIf Txt Like "*Spreadsheet*" Then 'reload the next form
                HideChart()
            ElseIf Txt Like "*Move*" Then

            End If

        End With
    End Sub

    Public Sub HideChart()
        ' chtGrid.Tag must hold the C1FlexGrid the chart covers. The grid is shown before the
        ' chart is disposed, and the field is cleared so a second call does nothing.
        If chtGrid IsNot Nothing Then
            chtGrid.Visible = False

            'Prepare to return to the grid
            Dim grd2 As C1.Win.FlexGrid.C1FlexGrid = CType(chtGrid.Tag, C1.Win.FlexGrid.C1FlexGrid)

            grd2.Visible = True
            grd2.Select()

            chtGrid.Dispose()

            chtGrid = Nothing

        End If
    End Sub

    Public Sub PrintChart(ThisCht As C1.Win.Chart.FlexChart, ShowPreview As Boolean)
        'The Print method for the C1 Chart forces the printing to the corner of the mma. It also prints the whole panel, not just the chart. Therefore, we use our own printing logic.
        cht = ThisCht
        Dim pd As New Drawing.Printing.PrintDocument()
        AddHandler pd.PrintPage, AddressOf pd_PrintChart

        ' PageSetup edits these same PageSettings and PrinterSettings objects, so choices made
        ' there apply to every later print.
        pd.DefaultPageSettings = PageSettings
        pd.PrinterSettings = PrinterSettings

        If ShowPreview Then
            Dim preview As New MyPrintPreviewDialog()
            preview.Document = pd
            Dim Result As DialogResult
            ' The preview is shown again for as long as it closes with Retry.
            Do
                Result = preview.ShowDialog()
            Loop While Result = DialogResult.Retry
        Else
            pd.Print()
        End If
    End Sub

    ''' <summary>
    ''' Mono's printer graphics draw text larger than they measure it and drop text far from the
    ''' origin, so a page is drawn on a picture (200 dots per inch, in units of 1/100 inch as on the
    ''' printer) and printed as that picture: page printing draws on the event arguments this
    ''' returns, then calls PrintPagePicture.
    ''' </summary>
    Friend Function PagePicture(Page As Drawing.Printing.PrintPageEventArgs, ByRef Picture As Bitmap) As Drawing.Printing.PrintPageEventArgs
        Picture = New Bitmap(Page.PageBounds.Width * 2, Page.PageBounds.Height * 2)
        Picture.SetResolution(100, 100)
        Dim g As Graphics = Graphics.FromImage(Picture)
        g.Clear(Color.White)
        g.ScaleTransform(2, 2)
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        Return New Drawing.Printing.PrintPageEventArgs(g, Page.MarginBounds, Page.PageBounds, Page.PageSettings)
    End Function

    Friend Sub PrintPagePicture(Page As Drawing.Printing.PrintPageEventArgs, Drawn As Drawing.Printing.PrintPageEventArgs, Picture As Bitmap)
        Drawn.Graphics.Dispose()
        Page.Graphics.DrawImage(Picture, Page.PageBounds)
        Picture.Dispose()
        Page.HasMorePages = Drawn.HasMorePages
    End Sub

    Private Sub pd_PrintChart(sender As Object, ev As Drawing.Printing.PrintPageEventArgs)

        Dim PageEv As Drawing.Printing.PrintPageEventArgs = ev, bmp As Bitmap = Nothing
        ev = PagePicture(PageEv, bmp)
        Dim MarginBounds As Rectangle = ev.MarginBounds

        'Replace the Margin Bounds rectangle with one having a width:height ratio matching that of the Transect 
        'Is the pane wider than the margin bounds?
        Dim PaneRatio As Double = cht.Width / cht.Height
        Dim MarginsRatio As Double = MarginBounds.Width / MarginBounds.Height
        Dim tw As Double
        Dim th As Double
        Dim DrawRect As Rectangle
        If PaneRatio > MarginsRatio Then
            th = MarginBounds.Height / PaneRatio * MarginsRatio
            Dim Top As Double = MarginBounds.Y + (MarginBounds.Height - th) / 2
            DrawRect = New Rectangle(MarginBounds.X, Top, MarginBounds.Width, th)
        Else
            tw = MarginBounds.Width * PaneRatio / MarginsRatio
            Dim Left As Double = MarginBounds.X + (MarginBounds.Width - tw) / 2
            DrawRect = New Rectangle(Left, MarginBounds.Y, tw, MarginBounds.Height)
        End If

        'Draw the header and footer in Arial 8 point
        Dim font_arial_9_regular As New Drawing.Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        Dim TB As System.Drawing.Brush = System.Drawing.Brushes.Black
        Dim CS As String
        Dim Size As SizeF

        ' Header lines sit just above the top margin and footer lines just below the bottom
        ' margin; the chart fills DrawRect inside the margin bounds.
        CS = FileName
        Size = ev.Graphics.MeasureString(CS, font_arial_9_regular)
        ev.Graphics.DrawString(CS, font_arial_9_regular, TB, MarginBounds.Left, MarginBounds.Top - Size.Height)

        CS = ThisProject.ProjectData.Name
        Size = ev.Graphics.MeasureString(CS, font_arial_9_regular)
        ev.Graphics.DrawString(CS, font_arial_9_regular, TB, MarginBounds.Right - Size.Width, MarginBounds.Top - Size.Height)

        CS = Date.Now
        Size = ev.Graphics.MeasureString(CS, font_arial_9_regular)
        ev.Graphics.DrawString(CS, font_arial_9_regular, TB, MarginBounds.Left, MarginBounds.Bottom)

        CS = "Page 1 of 1"
        Size = ev.Graphics.MeasureString(CS, font_arial_9_regular)
        ev.Graphics.DrawString(CS, font_arial_9_regular, TB, MarginBounds.Right - Size.Width, MarginBounds.Bottom)

        Dim Flag As Integer = cht.PlotStyle.LinePattern
        cht.PlotStyle.LinePattern = C1.Chart.LinePatternEnum.DashDotDot
        cht.DrawChart(ev.Graphics, DrawRect.Location, DrawRect.Size)

        cht.PlotStyle.LinePattern = Flag

        ' Always a single page, matching the "Page 1 of 1" footer.
        ev.HasMorePages = False
        PrintPagePicture(PageEv, ev, bmp)
    End Sub

    <DebuggerStepThrough()>
    Friend Sub ReplaceTooltipAndHelpText(ByVal CtlParent As Control, ByVal Tool As ToolTip, ByVal Help As HelpProvider)

        Dim Ctl As Control
        ' Recursive over every nested control. Designer text cannot hold real line breaks, so the
        ' two-character sequences \n and \t are expanded here.
        For Each Ctl In CtlParent.Controls
            If Tool IsNot Nothing Then
                Dim TipText As String = Tool.GetToolTip(Ctl)
                TipText = TipText.Replace("\n", Environment.NewLine)
                TipText = TipText.Replace("\t", vbTab)
                Tool.SetToolTip(Ctl, TipText)
            End If
            ' A control named with lbl or txt is cast to Label or TextBox; any other type with
            ' that prefix throws.
            If Ctl.Name Like "lbl*" Then
                With CType(Ctl, Label)
                    .Text = .Text.Replace("\n", Environment.NewLine)
                End With
            End If
            If Ctl.Name Like "txt*" Then
                With CType(Ctl, TextBox)
                    .Text = .Text.Replace("\n", Environment.NewLine)
                End With
            End If
            If Help IsNot Nothing Then
                Dim Hlp As String = Help.GetHelpString(Ctl)
                ' GetHelpString returns Nothing for controls without help, which is skipped;
                ' GetToolTip returns an empty string instead.
                If Hlp IsNot Nothing Then
                    Hlp = Hlp.Replace("\n", Environment.NewLine)
                    Hlp = Hlp.Replace("\t", vbTab)
                    Help.SetHelpString(Ctl, Hlp)
                End If
            End If
            ReplaceTooltipAndHelpText(Ctl, Tool, Help)
        Next

    End Sub

    Friend Sub PageSetup()

        Dim dlg As New PageSetupDialog()
        dlg.PageSettings = PageSettings
        dlg.PrinterSettings = PrinterSettings
        dlg.AllowPrinter = True
        dlg.ShowDialog()

    End Sub

    Friend Sub FixFilename(ByRef FileName As String)
        'This module removes the extension from a file name. This is necessary because the SaveAs common dialog box
        'applies the extension of the file filter choice to the listed file name rather than the extension as typed 
        'into the file name box by the user. We use SaveAs to prompt the user for an Excel file name. Therefore,
        'he may specify X.xlt, which is decorated to X.xlt.xlsx, which is a bad file format and name. This routine
        'returns X.xlsx in this case.

        Dim iName As Integer = FileName.LastIndexOfAny({"\"c, "/"c}) + 1
        ' Only the name part after the last slash is split, so dots in folder names are kept. The
        ' first and last dot-separated pieces are joined: "X.xlt.xlsx" becomes "X.xlsx".
        Dim S() As String = FileName.Substring(iName).Split(".")
        FileName = FileName.Substring(0, iName) & S(0) & "." & S(S.Length - 1)
        Return
    End Sub

    Public Sub StartProcess(filename As String, Optional Arguments As String = Nothing)
        Try
            Dim Proc As New ProcessStartInfo(filename, Arguments)
            Proc.UseShellExecute = True
            Process.Start(Proc)
        Catch ex As Exception When Environment.OSVersion.Platform = PlatformID.Unix AndAlso (IO.File.Exists(filename.Trim(Chr(34))) Or filename Like "*://*" Or filename Like "www.*")
            ' Mono's shell execute does not reach the desktop's opener on Linux, so the web page or
            ' document goes to xdg-open directly, a path in Unix form and without its quotes; an
            ' address starting www. is a web page, as the Windows shell takes it.
            If filename Like "www.*" Then filename = "http://" & filename
            If Not filename Like "*://*" Then filename = IO.Path.GetFullPath(filename.Trim(Chr(34))).Replace("\", "/")
            Process.Start(New ProcessStartInfo("xdg-open", Chr(34) & filename & Chr(34)) With {.UseShellExecute = False})
        Catch ex As Exception
            Throw New Exception(String.Format("Unable to find this document ({0}) or possibly run the program associated with it. For example, to view a PDF document, you must have Adobe Acrobat Reader installed (or a similar program).", filename))
        End Try
    End Sub

    Friend Sub TechSupport()

        Dim Msg As String = "This program was developed by Jane Roe, Ph.D., P.E. of Example Engineering for the Example Agency. Technical support is being provided by:\n\nJohn Doe, Ph.D., P.E.\njohn.doe@support.example\n555-0100\n\nThe mailing address is:\n\nExample Agency\nTechnical Services Office\n100 Main Street\nSuite 100\nAnytown, ST 00000\n555-0100\n\nIf you have questions about program usage, please first refer to the online help and associated technical documents. Software errors can be addressed best by sending an email to Dr. Doe containing the error message and particulars about steps to reproduce.\n\nNote that this software is provided AS-IS and the Agency and developer assume no responsibility or liability for the application of the software."
        Msg = Msg.Replace("\n", vbCr)
        Msg = Msg.Replace("\t", vbTab)

        MessageBox.Show(Msg, "Technical Support", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Sets the flag that WriteProgress checks; the form needs KeyPreview so keys typed in child
    ''' controls reach it.
    ''' </summary>
    Public Sub KeyUp_Handler(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            Cancelled = True
            e.Handled = True
        End If
    End Sub
    Public Function WriteProgress(Value As Long, Optional MaxValue As Long = 100, Optional StatusText As String = "", Optional frm As frmMain = Nothing) As Boolean
        'Updates the progress bar and status text on frmMain.
        'Percent should be a number between 0 and 100 representing the fraction completed.
        'Returns true unless the user has pressed Esc.
        Static ProgressForm As frmMain
        Static LastPercent As Integer
        Static SavedStatusText As String

        If frm IsNot Nothing Then ProgressForm = frm
        If ProgressForm Is Nothing Then Return True

        WriteProgress = True

        ' The tiny addend avoids dividing by zero when MaxValue is 0. Example: Value 50, MaxValue
        ' 200 gives 25; the result is clamped to 0 through 100.
        Dim Percent As Integer = Max(0, Min(100, CInt(Value * 100 / (MaxValue + 1.0E-06))))

        With ProgressForm

            ' A negative Value or 100 percent ends progress and hides the bar; 0 starts a run,
            ' clears Cancelled and hooks Escape on the form.
            If Percent = 100 Or Value < 0 Then
                .Cursor = Cursors.Default
                .ProgressBar.Visible = False
            ElseIf Percent = 0 Then
                Cancelled = False
                .KeyPreview = True
                AddHandler .KeyUp, AddressOf KeyUp_Handler
                .Cursor = Cursors.WaitCursor
                .ProgressBar.Value = 0
                With .StatusBarPanelText
                    If StatusText <> "" Then
                        SavedStatusText = .Text
                        .Text = StatusText
                    End If
                End With
                .ProgressBar.Visible = True
            Else
                If Percent <> LastPercent Then
                    .ProgressBar.Value = Percent
                    If StatusText <> "" Then .StatusBarPanelText.Text = StatusText
                    ' DoEvents runs only when the percent changes; it lets the Escape key reach
                    ' KeyUp_Handler so Cancelled can be seen below.
                    Application.DoEvents()
                End If
                ' After a cancel the status text saved at 0 percent is put back and False tells
                ' the caller to stop.
                If Cancelled Then
                    .Cursor = Cursors.Default
                    .ProgressBar.Visible = False
                    .StatusBarPanelText.Text = SavedStatusText
                    Return False
                End If
            End If
        End With
        LastPercent = Percent
    End Function

    Friend Sub OnThreadException(sender As Object, e As System.Threading.ThreadExceptionEventArgs)

        ' Shows the full exception and returns, so the application keeps running after an
        ' unhandled UI-thread exception.
        MessageBox.Show(e.Exception.ToString, "Unhanded Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    Friend Function StringFormat(FormatString As String, ParamArray Arguments() As Object) As String

        ' With no arguments String.Format is skipped, so braces in the text stay literal and need
        ' no doubling.
        If Arguments.Length = 0 Then
            StringFormat = FormatString
        Else
            StringFormat = String.Format(FormatString, Arguments)
        End If

        'Translate escape sequences that are used in MessageBoxes. The MessageBox class interprets
        'all escape sequences into actual characters of control. All other controls and text boxes 
        'display them as is. In order to display a MessageBox the developer wants to see the sequences
        '\n or \t literally, the developer as to insert two backslashes in front of the letter,
        'e.g., \\t so that when displayed by the MessageBox class, the backslashes are themselves
        'interpreted as an escape character and discarded. For example, to print C:\dev\test.txt on
        'the line below, enter "To print C\\dev\test.txt on the line below" (which prints
        '"To print C\dev\test.txt on the line below"). Enter "To print C\\\dev\test.txt below" (which 
        'prints "To print C\\dev\test.txt below."
        '
        'Software buttons use the same sequence as the MessageBox class.
        StringFormat = StringFormat.Replace("\\", "`")
        ' Order matters: a doubled backslash is parked as a backtick first so its second backslash
        ' cannot start \n or \t, then turned back into one backslash. "C:\\new" prints as C:\new,
        ' while "C:\new" prints "C:", a line break, then "ew". A backtick typed in the text also
        ' comes out as a backslash.
        StringFormat = StringFormat.Replace("\n", vbCr).Replace("\t", vbTab).Replace("\b", "•")
        StringFormat = StringFormat.Replace("`", "\")

    End Function

    Friend Sub CheckRegistered()
        ' The stored setting comes back as the text "True" or "False" and is converted with CBool;
        ' a missing value reads as False.
        If Not CBool(GetSetting("GAEST", "General", "IsRegistered", False)) Then
            HelpRegister()
        End If
    End Sub
    Friend Sub HelpRegister()
        Try
            Dim Text As String = ""
            If GetSetting("GAEST", "General", "IsRegistered", False) Then

                Text = "You can now update your software registration information."

            Else

                Text = "It appears that this copy of the program has not yet been registered."

            End If

            Dim Result As Integer = MessageBox.Show(StringFormat("{0} Registration will help the developer know his audience and provide a means to notify you of important software updates. Do you want to register at this time?\n\n\t\b Click 'Yes' to open your web browser to display a registration form which may be filled out.\n\t\b Click 'No' to skip registration at this time (you will be reminded again next time you start the program).\n\t\b Click 'Cancel' to bypass software registration permanently (you can later register using the Help menu).", Text), "Register Software", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Select Case Result
                Case DialogResult.Yes
                    Process.Start(New ProcessStartInfo("http://registration.example/tinc?key=YOUR_FORM_KEY&formname=Register_Software") With {.UseShellExecute = True}) 'Launch browser
                    ' Yes and Cancel both store True so CheckRegistered stops prompting at
                    ' startup; No stores False so the prompt returns next start.
                    SaveSetting("GAEST", "General", "IsRegistered", True) 'Do not ask again
                Case DialogResult.No
                    SaveSetting("GAEST", "General", "IsRegistered", False) 'Ask again later
                Case DialogResult.Cancel
                    SaveSetting("GAEST", "General", "IsRegistered", True) 'Don't ask again
            End Select

        Catch ex As Exception
            ErrorMsg(, ex)
        End Try
    End Sub
    Public Sub SetDefaultProxy()
        Dim ProxyServer As Net.IWebProxy = Net.WebRequest.GetSystemWebProxy()
        ' Later WebRequest calls go through the system proxy using the logged-on user's
        ' credentials.
        ProxyServer.Credentials = Net.CredentialCache.DefaultCredentials
        Net.WebRequest.DefaultWebProxy = ProxyServer
    End Sub

    Friend Function TestNull(Value As Object, DefaultValue As Object) As Object
        'Return Value, or if it is a null value, return DefaultValue
        If IsDBNull(Value) OrElse IsNothing(Value) OrElse (TypeOf Value Is String AndAlso String.IsNullOrEmpty(CStr(Value))) OrElse (TypeOf Value Is Date AndAlso CDate(Value) = CDate(Nothing)) OrElse (IsNumeric(Value) AndAlso (Val(Value) = Single.MinValue OrElse Double.IsNaN(Value))) Then
            'The value is Null
            Return DefaultValue
        Else
            Return Value
        End If
    End Function

    <DebuggerStepThrough()>
    Public Function IsFileOpen(ByVal filename As String) As Boolean

        Dim Info As New System.IO.FileInfo(filename)

        Try
            ' Opening with FileShare.None succeeds only when no other handle is open; the stream
            ' is closed at once.
            Info.Open(System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite, System.IO.FileShare.None).Close()
            Return False
        Catch ex As Exception
            ' Only an IOException with a sharing or lock code means open; a missing file or any
            ' other error returns False.
            If TypeOf ex Is System.IO.IOException AndAlso IsFileLocked(ex) Then
                Return True
            Else
                Return False
            End If
        End Try

    End Function

    Private Function IsFileLocked(ByVal exception As Exception) As Boolean
        ' Masking keeps the low 16 bits of the HRESULT, where a Win32 error code is carried; only
        ' codes 32 and 33 count as locked.
        Dim errorCode As Integer = (System.Runtime.InteropServices.Marshal.GetHRForException(exception) And 65535)
        Return errorCode = 32 OrElse errorCode = 33
    End Function

    Public Function GetUserName() As String

        'Get the user name from the environment object
        Dim UserName = Environment.UserName

        'Remove the domain name from the user name
        If UserName.Contains("\") Then
            UserName = UserName.Split("\")(1)
        End If
        'Add the debug extension if being run from the IDE
        Return UserName & IIf(Debugger.IsAttached, "_Debug", "")

    End Function

    Public Sub SetAxisLimits(cht As C1.Win.Chart.FlexChart, Optional ForceZero As Boolean = False)
        SetAxisLimits(cht, cht.AxisX, ForceZero)
        SetAxisLimits(cht, cht.AxisY, ForceZero)
    End Sub
    Public Sub SetAxisLimits(cht As C1.Win.Chart.FlexChart, axis As C1.Win.Chart.Axis, Optional ForceZero As Boolean = False)
        Dim Min As Double = Double.MaxValue
        Dim Max As Double = Double.MinValue
        For Each S In cht.Series
            ' Index 0 reads a series' Y values and 1 its X values; NaN values are skipped below.
            Dim Data() As Double = S.GetValues(IIf(axis.AxisType = C1.Chart.AxisType.Y, 0, 1))
            If Data IsNot Nothing Then
                For Each Y As Double In Data
                    If Not Double.IsNaN(Y) Then
                        Min = Math.Min(Min, Y)
                        Max = Math.Max(Max, Y)
                    End If
                Next
            End If
        Next
        ' ForceZero anchors the lower limit at zero regardless of the data.
        If ForceZero Then Min = 0
        ' With no usable values Max is still Double.MinValue and the axis limits are left
        ' untouched.
        If Max <> Double.MinValue Then
            'Supply some padding by getting the tick system and find the tick below and above
            Dim AA As New clsAxisAssist(Max - Min, 8)
            axis.Min = AA.GetClosestTickBelow(Min)
            axis.Max = AA.GetClosestTickAbove(Max)
            axis.MajorUnit = AA.Tick
            axis.MinorGrid = False
            AA = Nothing
        End If
    End Sub

    Public Function ToNaN(var As Double) As Double
        ' 9999 and NaN are treated as the same missing value; these four routines convert in each
        ' direction.
        If var = 9999 Then ToNaN = Double.NaN Else ToNaN = var
    End Function

    Public Function FromNaN(var As Double) As Double
        If Double.IsNaN(var) Then FromNaN = 9999 Else FromNaN = var
    End Function
    Public Sub ConvertToNaN(ByRef var As Double)
        If var = 9999 Then var = Double.NaN
    End Sub

    Public Sub ConvertFromNaN(ByRef var As Double)
        If Double.IsNaN(var) Then var = 9999
    End Sub

    Public Function ConvertToFlexChartMarker(ChartMarker As Integer) As C1.Chart.SymbolMarker
        'C1 chart offers a richer, zero based set of point markers, correponding to those used
        'by this model. The only equivalents are RoundFilled and Shape_Circle
        Return CType(Choose(ChartMarker + 1, C1.Chart.SymbolMarker.Dot, C1.Chart.SymbolMarker.DownArrow, C1.Chart.SymbolMarker.Dot, C1.Chart.SymbolMarker.X, C1.Chart.SymbolMarker.Cross, C1.Chart.SymbolMarker.Box, C1.Chart.SymbolMarker.Star, C1.Chart.SymbolMarker.Diamond, C1.Chart.SymbolMarker.TriangleDown, C1.Chart.SymbolMarker.TriangleUp, C1.Chart.SymbolMarker.TriangleLeft, C1.Chart.SymbolMarker.TriangleRight, C1.Chart.SymbolMarker.BoxMinus, C1.Chart.SymbolMarker.Hexagon, C1.Chart.SymbolMarker.Plus, C1.Chart.SymbolMarker.BoxPlus), C1.Chart.SymbolMarker)
    End Function

    Public Function ConvertToFlexChartLineStyle(LinePattern As Integer) As C1.Chart.LinePatternEnum
        'Map the model's zero based line pattern to the corresponding chart line pattern.
        Return CType(Choose(LinePattern + 1, C1.Chart.LinePatternEnum.None, C1.Chart.LinePatternEnum.Solid, C1.Chart.LinePatternEnum.DashDot, C1.Chart.LinePatternEnum.Dash, C1.Chart.LinePatternEnum.Dot, C1.Chart.LinePatternEnum.DashDotDot), C1.Chart.LinePatternEnum)
    End Function

    <DebuggerStepThrough()>
    Friend Class clsScaledPicture
        'Class to maintain a scalable area.
        'We assume the clipping rectangle is in pixels with origin in the upper left, with x increasing to the right and y decreasing upwards.
        'We further assume the user defined area is the same, one relative to the clipping rectangle. In this way we can use negative values of
        'the clipping or user rectangle to flip an x or a y axis.
        Private clipRect As Rectangle    'This is the clipping rectangle in pixels
        Private userRect As RectangleF    'This is the user defined rectangle

        Enum ScaleUnits
            UserToPixels
            PixelsToUser
        End Enum

        ''' <summary>
        ''' Leaves both rectangles empty, so SetClip and SetUser must be called before any scaling.
        ''' </summary>
        Sub New()

        End Sub

        Sub New(clipLeft As Integer, clipTop As Integer, clipRight As Integer, clipBottom As Integer)
            'Set the clip rectangle and make the user rectangle the same as the clip rectangle
            clipRect = New Rectangle(clipLeft, clipTop, clipRight - clipLeft, clipBottom - clipTop)
            userRect = New RectangleF(clipRect.X, clipRect.Y, clipRect.Width, clipRect.Height)
        End Sub

        Sub New(clipRectangle As Rectangle)
            clipRect = clipRectangle
            userRect = New RectangleF(clipRect.X, clipRect.Y, clipRect.Width, clipRect.Height)
        End Sub

        Sub New(clipLeft As Integer, clipTop As Integer, clipRight As Integer, clipBottom As Integer, userLeft As Double, userTop As Double, userRight As Double, userBottom As Double)
            'Set all parameters at once
            clipRect = New Rectangle(clipLeft, clipTop, clipRight - clipLeft, clipBottom - clipTop)
            userRect = New RectangleF(userLeft, userTop, userRight - userLeft, userBottom - userTop)
        End Sub

        Sub New(clipRectangle As Rectangle, userRectangle As RectangleF)
            'Set the clip and user rectangle directly
            clipRect = clipRectangle
            userRect = userRectangle
        End Sub

        Sub SetClip(clipLeft As Integer, clipTop As Integer, clipRight As Integer, clipBottom As Integer)
            'Redefine the clip rectangle
            clipRect = New Rectangle(clipLeft, clipTop, clipRight - clipLeft, clipBottom - clipTop)
        End Sub
        Sub SetClip(clipRectangle As Rectangle)
            'Set the clip rectangle directly
            clipRect = clipRectangle
        End Sub

        Sub SetUser(userLeft As Double, userTop As Double, userRight As Double, userBottom As Double)
            'Redefine the user rectangle
            userRect = New RectangleF(userLeft, userTop, userRight - userLeft, userBottom - userTop)
        End Sub
        Sub SetUser(userRectangle As RectangleF)
            'Set the user rectangle directly
            userRect = userRectangle
        End Sub

        Function ScaleX(X As Double, Optional ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As Double
            'Scale a x, user units to pixel value
            Select Case ScaleOption
                Case ScaleUnits.UserToPixels
                    ' Linear map from user to pixel units. Example: clip 0 to 400, user 0 to 100,
                    ' user x 25 gives 100 pixels. Width and height must be non-zero on both
                    ' rectangles.
                    Return (X - userRect.Left) * clipRect.Width / userRect.Width + clipRect.Left
                Case ScaleUnits.PixelsToUser
                    Return CDbl((X - clipRect.Left) * userRect.Width / clipRect.Width + userRect.Left)
            End Select
        End Function

        Function ScaleY(Y As Double, Optional ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As Double
            'Scale a y, user units to pixel value
            Select Case ScaleOption
                Case ScaleUnits.UserToPixels
                    Return (Y - userRect.Top) * clipRect.Height / userRect.Height + clipRect.Top
                Case ScaleUnits.PixelsToUser
                    Return (Y - clipRect.Top) * userRect.Height / clipRect.Height + userRect.Top
            End Select
        End Function

        Function ScaleDistX(X As Double, Optional ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As Double
            'Scale a x distance, user units to pixel value
            Select Case ScaleOption
                Case ScaleUnits.UserToPixels
                    ' Distances use the scale factor only, no offsets; the sign follows a flipped
                    ' axis.
                    Return X * clipRect.Width / userRect.Width
                Case ScaleUnits.PixelsToUser
                    Return X * userRect.Width / clipRect.Width
            End Select
        End Function

        Function ScaleDistY(Y As Double, Optional ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As Double
            'Scale a y distance, user units to pixel value
            Select Case ScaleOption
                Case ScaleUnits.UserToPixels
                    Return Y * clipRect.Height / userRect.Height
                Case ScaleUnits.PixelsToUser
                    Return Y * userRect.Height / clipRect.Height
            End Select
        End Function

        Function ScalePt(X As Double, Y As Double, Optional ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As PointF
            'Scale a point
            Select Case ScaleOption
                Case ScaleUnits.UserToPixels
                    ' Results are narrowed to Single in the PointF.
                    Return New PointF((X - userRect.Left) * clipRect.Width / userRect.Width + clipRect.Left, (Y - userRect.Top) * clipRect.Height / userRect.Height + clipRect.Top)
                Case ScaleUnits.PixelsToUser
                    Return New PointF((X - clipRect.Left) * userRect.Width / clipRect.Width + userRect.Left, (Y - clipRect.Top) * userRect.Height / clipRect.Height + userRect.Top)
            End Select
        End Function
        Function ScalePt(Pt As PointF, Optional ScaleOption As ScaleUnits = ScaleUnits.UserToPixels) As PointF
            'Scale a point
            Return ScalePt(Pt.X, Pt.Y, ScaleOption)
        End Function

        Function IsInClipRect(XPixels As Integer, YPixels As Integer) As Boolean
            ' Rectangle.Contains includes the left and top edges but not the right and bottom
            ' ones.
            Return clipRect.Contains(XPixels, YPixels)
        End Function

    End Class

End Module
