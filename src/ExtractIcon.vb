' Asks the Windows shell for the icon it shows for a path and wraps the returned native handle in
' a managed Icon. GetIcon fills a fresh SHFILEINFO through SHGetFileInfo, asking for the icon at
' small or large size. DisposeIcon should follow each successful GetIcon, since it releases both
' the wrapper and the native handle. A missing shell library yields Nothing silently, and other
' failures are reported before Nothing is returned.
Imports System.Runtime.InteropServices

Public Class ExtractIcon

#Region "Structure Definitions"
  Private Enum SHGFI As Integer
        SmallIcon = &H1
        LargeIcon = &H0
        Icon = &H100
        DisplayName = &H200
        Typename = &H400
        SysIconIndex = &H4000
        UseFileAttributes = &H10
    End Enum

  <StructLayout(LayoutKind.Sequential)> _
    Private Structure SHFILEINFO
    ''' <summary>
    ''' The Boolean argument is unused; the constructor sizes the string buffers to the lengths the
    ''' ByValTStr attributes declare.
    ''' </summary>
    Public Sub New(b As Boolean)
      hIcon = IntPtr.Zero
      iIcon = 0
      dwAttributes = 0
      szDisplayName = New String(Chr(0), 260)
      szTypeName = New String(Chr(0), 80)
    End Sub
    Public hIcon As IntPtr    ' : icon 
    Public iIcon As Int32     ' : icoIndex 
    Public dwAttributes As Int32  ' :SFGAO_ flags 
    <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=260)>
    Public szDisplayName As String
    <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=80)>
    Public szTypeName As String
  End Structure

#End Region

#Region "Shell API Definitions"
        Private Declare Function SHGetFileInfo Lib "Shell32.dll" Alias "SHGetFileInfo" (ByVal pszPath As String, ByVal dwFileAttributes As Int32, ByRef psfi As SHFILEINFO, ByVal cbfileInfo As Int32, ByVal uFlags As SHGFI) As IntPtr
        Private Declare Function DestroyIcon Lib "User32.dll" (ByVal handle As IntPtr) As Boolean

#End Region

  Public Shared Function GetIcon(ByVal strPath As String, ByVal bSmall As Boolean) As Icon
    Dim fi As New SHFILEINFO(True)
        Dim cbFileInfo As Integer = Marshal.SizeOf(fi)
    ' LargeIcon is zero, so bSmall False gives just &H100 and True gives &H101.
    Dim flags As SHGFI = SHGFI.Icon Or IIf(bSmall, SHGFI.SmallIcon, SHGFI.LargeIcon)
    Dim fileIcon As Icon
    Try

      ' The return value is ignored; the next line depends only on what was written into hIcon.
      SHGetFileInfo(strPath, 0, fi, cbFileInfo, flags)


      ' FromHandle does not take ownership of the native handle, which is why DisposeIcon destroys
      ' it separately.
      fileIcon = Icon.FromHandle(fi.hIcon)
    Catch ex As TypeLoadException
      ' No Windows shell here (DllNotFound/EntryPointNotFound): the file gets no icon, and no message.
      fileIcon = Nothing
    Catch ex As Exception
      ErrorMsg("Unable to get file icon for " & strPath, ex)
      fileIcon = Nothing
    End Try
    Return fileIcon
  End Function
  ''' <summary>
  ''' The handle is read before Dispose so it can still be passed to DestroyIcon; ico must not be
  ''' Nothing, which GetIcon can return.
  ''' </summary>
  Public Shared Sub DisposeIcon(ByVal ico As Icon)
    Dim hIcon As IntPtr = ico.Handle
    ico.Dispose()
    DestroyIcon(hIcon)
  End Sub

End Class
