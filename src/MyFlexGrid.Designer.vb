Partial Public Class MyFlexGrid
    Inherits C1.Win.FlexGrid.C1FlexGrid
#Region " Windows Form Designer generated code "

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ContextMenuFG As ContextMenuStrip
    Friend WithEvents mnuFGCut As ToolStripMenuItem
    Friend WithEvents mnuFGCopy As ToolStripMenuItem
    Friend WithEvents mnuFGPaste As ToolStripMenuItem
    Friend WithEvents mnuFGDelete As ToolStripMenuItem
    Friend WithEvents mnuFGSelectAll As ToolStripMenuItem
    Friend WithEvents mnuSep9 As ToolStripSeparator
    Friend WithEvents mnuFGFind As ToolStripMenuItem
    Friend WithEvents mnuFGFindNext As ToolStripMenuItem
    Friend WithEvents mnuFGReplace As ToolStripMenuItem
    Friend WithEvents mnuFGSort As ToolStripMenuItem
    Friend WithEvents mnuSep10 As ToolStripSeparator
    Friend WithEvents mnuFGFill As ToolStripMenuItem
    Friend WithEvents mnuFGSeries As ToolStripMenuItem
    Friend WithEvents mnuFGMultiply As ToolStripMenuItem
    Friend WithEvents mnuFGAdd As ToolStripMenuItem
    Friend WithEvents mnuSep11 As ToolStripSeparator
    Friend WithEvents mnuFGAppend As ToolStripMenuItem
    Friend WithEvents mnuFGInsert As ToolStripMenuItem
    Friend WithEvents mnuFGDeleteRows As ToolStripMenuItem
    Friend WithEvents mnuSep12 As ToolStripSeparator
    Friend WithEvents mnuFGExcel As ToolStripMenuItem
    Friend WithEvents mnuFGPrint As ToolStripMenuItem
    Friend WithEvents mnuSep13 As ToolStripSeparator
    Friend WithEvents mnuFGShowGraph As ToolStripMenuItem
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ContextMenuFG = New ContextMenuStrip(Me.components)
        Me.mnuFGCut = New ToolStripMenuItem()
        Me.mnuFGCopy = New ToolStripMenuItem()
        Me.mnuFGPaste = New ToolStripMenuItem()
        Me.mnuFGDelete = New ToolStripMenuItem()
        Me.mnuFGSelectAll = New ToolStripMenuItem()
        Me.mnuSep9 = New ToolStripSeparator()
        Me.mnuFGFind = New ToolStripMenuItem()
        Me.mnuFGFindNext = New ToolStripMenuItem()
        Me.mnuFGReplace = New ToolStripMenuItem()
        Me.mnuFGSort = New ToolStripMenuItem()
        Me.mnuSep10 = New ToolStripSeparator()
        Me.mnuFGFill = New ToolStripMenuItem()
        Me.mnuFGSeries = New ToolStripMenuItem()
        Me.mnuFGMultiply = New ToolStripMenuItem()
        Me.mnuFGAdd = New ToolStripMenuItem()
        Me.mnuSep11 = New ToolStripSeparator()
        Me.mnuFGAppend = New ToolStripMenuItem()
        Me.mnuFGInsert = New ToolStripMenuItem()
        Me.mnuFGDeleteRows = New ToolStripMenuItem()
        Me.mnuSep12 = New ToolStripSeparator()
        Me.mnuFGExcel = New ToolStripMenuItem()
        Me.mnuFGPrint = New ToolStripMenuItem()
        Me.mnuSep13 = New ToolStripSeparator()
        Me.mnuFGShowGraph = New ToolStripMenuItem()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'ContextMenuFG
        '
        Me.ContextMenuFG.Items.AddRange(New ToolStripItem() {Me.mnuFGCut, Me.mnuFGCopy, Me.mnuFGPaste, Me.mnuFGDelete, Me.mnuFGSelectAll, Me.mnuSep9, Me.mnuFGFind, Me.mnuFGFindNext, Me.mnuFGReplace, Me.mnuFGSort, Me.mnuSep10, Me.mnuFGFill, Me.mnuFGSeries, Me.mnuFGMultiply, Me.mnuFGAdd, Me.mnuSep11, Me.mnuFGAppend, Me.mnuFGInsert, Me.mnuFGDeleteRows, Me.mnuSep12, Me.mnuFGExcel, Me.mnuFGPrint, Me.mnuSep13, Me.mnuFGShowGraph})
        '
        'mnuFGCut
        '
        Me.mnuFGCut.ShortcutKeys = CType((Keys.Control Or Keys.X), Keys)
        Me.mnuFGCut.Text = "C&ut"
        '
        'mnuFGCopy
        '
        Me.mnuFGCopy.ShortcutKeys = CType((Keys.Control Or Keys.C), Keys)
        Me.mnuFGCopy.Text = "&Copy"
        '
        'mnuFGPaste
        '
        Me.mnuFGPaste.ShortcutKeys = CType((Keys.Control Or Keys.V), Keys)
        Me.mnuFGPaste.Text = "&Paste"
        '
        'mnuFGDelete
        '
        Me.mnuFGDelete.Text = "&Delete"
        '
        'mnuFGSelectAll
        '
        Me.mnuFGSelectAll.Text = "Select &All"
        '
        'mnuFGFind
        '
        Me.mnuFGFind.ShortcutKeys = CType((Keys.Control Or Keys.F), Keys)
        Me.mnuFGFind.Text = "&Find..."
        '
        'mnuFGFindNext
        '
        Me.mnuFGFindNext.ShortcutKeys = Keys.F3
        Me.mnuFGFindNext.Text = "Find &Next"
        '
        'mnuFGReplace
        '
        Me.mnuFGReplace.ShortcutKeys = CType((Keys.Control Or Keys.H), Keys)
        Me.mnuFGReplace.Text = "S&earch && Replace..."
        '
        'mnuFGSort
        '
        Me.mnuFGSort.Text = "Sort by Column"
        '
        'mnuFGFill
        '
        Me.mnuFGFill.ShortcutKeys = CType((Keys.Control Or Keys.L), Keys)
        Me.mnuFGFill.Text = "&Fill"
        '
        'mnuFGSeries
        '
        Me.mnuFGSeries.Text = "&Series..."
        '
        'mnuFGMultiply
        '
        Me.mnuFGMultiply.Text = "&Multiply..."
        '
        'mnuFGAdd
        '
        Me.mnuFGAdd.Text = "A&dd..."
        '
        'mnuSep11
        '
        Me.mnuSep11.Visible = False
        '
        'mnuFGAppend
        '
        Me.mnuFGAppend.Text = "Append &Rows..."
        Me.mnuFGAppend.Visible = False
        '
        'mnuFGInsert
        '
        Me.mnuFGInsert.Text = "&Insert Rows"
        '
        'mnuFGDeleteRows
        '
        Me.mnuFGDeleteRows.Text = "Delete R&ows"
        '
        'mnuFGExcel
        '
        Me.mnuFGExcel.Text = "Export to E&xcel..."
        '
        'mnuFGPrint
        '
        Me.mnuFGPrint.Text = "Print..."
        '
        'mnuFGShowGraph
        '
        Me.mnuFGShowGraph.Text = "Show &Graph"
        '
        'MyFlexGrid
        '
        Me.Size = New Size(672, 384)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
#End Region
End Class
