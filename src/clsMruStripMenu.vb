''' <summary>
''' Most recently used file list shown as the drop-down items of a menu item, newest first, one item
''' per file. The list is kept in the VB program settings of the application named by the last part
''' of the registry key.
''' </summary>
Public Class clsMruStripMenu

    Public Delegate Sub ClickedHandler(Number As Integer, FileName As String)

    Private ReadOnly MenuItem As ToolStripMenuItem
    Private ReadOnly Clicked As ClickedHandler
    Private ReadOnly AppName As String
    Private ReadOnly MaxEntries As Integer
    Private ReadOnly Files As New List(Of String)

    Public Sub New(MenuItem As ToolStripMenuItem, Clicked As ClickedHandler, RegistryKey As String, MaxEntries As Integer)
        Me.MenuItem = MenuItem
        Me.Clicked = Clicked
        Me.MaxEntries = MaxEntries
        ' "Software\VB and VBA Program Settings\GaEst" gives the application name GaEst.
        AppName = RegistryKey.Substring(RegistryKey.LastIndexOf("\") + 1)
        For i As Integer = 1 To MaxEntries
            Dim f As String = GetSetting(AppName, "MRU", "File" & i, "")
            If f <> "" Then Files.Add(f)
        Next
        ShowFiles()
    End Sub

    ''' <summary>
    ''' Puts the file at the top of the list.
    ''' </summary>
    Public Sub AddFile(FileName As String)
        Files.RemoveAll(Function(f) String.Equals(f, FileName, StringComparison.OrdinalIgnoreCase))
        Files.Insert(0, FileName)
        If Files.Count > MaxEntries Then Files.RemoveRange(MaxEntries, Files.Count - MaxEntries)
        ShowFiles()
    End Sub

    Public Sub RemoveFile(FileName As String)
        Files.RemoveAll(Function(f) String.Equals(f, FileName, StringComparison.OrdinalIgnoreCase))
        ShowFiles()
    End Sub

    Public Sub SaveToRegistry()
        ' Unused places are saved empty so that no older entry comes back.
        For i As Integer = 1 To MaxEntries
            SaveSetting(AppName, "MRU", "File" & i, If(i <= Files.Count, Files(i - 1), ""))
        Next
    End Sub

    Private Sub ShowFiles()
        MenuItem.DropDownItems.Clear()
        For i As Integer = 1 To Files.Count
            Dim Number As Integer = i, f As String = Files(i - 1)
            MenuItem.DropDownItems.Add("&" & i & " " & f, Nothing, Sub(sender, e) Clicked(Number, f))
        Next
    End Sub

End Class
