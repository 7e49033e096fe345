Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' Checks an update location (a web directory listing or a folder) for setup files named "Setup
''' &lt;base name&gt; &lt;version&gt;.exe", picks the best one, and on the user's consent downloads
''' it and writes a VBScript that runs the installer and restarts the program.
''' </summary>
Public Class clsUpdates
    ''' <summary>
    ''' Base name used in the setup-file patterns, in the prompts and as the exe name relaunched by
    ''' the install script.
    ''' </summary>
    Private _BaseName As String
    ''' <summary>
    ''' Page opened when the user chooses to update manually.
    ''' </summary>
    Private _WebsiteURL As String

    Public Sub New(ByVal BaseName As String, ByVal WebsiteURL As String)
        _BaseName = BaseName
        _WebsiteURL = WebsiteURL
        SetDefaultProxy()
    End Sub

    ''' <summary>
    ''' Value is measured against MaxValue: 0 of 100 when a check or download begins, then bytes
    ''' received out of Content-Length while downloading.
    ''' </summary>
    Friend Event Progress(ByVal Value As Long, ByVal MaxValue As Long, ByVal Text As String)
    Friend Event ProgressComplete()

    ''' <summary>
    ''' Lists candidate setup files, then picks two versions from them: the newest with the running
    ''' Major.Minor, which can be installed automatically, and the newest with a higher Major.Minor,
    ''' which is only reported. Returns True only when an install script is ready, with its quoted
    ''' path in ShutdownCommandline; every other outcome returns False after any messages.
    ''' </summary>
    Friend Function UpdatesInstalled(ByVal UpdateLocation As String, ByVal ShowIsUpdatedMsg As Boolean, ByRef ShutdownCommandline As String) As Boolean
        Try
            ShutdownCommandline = ""
            RaiseEvent Progress(0, 100, "Checking for updates...")

            Dim InstallList As New List(Of String)
            ' A "/" marks a web address; anything else, including a UNC path, is treated as a
            ' folder.
            If UpdateLocation.Contains("/") Then

                Dim UpdateURL As String = UpdateLocation
                ' A bare host gets https, and the trailing slash lets DownloadFile append a file
                ' name the same way.
                If Not UpdateURL.ToUpper.StartsWith("HTTP://") AndAlso Not UpdateURL.ToUpper.StartsWith("HTTPS://") Then UpdateURL = "https://" & UpdateURL
                If Not UpdateURL.EndsWith("/") Then UpdateURL &= "/"

                Dim updateStream = CType(CType(WebRequest.Create(UpdateURL), HttpWebRequest).GetResponse(), HttpWebResponse).GetResponseStream()
                Dim updateStreamReader = New StreamReader(updateStream)
                Dim htmlPageContent As String = updateStreamReader.ReadToEnd

                ' The lazy groups take each anchor's link text, not its href, so the listing must
                ' show bare file names as link text.
                Dim ListBoxList As String = "<a.*?href=[""'](?<url>.*?)[""'].*?>(?<name>.*?)</a>"
                Dim ListBoxRegex As Regex = New Regex(ListBoxList, RegexOptions.IgnoreCase)

                Dim ListBoxPageMatch As MatchCollection = ListBoxRegex.Matches(htmlPageContent)
                For Each ListBoxItemMatch As Match In ListBoxPageMatch
                    If ListBoxItemMatch.Success Then InstallList.Add(ListBoxItemMatch.Groups("name").Value)
                Next

                updateStreamReader.Close()
                updateStreamReader.Dispose()
                updateStream.Dispose()
            Else
                Dim UpdateFolder As String = UpdateLocation
                If Not UpdateFolder.EndsWith("\") Then UpdateFolder &= "\"

                If Not My.Computer.FileSystem.DirectoryExists(UpdateFolder) Then
                    RaiseEvent ProgressComplete()
                    MessageBox.Show($"The update location you specified ({UpdateFolder}) does not exist. Please check your project preferences.", "Program Update", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If

                ' The trailing "*" after ".exe" lets this pattern match both "x.exe" and
                ' "x.exe_rename".
                For Each file As String In My.Computer.FileSystem.GetFiles(UpdateFolder, FileIO.SearchOption.SearchTopLevelOnly, $"Setup {_BaseName} *.exe*")
                    InstallList.Add(Path.GetFileName(file))
                Next
            End If

            ' Full version of the running assembly; its Major.Minor decides which files are minor
            ' updates.
            Dim CurrentMajorVersion As Version = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version
            Dim NewMinorVersion As New Version(0, 0, 0, 0)
            Dim NewMajorVersion As New Version(0, 0, 0, 0)
            Dim MajorUpgradeAvailable As Boolean = False
            Dim InstallFile As String = ""
            ' Pass 1 matches only "*.exe_rename" names and pass 2 only "*.exe" names; since later
            ' matches must be strictly greater, an equal version found in pass 1 keeps its
            ' "_rename" file.
            For j = 1 To 2
                For Each FileName As String In InstallList
                    If FileName Like $"Setup {_BaseName} *.exe{Choose(j, "_rename", "")}" Then
                        ' For "Setup Foo 2_3_1.exe" the text before the first dot is "Setup Foo
                        ' 2_3_1", the third space-separated token is "2_3_1", and the parts are
                        ' {"2","3","1"}; dots would cut the version short, and a base name with a
                        ' space shifts the token.
                        Dim FileVersionArray() As String = FileName.Split(".")(0).Split(" ")(2).Split("_")
                        Dim NotNumericVersion As Boolean = False
                        For Each VersionPart As String In FileVersionArray
                            If Not IsNumeric(VersionPart) Then NotNumericVersion = True
                        Next
                        ' Names whose version parts are not all numeric are skipped rather than
                        ' parsed.
                        If NotNumericVersion Then Continue For

                        Dim thisFileVersion As Version
                        Select Case FileVersionArray.Length
                            Case 1 : thisFileVersion = New Version(CInt(FileVersionArray(0)), 0)
                            Case 2 : thisFileVersion = New Version(CInt(FileVersionArray(0)), CInt(FileVersionArray(1)))
                            Case 3 : thisFileVersion = New Version(CInt(FileVersionArray(0)), CInt(FileVersionArray(1)), CInt(FileVersionArray(2)))
                            Case 4 : thisFileVersion = New Version(CInt(FileVersionArray(0)), CInt(FileVersionArray(1)), CInt(FileVersionArray(2)), CInt(FileVersionArray(3)))
                            Case Else : thisFileVersion = New Version(CStr(0))
                        End Select

                        If thisFileVersion.CompareTo(NewMinorVersion) > 0 And thisFileVersion.ToString(2) = CurrentMajorVersion.ToString(2) Then
                            NewMinorVersion = thisFileVersion
                            InstallFile = FileName
                        End If

                        ' Only Major.Minor is compared: with 2.3 running, a 3_0 file (3.0) counts
                        ' as a major upgrade, while 2.3.9 does not.
                        If thisFileVersion.CompareTo(NewMajorVersion) > 0 AndAlso New Version(thisFileVersion.Major, thisFileVersion.Minor).CompareTo(New Version(CurrentMajorVersion.Major, CurrentMajorVersion.Minor)) > 0 Then
                            NewMajorVersion = thisFileVersion
                            MajorUpgradeAvailable = True
                        End If
                    End If
                Next
            Next

            If NewMinorVersion.CompareTo(CurrentMajorVersion) > 0 Then ' newer version is available
                Dim PromptTxt As String = $"A new version of {_BaseName} is available (Version {NewMinorVersion}). Do you want to download and install the update ({_BaseName} will automatically shut down and restart, however you must be sure that all applications that reference the libraries associated with {_BaseName} are also shut down)?{vbCr}{vbCr}You can configure the program to turn off automatic updates."
                ' Application folder: parent of "Setup Files", installer target directory and
                ' location of the exe relaunched.
                Dim CurrentDir As String = My.Application.Info.DirectoryPath

                RaiseEvent ProgressComplete()


                If MessageBox.Show(PromptTxt, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                    Dim downloadSuccessful As Boolean = True

                    Dim scriptName As String = ""
                    ' The script sits in the user's temp folder and is overwritten on each run,
                    ' since the writer below does not append.
                    scriptName = My.Computer.FileSystem.SpecialDirectories.Temp & "\Install.vbs"

                    Dim installDir As String = CurrentDir & "\Setup Files"
                    If Not My.Computer.FileSystem.DirectoryExists(installDir) Then
                        My.Computer.FileSystem.CreateDirectory(installDir)
                    End If
                    Dim sw As New StreamWriter(scriptName, False)
                    sw.WriteLine("set shell=createobject(""wscript.shell"")")

                    ' Counts setup files already in the download folder before this download.
                    Dim TotalItemsDownloaded = My.Computer.FileSystem.GetFiles(installDir, FileIO.SearchOption.SearchTopLevelOnly, $"Setup {_BaseName}*.exe").Count

                    If DownloadFile(UpdateLocation, installDir, InstallFile) Then
                        ' The apostrophes are turned into double quotes before the arguments are
                        ' inserted, giving VBScript's doubled quotes around paths; the final
                        ' ",1,true" makes the script wait for the installer before the next line
                        ' runs.
                        sw.WriteLine("shell.run '''{0}\{1}'' /SP /SILENT /NOICONS /TYPE=update /DIR=''{2}''',1,true".Replace("'", """"), installDir, InstallFile.Replace("_rename", ""), CurrentDir)
                    Else
                        downloadSuccessful = False
                    End If
                    ' Restart line for the program, written even when the download failed.
                    sw.WriteLine("shell.run '''{0}\{1}.exe'''".Replace("'", """"), CurrentDir, _BaseName)

                    sw.Close()
                    sw.Dispose()


                    If downloadSuccessful Then
                        ' Under a debugger the script is left unused and False is returned, so the
                        ' program does not shut down.
                        If System.Diagnostics.Debugger.IsAttached Then
                            MessageBox.Show("Because debugger is being used, will not install updates. Script file is: " & scriptName)
                            Return False
                        Else
                            ' Quoted so a temp path with spaces stays one argument.
                            ShutdownCommandline = Chr(34) & scriptName & Chr(34)
                            Return True
                        End If
                    Else
                        ' A failed download falls back to the manual route on the website.
                        If MessageBox.Show($"Unable to download new setup file from Update Location specified in program preferences ({UpdateLocation}); do you want to download and install the updates manually?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                            StartProcess(_WebsiteURL)
                        End If
                    End If
                End If
            ElseIf NewMinorVersion.ToString = "0.0.0.0" Then
                RaiseEvent ProgressComplete()
                ' Lets pending window messages run before the modal box is shown.
                Application.DoEvents()
                MessageBox.Show($"No install packages could be found at the configured update location: {UpdateLocation}.", "Check for Updates", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' ShowIsUpdatedMsg gates only this up-to-date message; the not-found message above
                ' always appears.
                If ShowIsUpdatedMsg Then
                    RaiseEvent ProgressComplete()
                    Application.DoEvents()
                    MessageBox.Show($"No updates are available for this version of {_BaseName}; your version ({CurrentMajorVersion}) is up-to-date!", "Check for Updates", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            ' Checked after any minor update prompt, so both can appear in one call.
            If MajorUpgradeAvailable Then
                ' The skip flag is stored per Major.Minor (for example "3.0"), so a later major
                ' version prompts again.
                If Not CBool(TestNull(GetSetting("GAEST", "IgnoreUpgrade", NewMajorVersion.ToString(2)), False)) Then
                    Select Case MessageBox.Show($"Attention: a major upgrade for {_BaseName} is available (Version {NewMajorVersion.ToString(2)}) but cannot be automatically updated. Do you want to download and install the new version manually (if you have not already done so)? Note that the new and current versions will coexist on your computer.{vbCr}{vbCr}  - Click Yes to open Internet browser to application download page{vbCr}  - Click No to continue without updating{vbCr}  - Click Cancel to stop being reminded about this new major version", "Notice", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                        Case DialogResult.Cancel
                            SaveSetting("GAEST", "IgnoreUpgrade", NewMajorVersion.ToString(2), "true")
                        Case DialogResult.Yes
                            StartProcess(_WebsiteURL)
                        Case Else
                    End Select
                End If
            End If

            ' Reached when no update was installed: declined, failed, not found, or already
            ' current.
            Return False
        Catch ex As Exception
            ' Any exception in the check, including fetching the listing or writing the script,
            ' ends here and offers the manual website route.
            If MessageBox.Show($"Unable to download new setup file from Update Location specified in program preferences ({UpdateLocation}); do you want to download and install the updates manually?{vbCr}{vbCr}(The detailed error message was: {ex.Message}){vbCr}{vbCr}If this message reoccurs, you can disable automatic checking for updates under program preferences.", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                StartProcess(_WebsiteURL)
            End If
        Finally
            ' Raised on every exit, so the progress display is closed even after an exception, and
            ' may fire after an earlier raise.
            RaiseEvent ProgressComplete()
        End Try
    End Function

    ''' <summary>
    ''' Copies FileName from a web address or folder into DestPath, dropping "_rename" from the
    ''' saved name so it matches the name the install script runs. Returns True on success and False
    ''' on any failure, never throwing.
    ''' </summary>
    Friend Function DownloadFile(ByVal SourcePath As String, ByVal DestPath As String, ByVal FileName As String) As Boolean
        RaiseEvent Progress(0, 100, $"Downloading {FileName} from {SourcePath}")

        Dim out As FileStream = Nothing
        Dim response As Stream = Nothing
        Try
            If Not DestPath.EndsWith("\") Then DestPath &= "\"
            If SourcePath.Contains("/") Then 'have a website URL to download updates

                Dim UpdateURL As String = SourcePath
                If Not UpdateURL.ToUpper.StartsWith("HTTP://") AndAlso Not UpdateURL.ToUpper.StartsWith("HTTPS://") Then UpdateURL = "https://" & UpdateURL
                If Not UpdateURL.EndsWith("/") Then UpdateURL &= "/"

                Dim request = DirectCast(WebRequest.Create(UpdateURL & FileName), HttpWebRequest)
                ' A HEAD request fetches only the headers, giving the size for progress before any
                ' bytes are read.
                request.Method = "HEAD"
                request.Timeout = 15000
                Dim headResponse = request.GetResponse
                Dim fileSize As Long = 0
                ' If the header is missing or not a number, fileSize stays 0 and progress is not
                ' raised per chunk.
                Long.TryParse(headResponse.Headers.Get("Content-Length"), fileSize)
                headResponse.Close()

                Dim req = DirectCast(WebRequest.Create(New Uri(UpdateURL & FileName)), HttpWebRequest)
                req.Timeout = 15000
                Dim response2 As WebResponse = Nothing
                ' A failed GET returns False before the output file is created, so no empty file
                ' is left.
                Try
                    response2 = req.GetResponse()
                Catch ex As Exception
                    Return False
                End Try

                ' "Setup Foo 2_3_1.exe_rename" is saved as "Setup Foo 2_3_1.exe".
                out = New FileStream(DestPath & FileName.Replace("_rename", ""), FileMode.Create)
                response = response2.GetResponseStream()

                ' Reads in 100 KB (102400-byte) chunks.
                Dim buf As Byte() = New Byte(102400 - 1) {}
                Dim byteSize As Integer = response.Read(buf, 0, buf.Length)
                Dim downloadCount As Integer = byteSize
                ' The first chunk is read before the loop; a read of 0 bytes marks the end of the
                ' stream.
                Do While byteSize > 0
                    out.Write(buf, 0, byteSize)
                    byteSize = response.Read(buf, 0, buf.Length)
                    downloadCount += byteSize

                    ' With no known size, the loop only pumps window messages to keep the
                    ' interface responsive.
                    If fileSize = 0 Then
                        Application.DoEvents()
                    Else
                        RaiseEvent Progress(downloadCount, fileSize, $"Downloading ""{FileName}"" from ""{SourcePath}""")
                    End If
                Loop
                req = Nothing
            Else
                If Not SourcePath.EndsWith("\") Then SourcePath &= "\"
                ' Returns False when the folder or file is absent instead of letting CopyFile
                ' throw.
                If Not My.Computer.FileSystem.DirectoryExists(SourcePath) OrElse Not My.Computer.FileSystem.FileExists(SourcePath & FileName) Then Return False
                ' True overwrites a setup file already in the destination.
                My.Computer.FileSystem.CopyFile(SourcePath & FileName, DestPath & FileName.Replace("_rename", ""), True)
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Runs on every exit, including the early returns above, so the output file and
            ' response stream are closed.
            If Not out Is Nothing Then
                out.Close()
                out.Dispose()
            End If
            If Not response Is Nothing Then
                response.Close()
                response.Dispose()
            End If

            RaiseEvent ProgressComplete()
            Application.DoEvents()
        End Try
    End Function
End Class
