Imports C1.Win.Chart.Annotation

Partial Public Class frmMain

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, not when called from a
        ' finalizer.
        If disposing Then
            ' components stays Nothing when no designer component needed the container.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on both paths and after the components, so its own cleanup
        ' always runs last.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
#End Region

#Region "Private Variables & Enumerations"

    ''' <summary>
    ''' Created by a field initializer, so it exists before the constructor runs
    ''' InitializeComponent. Because it is WithEvents, assigning a new instance moves any Handles
    ''' bindings to that instance.
    ''' </summary>
    Private WithEvents Updates As clsUpdates = New clsUpdates("GaEst", "www.update-server.example")
    '=========================================================
    ' stores DOS commandline if it is running in shutdown mode
    Private ShutdownCommandline As String = ""

#End Region

End Class
