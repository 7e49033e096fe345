''' <summary>
''' Arguments of MyFlexGrid's BeforeContextMenu and AfterContextMenu events: the command chosen on
''' the grid's context menu. Setting Cancel in BeforeContextMenu stops the command.
''' </summary>
Public Class ContextMenuEventArgs
    Inherits System.ComponentModel.CancelEventArgs

    Public Enum ContextMenuTypeEnum
        None
        Fill
        Cut
        Copy
        Paste
        Delete
        SelectAll
        Find
        Replace
        Add
        Multiply
        Series
        AppendRows
        InsertRows
        DeleteRows
        Print
        Excel
        Graph
        RowHead
        RowHeadNewRow
        RowHeadMultiple
    End Enum

    Public Property ContextMenuType As ContextMenuTypeEnum

    Public Sub New()
    End Sub

    Public Sub New(ContextMenuType As ContextMenuTypeEnum)
        Me.ContextMenuType = ContextMenuType
    End Sub
End Class
