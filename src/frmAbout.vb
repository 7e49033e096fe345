' About box: on load it fills the caption and labels from assembly metadata and fixed text, and
' its button launches the Windows system-information tool, showing a message if that cannot start.
Imports System.IO
Imports System.Reflection

Public Class frmAbout

    Private Sub btnSysInfo_Click1(sender As Object, e As EventArgs) Handles btnSysInfo.Click

        Try
            ' Process.Start resolves the bare file name through the system search path, so no
            ' install location is assumed; any failure falls to the catch.
            System.Diagnostics.Process.Start("MSINFO32.EXE")
        Catch ex As Exception
            MessageBox.Show("Unable to run MSINFO32.EXE; use Windows to determine you current hardware and software configuration.")
        End Try

    End Sub

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "About " & My.Application.Info.Title

        ' Build date is the assembly file's last write time, so copying or touching the file
        ' changes it; ToString(4) always shows all four version parts, for example 1.2.0.5.
        lblVersion.Text = String.Format("Version: {0}; Build Date: {1:MM/dd/yyyy HH:mm}", My.Application.Info.Version.ToString(4), File.GetLastWriteTime(Me.GetType.Assembly.Location))

        lblTitle.Text = Assembly.GetExecutingAssembly.GetName.Name

        ' VB string literals treat \n as two plain characters, so Replace turns each into a CRLF
        ' line break.
        lblDescription.Text = "This program was developed to create, edit and run GaEst input files. GaEst provides a steady-state, one-dimensional analysis of DO, BOD, Salinity, etc., in estuaries.\n\nThis version of GaEst was developed by Alex Sample, Ph.D., P.E., of Sample Consulting, LLC, Springfield. The program was developed using Visual Basic .Net based on code originally written in QuickBasic in the early 1990's by Dr. Jordan Example of Northfield Water Quality Agency.\n\nThe project was sponsored by Northfield Water Quality Agency, Casey Placeholder, Ph.D., P.E., Manager, Basin Assessment Program, with significant technical guidance by Dr. Jordan Example.".Replace("\n", vbCrLf)

        lblDisclaimer.Text = "Note: this version has been carefully checked for computational accuracy. However, the Division or developer does not assume responsibility or liability for the application of this computer program."

    End Sub

End Class
