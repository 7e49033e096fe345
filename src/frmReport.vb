' Declares the state of a report form: a project object and its number, graph options, File menu
' items for saving, exporting, page setup, preview and printing, and a FlexChart with three
' annotation layers.
#Region "Imports"
Imports C1.Win.Chart
Imports Microsoft.Win32
Imports System.Drawing.Printing
#End Region

Partial Public Class frmReport
	Inherits System.Windows.Forms.Form

#Region "Class Variables"
	Private ThisProject As clsProject
	''' <summary>
	''' Public, unlike the project object, so code outside the form can read or assign it.
	''' </summary>
	Public ThisProjectNum As Integer

	Private GraphOptions As GraphOptionsStruct

#End Region

	' Class Variables for report

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' WithEvents lets handler methods bind to these menu items through Handles clauses.
    ''' </summary>
    Friend WithEvents msFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msFileSendToTextFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFileSendToExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFilePageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFilePrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
	''' <summary>
	''' A plain Private field, not WithEvents, so Handles clauses cannot attach to this chart's
	''' events.
	''' </summary>
	Private ThisChart As FlexChart
	Private lyrData As C1.Win.Chart.Annotation.AnnotationLayer
	Private lyrCalibration As C1.Win.Chart.Annotation.AnnotationLayer
	Private lyrPartition As C1.Win.Chart.Annotation.AnnotationLayer
End Class
