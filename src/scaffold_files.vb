' SCAFFOLD (throwaway, owner "files"): delete each piece when the real one is written.
Module modGaEst
    Public Enum enumOutput
        outputPreview = 0
        outputPrint = 1
        outputExcel = 2
        outputFile = 3
        outputNone = 4
    End Enum
    Public FileName As String = ""
    Friend ThisProject As clsProject
    Friend Project() As clsProject
    Public NumProjects As Integer
    Public OtherProjectFiles() As String
    Public NumOtherProjectFiles As Integer
    Public OutputTo As enumOutput
    Public MainForm As frmMain
    Public HelpFile As String, ManualFileBackground As String, ManualFileSelriNix As String, ManualFileTALVONOR As String, ManualFileRB3 As String, ManualFileNH3 As String, VersionFile As String
    Public PageSettings As System.Drawing.Printing.PageSettings
    Public PrinterSettings As System.Drawing.Printing.PrinterSettings
    Friend Function ReadProject(FileName As String, Append As Boolean, AddVersions As Boolean, ByRef SelectedVersion As Integer) As Boolean
        Throw New NotImplementedException
    End Function
    Friend Function WriteProject(FileName As String, DOSFormat As Boolean, SelectedVersion As Integer) As Boolean
        Throw New NotImplementedException
    End Function
    Friend Sub WriteVersion(FileOut As String, VersionOrCount As Integer, Progress As ProgressBar, n As Integer)
        Throw New NotImplementedException
    End Sub
    Sub Main()
        Dim f As New frmMain
        f.Initialize()
        Application.Run(f)
    End Sub
End Module
Public Class clsMruStripMenu
    Public Delegate Sub ClickedHandler(Number As Integer, FileName As String)
    Public Sub New(MenuItem As ToolStripMenuItem, Clicked As ClickedHandler, RegistryKey As String, MaxEntries As Integer)
    End Sub
    Public Sub AddFile(FileName As String)
    End Sub
    Public Sub RemoveFile(FileName As String)
    End Sub
    Public Sub SaveToRegistry()
    End Sub
End Class
