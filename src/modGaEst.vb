Module modGaEst

    ''' <summary>
    ''' Where a report goes. The first four codes are the ones frmMultipleReports saves; outputNone
    ''' builds the report without printing it.
    ''' </summary>
    Public Enum enumOutput
        outputPreview = 0
        outputPrint = 1
        outputExcel = 2
        outputFile = 3
        outputNone = 4
    End Enum

    ''' <summary>
    ''' Path of the open project file, "" when none.
    ''' </summary>
    Public FileName As String = ""
    Friend ThisProject As clsProject
    ''' <summary>
    ''' The versions of the open project, 0-based; NumProjects of them are in use.
    ''' </summary>
    Friend Project() As clsProject
    Public NumProjects As Integer
    ''' <summary>
    ''' Other Project Files list, 1-based.
    ''' </summary>
    Public OtherProjectFiles() As String
    Public NumOtherProjectFiles As Integer
    Public OutputTo As enumOutput
    Public MainForm As frmMain
    Public HelpFile As String, ManualFileBackground As String, ManualFileSelriNix As String, ManualFileTALVONOR As String, ManualFileRB3 As String, ManualFileNH3 As String, VersionFile As String
    Public PageSettings As System.Drawing.Printing.PageSettings
    Public PrinterSettings As System.Drawing.Printing.PrinterSettings

    ' A file of several versions starts with this tag, the version count and the selected version,
    ' holds the version blocks and ends with the Other Project Files list.
    Private Const VERSIONS_TAG As String = "GAEST VERSIONS: "
    Private Const OTHER_FILES_TAG As String = "OTHER FILES: "
    Private VersionFil As Integer
    Private VersionCount, VersionsWritten As Integer

    Sub Main()
        Application.EnableVisualStyles()
        AddHandler Application.ThreadException, AddressOf OnThreadException
        CheckRegistered()
        Dim frm As New frmMain
        frm.Initialize()
        Application.Run(frm)
    End Sub

    ''' <summary>
    ''' Reads a project file. Open (both flags False) replaces Project() with the file's versions and
    ''' returns the stored selected version; AddVersions appends them to Project(); Append joins the
    ''' file's selected version onto ThisProject. A file of one bare version block or in the DOS 2.12
    ''' layout reads as one version. On failure the open project is left as it was.
    ''' </summary>
    Friend Function ReadProject(FileName As String, Append As Boolean, AddVersions As Boolean, ByRef SelectedVersion As Integer) As Boolean
        Dim OldFileName As String = modGaEst.FileName
        ' Every new version clears the global Other Project Files list, so it is kept aside.
        Dim OldNumOther As Integer = NumOtherProjectFiles
        Dim OldOther() As String = OtherProjectFiles
        Dim fil As Integer = FreeFile()
        Dim t As String = ""
        Dim n As Integer = 1, sel As Integer = 0
        Dim Versions As New List(Of clsProject)
        Dim ok As Boolean = False
        Try
            FileOpen(fil, FileName, OpenMode.Input)
            ' The readers take the global name for their messages and the DOS 2.12 title rule.
            modGaEst.FileName = FileName
            Input(fil, t)
            If t = VERSIONS_TAG Then
                Input(fil, n) : Input(fil, sel)
            Else
                Seek(fil, 1)
            End If
            If Append Then
                ' Versions before the selected one are read past.
                For i As Integer = 0 To Math.Min(Math.Max(sel, 0), n - 1) - 1
                    If Not (New clsProject).ReadModelData(fil) Then Exit Try
                Next
                ok = ThisProject.ReadModelData(fil, True)
            Else
                For i As Integer = 1 To n
                    Dim p As New clsProject
                    If Not p.ReadModelData(fil) Then Exit Try
                    Versions.Add(p)
                Next
                Dim NumOther As Integer = 0
                Dim Other(0) As String
                If t = VERSIONS_TAG Then
                    Input(fil, t) : Input(fil, NumOther)
                    ReDim Other(NumOther)
                    For i As Integer = 1 To NumOther
                        Input(fil, Other(i))
                    Next
                End If
                If AddVersions Then
                    ReDim Preserve Project(NumProjects + n - 1)
                    Versions.CopyTo(Project, NumProjects)
                    NumProjects += n
                Else
                    Project = Versions.ToArray
                    NumProjects = n
                    SelectedVersion = Math.Max(0, Math.Min(sel, n - 1))
                    OldFileName = FileName
                    OldNumOther = NumOther
                    OldOther = Other
                End If
                ok = True
            End If
        Catch ex As Exception
            ErrorMsg("Unable to read the file " & FileName & ".", ex)
        End Try
        FileClose(fil)
        modGaEst.FileName = OldFileName
        NumOtherProjectFiles = OldNumOther
        OtherProjectFiles = OldOther
        Return ok
    End Function

    ''' <summary>
    ''' Saves every version with the selected one and the Other Project Files list, or with
    ''' DOSFormat a copy of version SelectedVersion in the DOS GaEst 2.12 layout.
    ''' </summary>
    Friend Function WriteProject(FileName As String, DOSFormat As Boolean, SelectedVersion As Integer) As Boolean
        Dim OldFileName As String = modGaEst.FileName
        Dim fil As Integer = FreeFile()
        Try
            FileOpen(fil, FileName, OpenMode.Output)
            If DOSFormat Then
                ' A copy: the version keeps its own file name and unsaved state.
                Dim p As clsProject = Project(SelectedVersion)
                Dim fn As String = p.ProjectData.FileName, m As Boolean = p.ProjectData.Modified
                WriteProject = p.WriteModelData(fil, True)
                p.ProjectData.FileName = fn : p.ProjectData.Modified = m
            Else
                ' Each version records the global name as its file; the caller sets the global.
                modGaEst.FileName = FileName
                WriteLine(fil, VERSIONS_TAG, NumProjects, SelectedVersion)
                For i As Integer = 0 To NumProjects - 1
                    If Not Project(i).WriteModelData(fil) Then Exit Try
                Next
                WriteOtherFiles(fil)
                WriteProject = True
            End If
        Catch ex As Exception
            ErrorMsg("Unable to save the file " & FileName & ".", ex)
        End Try
        FileClose(fil)
        modGaEst.FileName = OldFileName
    End Function

    ''' <summary>
    ''' Writes chosen versions to a new file in three steps: (path, count) opens it, ("", index)
    ''' writes one version, ("", -1) closes it. SelectedVersion is stored as the selected one.
    ''' </summary>
    Friend Sub WriteVersion(FileOut As String, VersionOrCount As Integer, Progress As ProgressBar, SelectedVersion As Integer)
        ' After a failed step the remaining calls do nothing.
        If FileOut = "" AndAlso VersionFil = 0 Then Exit Sub
        Try
            If FileOut <> "" Then
                VersionFil = FreeFile()
                FileOpen(VersionFil, FileOut, OpenMode.Output)
                WriteLine(VersionFil, VERSIONS_TAG, VersionOrCount, SelectedVersion)
                VersionCount = VersionOrCount : VersionsWritten = 0
                Progress.Value = 0 : Progress.Visible = True
            ElseIf VersionOrCount >= 0 Then
                ' The version stays tied to its own file and unsaved state.
                Dim p As clsProject = Project(VersionOrCount)
                Dim fn As String = p.ProjectData.FileName, m As Boolean = p.ProjectData.Modified
                Dim ok As Boolean = p.WriteModelData(VersionFil)
                p.ProjectData.FileName = fn : p.ProjectData.Modified = m
                If Not ok Then
                    FileClose(VersionFil)
                    VersionFil = 0
                End If
                VersionsWritten += 1
                Progress.Value = Math.Min(100, VersionsWritten * 100 \ Math.Max(1, VersionCount))
            Else
                WriteOtherFiles(VersionFil)
                FileClose(VersionFil)
                VersionFil = 0
                Progress.Visible = False
            End If
        Catch ex As Exception
            FileClose(VersionFil)
            VersionFil = 0
            Progress.Visible = False
            ErrorMsg("Unable to save the versions.", ex)
        End Try
    End Sub

    Private Sub WriteOtherFiles(fil As Integer)
        WriteLine(fil, OTHER_FILES_TAG, NumOtherProjectFiles)
        For i As Integer = 1 To NumOtherProjectFiles
            WriteLine(fil, OtherProjectFiles(i))
        Next
    End Sub

End Module
