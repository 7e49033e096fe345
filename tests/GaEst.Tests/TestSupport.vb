Imports System.IO
Imports System.Reflection

' The program keeps the open model in module globals, so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared by the tests: test data, a main window with a model opened as the program opens one,
''' access to the forms' private handlers, and a closer for modal dialogs so that no test waits on
''' a message box.
''' </summary>
Friend Module TestSupport

    Friend Function DataFile(Name As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", Name)
    End Function

    ''' <summary>A fresh empty folder under the temp folder.</summary>
    Friend Function TempFolder() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "gaest-test-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>
    ''' A main window set up by its own Initialize, with the model file opened the way Initialize
    ''' opens a file named on the command line (ReadProject, the version box, LoadForm).
    ''' </summary>
    Friend Function OpenMain(Optional FilePath As String = Nothing) As frmMain
        ' Windows start at their default size, whatever size an earlier test closed them at.
        For Each Section As String In {"frmMain", "frmReport", "frmCalcGraph", "frmWizard", "PrintPreview"}
            If GetSetting("GAEST", Section, "W") <> "" Then DeleteSetting("GAEST", Section)
        Next
        Dim f As New frmMain
        ' The test host's own command line is not a model file: Initialize reports that, and the
        ' closer answers its message.
        Using New DialogCloser
            f.Initialize()
        End Using
        FileName = ""
        ' Without a file the model globals are as the program starts them, whatever an earlier test
        ' left.
        If FilePath Is Nothing Then ThisProject = Nothing : Project = Nothing : NumProjects = 0
        If FilePath IsNot Nothing Then
            Dim selVer As Integer = 0
            If Not ReadProject(FilePath, False, False, selVer) Then Throw New IOException("ReadProject failed: " & FilePath)
            f.cboVersion.Items.Clear()
            For i As Integer = 0 To NumProjects - 1
                f.cboVersion.Items.Add(Project(i).ProjectData.Name)
            Next
            f.cboVersion.SelectedIndex = selVer
            ThisProject = Project(selVer)
            CallPrivate(f, "LoadForm")
            CallPrivate(f, "EnableMenus", True)
        End If
        Return f
    End Function

    ''' <summary>Calls a private member of an object, as its own event wiring would.</summary>
    Friend Function CallPrivate(Target As Object, Name As String, ParamArray Args() As Object) As Object
        Dim t As Type = Target.GetType
        Dim m As MethodInfo = Nothing
        While t IsNot Nothing AndAlso m Is Nothing
            m = t.GetMethods(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly).FirstOrDefault(Function(x) x.Name = Name AndAlso x.GetParameters.Length = Args.Length)
            t = t.BaseType
        End While
        If m Is Nothing Then Throw New MissingMethodException(Target.GetType.Name, Name)
        Try
            Return m.Invoke(Target, Args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>
    ''' Answers an open or save dialog as a user does: picks the file type (counted from 1, as
    ''' FilterIndex counts them) when one is given, types the name and presses Open or Save.
    ''' </summary>
    Friend Sub AnswerFileDialog(d As Form, FileName As String, Optional FileType As Integer = 0)
        Dim boxes = AllControls(d).OfType(Of ComboBox).Where(Function(c) c.GetType Is GetType(ComboBox)).ToList
        If FileType > 0 Then boxes.First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDownList).SelectedIndex = FileType - 1
        boxes.First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
        AllControls(d).OfType(Of Button).First(Function(b) {"Open", "Save"}.Contains(b.Text.Replace("&", ""))).PerformClick()
    End Sub

    ''' <summary>
    ''' Runs Action with a stand-in xdg-open first on the PATH and returns what it was asked to open,
    ''' once Count items came or after ten seconds.
    ''' </summary>
    Friend Function Opened(Count As Integer, Action As Action) As String()
        Dim bin As String = TempFolder(), log As String = Path.Combine(bin, "opened.txt")
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & log & "'" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(bin, "xdg-open") & """").WaitForExit()
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & ":" & oldPath)
        Try
            Action()
            Dim deadline = Now.AddSeconds(10)
            While (Not File.Exists(log) OrElse File.ReadAllLines(log).Length < Count) AndAlso Now < deadline
                Threading.Thread.Sleep(100)
            End While
            Return If(File.Exists(log), File.ReadAllLines(log), {})
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
    End Function

    ''' <summary>
    ''' While it lives, closes every modal dialog (message boxes included) shortly after it opens,
    ''' with Answer as its result, and keeps the text of each one it closed.
    ''' </summary>
    Friend Class DialogCloser
        Implements IDisposable

        Friend ReadOnly Texts As New List(Of String)
        Friend Answer As DialogResult
        Friend OnDialog As Action(Of Form)
        Private WithEvents Tick As New Timer With {.Interval = 50}

        Friend Sub New(Optional Answer As DialogResult = DialogResult.Cancel, Optional OnDialog As Action(Of Form) = Nothing)
            Me.Answer = Answer
            Me.OnDialog = OnDialog
            Tick.Start()
        End Sub

        Private Sub Tick_Tick(sender As Object, e As EventArgs) Handles Tick.Tick
            ' The newest dialog only: a dialog opened from another one closes before its opener.
            Dim frm As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
            If frm Is Nothing Then Exit Sub
            Texts.Add(frm.Text & ": " & String.Join(" ", AllText(frm)))
            If OnDialog IsNot Nothing Then OnDialog(frm)
            frm.DialogResult = Answer
            frm.Close()
        End Sub

        ''' <summary>
        ''' The texts of a dialog and its controls; a message box draws its message itself, so the
        ''' string fields of the form are read too.
        ''' </summary>
        Private Function AllText(c As Control) As IEnumerable(Of String)
            Dim own = c.GetType.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(c)))
            Return {c.Text}.Concat(own).Concat(c.Controls.Cast(Of Control).SelectMany(Function(x) AllText(x)))
        End Function

        Friend ReadOnly Property AllTexts As String
            Get
                Return String.Join(vbLf, Texts)
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            Tick.Stop()
            Tick.Dispose()
        End Sub
    End Class

    ''' <summary>A control and every control inside it.</summary>
    Friend Function AllControls(c As Control) As List(Of Control)
        Dim l As New List(Of Control) From {c}
        For Each k As Control In c.Controls : l.AddRange(AllControls(k)) : Next
        Return l
    End Function

    ''' <summary>
    ''' The pages of the print preview that Click opens, printed again to pictures of the paper at
    ''' 100 dots per inch; any other dialog goes to OnOther and is then closed with OK.
    ''' </summary>
    Friend Function PreviewPages(Click As Action, Optional OnOther As Action(Of Form) = Nothing) As List(Of Bitmap)
        Dim Pages As New List(Of Bitmap)
        Using New DialogCloser(DialogResult.OK, Sub(d)
                                                    If TypeOf d Is PrintPreviewDialog Then
                                                        Dim pc As New Printing.PreviewPrintController
                                                        CType(d, PrintPreviewDialog).Document.PrintController = pc
                                                        CType(d, PrintPreviewDialog).Document.Print()
                                                        Pages.AddRange(pc.GetPreviewPageInfo.Select(Function(p) New Bitmap(p.Image, p.PhysicalSize)))
                                                    ElseIf OnOther IsNot Nothing Then
                                                        OnOther(d)
                                                    End If
                                                End Sub)
            Click()
        End Using
        Return Pages
    End Function

    ''' <summary>The points of a picture whose colour passes Test.</summary>
    Friend Function PixelsWhere(Bmp As Bitmap, Test As Func(Of Color, Boolean)) As List(Of Point)
        Return (From y In Enumerable.Range(0, Bmp.Height) From x In Enumerable.Range(0, Bmp.Width) Where Test(Bmp.GetPixel(x, y)) Select New Point(x, y)).ToList
    End Function

    ''' <summary>Hands a control a window message, as the system does with the input it receives.</summary>
    Friend Sub SendMessage(c As Control, Msg As Integer, WParam As Integer, LParam As Integer)
        GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {Message.Create(c.Handle, Msg, New IntPtr(WParam), New IntPtr(LParam))})
    End Sub
End Module
