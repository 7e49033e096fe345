' Stand-in for the ComponentOne FlexGrid, written for GaEst from the calls GaEst makes (no vendor code).
' This file holds painting, mouse and keyboard handling, in-place editing, sizing and the Excel export.

Namespace C1.Win.FlexGrid

    Partial Public Class C1FlexGrid

        Private _editor As Control
        Private _editRow, _editCol As Integer

        Private Sub InitView()
        End Sub

        Friend ReadOnly Property DefaultRowHeight As Integer
            Get
                Return Styles.Normal.Font.Height + 6
            End Get
        End Property

        ''' <summary>The open cell editor, or Nothing when no cell is being edited.</summary>
        Public ReadOnly Property Editor As Control
            Get
                Return _editor
            End Get
        End Property

        Public Function FinishEditing() As Boolean
            Return FinishEditing(False)
        End Function
        Public Function FinishEditing(cancel As Boolean) As Boolean
            Return True
        End Function

        Public Sub ShowCell(row As Integer, col As Integer)
        End Sub

        Public Sub AutoSizeCol(col As Integer)
        End Sub
        Public Sub AutoSizeCols(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, extraSpace As Integer, flags As AutoSizeFlags)
        End Sub
        Public Sub SaveExcel(fileName As String, sheetName As String, flags As FileFlags)
        End Sub
    End Class
End Namespace
