Imports System.IO
Imports System.Net
Imports System.Threading

''' <summary>
''' Help menu jobs, through the menu items as the main window wires them.
''' </summary>
Public Class HelpTests

    <Fact>
    Public Sub ContextHelpTogglesTheHelpButtonAndControlsHaveHelpStrings()
        Dim f = OpenMain(DataFile("example.est"))
        ' The help button needs the maximize box off, so turning on What's This also clears it.
        f.msHelpWhatsThis.PerformClick()
        Assert.True(f.HelpButton)
        Assert.True(f.msHelpWhatsThis.Checked)
        Assert.False(f.MaximizeBox)
        f.msHelpWhatsThis.PerformClick()
        Assert.False(f.HelpButton)
        ' Help strings stay on the controls after the mode is turned off.
        Assert.NotEqual("", f.HelpProvider.GetHelpString(f.chkSOD))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EachManualOpensItsDocumentFromTheHelpFolder()
        Dim f = OpenMain()
        ' The program's folder is the test's own, where the build copies the help folder too.
        Dim appDir As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
        ' The manual paths are shared settings built from StartupPath; they are redirected to the
        ' test folder.
        ManualFileBackground = ManualFileBackground.Replace(Application.StartupPath, appDir)
        ManualFileSelriNix = ManualFileSelriNix.Replace(Application.StartupPath, appDir)
        ManualFileTALVONOR = ManualFileTALVONOR.Replace(Application.StartupPath, appDir)
        ManualFileRB3 = ManualFileRB3.Replace(Application.StartupPath, appDir)
        ManualFileNH3 = ManualFileNH3.Replace(Application.StartupPath, appDir)
        VersionFile = VersionFile.Replace(Application.StartupPath, appDir)
        ' Opened collects the six paths handed to the desktop's opener, one per menu item.
        Dim docs = Opened(6, Sub()
                                 For Each item In {f.msHelpIntroduction, f.msHelpProcedures, f.msHelpBrunswick, f.msHelpO2Dynamics, f.msHelpEPA1999, f.msHelpVersionHistory}
                                     item.PerformClick()
                                 Next
                             End Sub)
        ' Sorted by name, so the order in which the items open is not checked.
        Assert.Equal({"AmmoniaSalt1989.pdf", "Brunswick.pdf", "GaEst Background.pdf", "GaEst RB3.pdf", "SelriNix.pdf", "Version History.txt"}, docs.Select(Function(p) Path.GetFileName(p)).OrderBy(Function(p) p))
        Assert.All(docs, Sub(p) Assert.True(File.Exists(p), p))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TechnicalSupportAndAboutShowTheirTexts()
        Dim f = OpenMain()
        Dim version As String = ""
        ' The About dialog's label is read in the callback, before the closer answers it.
        Using d As New DialogCloser(DialogResult.OK, Sub(dlg) If TypeOf dlg Is frmAbout Then version = CType(dlg, frmAbout).lblVersion.Text)
            f.msHelpTechSupport.PerformClick()
            f.msHelpAbout.PerformClick()
            Assert.Contains("Technical support", d.AllTexts)
        End Using
        Assert.StartsWith("Version: 4.0.0.1;", version)
        f.Dispose()
    End Sub

    ''' <summary>Sets the update location through Help > Configure Updates, as a user does.</summary>
    Private Sub ConfigureUpdates(f As frmMain, Location As String, Optional Automatic As Boolean = False)
        ' OK on the options dialog stores the location and the automatic setting.
        Using New DialogCloser(DialogResult.OK, Sub(dlg)
                                                      CType(dlg, frmUpdateOptions).txtUpdateLocation.Text = Location
                                                      CType(dlg, frmUpdateOptions).chkAutoUpdate.Checked = Automatic
                                                  End Sub)
            f.msHelpConfigure.PerformClick()
        End Using
    End Sub

    ''' <summary>Serves a web folder listing of the given setup files and their contents.</summary>
    Private Function Serve(ParamArray Files() As String) As HttpListener
        ' Next excludes its upper bound, so the port falls in the range 20000-59999.
        Dim port As Integer = New Random().Next(20000, 60000)
        Dim l As New HttpListener
        ' HttpListener prefixes must end with a slash.
        l.Prefixes.Add("http://127.0.0.1:" & port & "/")
        l.Start()
        ' A background thread answers requests until Stop; GetContext then throws, and the empty
        ' Catch ends the thread.
        Dim t As New Thread(Sub()
                                Try
                                    While l.IsListening
                                        Dim c = l.GetContext()
                                        Dim name = Uri.UnescapeDataString(c.Request.Url.AbsolutePath.Trim("/"c))
                                        ' The root path gets a link listing of the file names; any
                                        ' other path gets "setup program " followed by that name,
                                        ' so a download's content names the file it came from.
                                        Dim body = Text.Encoding.ASCII.GetBytes(If(name = "", String.Join("", Files.Select(Function(x) "<a href=""" & x & """>" & x & "</a>")), "setup program " & name))
                                        c.Response.ContentLength64 = body.Length
                                        ' HEAD requests get only the length.
                                        If c.Request.HttpMethod <> "HEAD" Then c.Response.OutputStream.Write(body, 0, body.Length)
                                        c.Response.Close()
                                    End While
                                Catch
                                End Try
                            End Sub) With {.IsBackground = True}
        t.Start()
        Return l
    End Function

    <Fact>
    Public Sub CheckForUpdatesOffersAndDownloadsANewerSetup()
        Dim l = Serve("Setup GaEst 4_0_0_1.exe", "Setup GaEst 4_0_0_2.exe")
        Dim setupDir As String = Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "Setup Files")
        ' Removed so that the downloaded file found later can only come from this run.
        If Directory.Exists(setupDir) Then Directory.Delete(setupDir, True)
        Try
            Dim f = OpenMain()
            ' With automatic checking on, the check runs when a window is shown.
            ConfigureUpdates(f, l.Prefixes.First, True)
            Dim shown = OpenMain()
            ' Cancel declines the offer, so nothing is downloaded here.
            Using d As New DialogCloser(DialogResult.Cancel)
                shown.Show()
                ' The check runs after the window is shown, so messages are pumped for up to 10
                ' seconds until a dialog appears.
                Dim deadline = Now.AddSeconds(10)
                While d.Texts.Count = 0 AndAlso Now < deadline
                    Application.DoEvents()
                End While
                Assert.Contains("Version 4.0.0.2", d.AllTexts)
            End Using
            shown.Dispose()
            ' Automatic checking is turned off again, so only the menu item checks.
            ConfigureUpdates(f, l.Prefixes.First)
            ' Accepted, the update is downloaded and the window closes, handing its installer script
            ' to the desktop's opener.
            f.Show()
            ' Exactly one path is expected to be opened: the installer script.
            Dim script = Opened(1, Sub()
                                       Using d As New DialogCloser(DialogResult.OK)
                                           f.msHelpUpdates.PerformClick()
                                           Assert.Contains("Version 4.0.0.2", d.AllTexts)
                                       End Using
                                   End Sub)
            Assert.Equal("setup program Setup GaEst 4_0_0_2.exe", File.ReadAllText(Path.Combine(setupDir, "Setup GaEst 4_0_0_2.exe")))
            Assert.True(f.IsDisposed)
            Assert.Equal("Install.vbs", Path.GetFileName(script.Single))
            Assert.True(File.Exists(script.Single))
        Finally
            l.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub CheckForUpdatesSaysUpToDateOpensAMajorUpgradesPageOrReportsAMissingLocation()
        ' 10.0 outranks 5.0 only when compared as numbers, so the notice naming 10.0 shows the
        ' versions are compared numerically.
        Dim l = Serve("Setup GaEst 4_0_0_1.exe", "Setup GaEst 5_0_0_0.exe", "Setup GaEst 10_0_0_0.exe")
        Try
            Dim f = OpenMain()
            ConfigureUpdates(f, l.Prefixes.First)
            ' Yes to the major upgrade's notice hands its download page to the desktop's opener.
            Dim page = Opened(1, Sub()
                                     Using d As New DialogCloser(DialogResult.Yes)
                                         f.msHelpUpdates.PerformClick()
                                         Assert.Contains("is up-to-date", d.AllTexts)
                                         Assert.Contains("a major upgrade for GaEst is available (Version 10.0)", d.AllTexts)
                                     End Using
                                 End Sub)
            Assert.Equal({"http://www.update-server.example"}, page)
            ' A web address without a scheme is asked for over https, which this plain server cannot answer.
            ConfigureUpdates(f, l.Prefixes.First.Substring("http://".Length))
            Using d As New DialogCloser(DialogResult.No)
                f.msHelpUpdates.PerformClick()
                Assert.Contains("Unable to download", d.AllTexts)
            End Using
            ' A folder location, as typed on Windows (no forward slash, which would make it a web address).
            ConfigureUpdates(f, "no such update folder")
            Using d As New DialogCloser(DialogResult.Cancel)
                f.msHelpUpdates.PerformClick()
                Assert.Contains("does not exist", d.AllTexts)
            End Using
            f.Dispose()
        Finally
            l.Stop()
        End Try
    End Sub
End Class
