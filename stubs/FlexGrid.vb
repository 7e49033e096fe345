' Stand-in for the ComponentOne FlexGrid, written for GaEst from the calls GaEst makes (no vendor code).
' This file holds the grid's data model: cells, rows, columns, styles, ranges, enums and event args.
' FlexGridView.vb holds painting, mouse, keyboard, in-place editing and the Excel export.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace C1.Win.FlexGrid

    Public Enum AllowDraggingEnum
        None
    End Enum
    Public Enum AllowMergingEnum
        None
        Spill
        Nodes
    End Enum
    Public Enum AllowResizingEnum
        None
        Both
    End Enum
    Public Enum AllowSortingEnum
        None
    End Enum
    Public Enum AutoSizeFlags
        None
        SameSize
    End Enum
    Public Enum BorderStyleEnum
        Flat
        None
    End Enum
    Public Enum ColumnPickerSearchMode
        None
        Auto
        ByHeaderCaption
        ContainsString
        [Shared]
    End Enum
    Public Enum FileFlags
        None
        IncludeFixedCells
    End Enum
    Public Enum HighLightEnum
        Always
        WithFocus
    End Enum
    Public Enum KeyActionEnum
        None
        MoveDown
        MoveAcross
        MoveAcrossOut
    End Enum
    Public Enum ShowSortPositionEnum
        None
    End Enum
    Public Enum SortFlags
        Ascending
    End Enum
    Public Enum TextAlignEnum
        LeftCenter
        LeftBottom
        CenterCenter
        CenterBottom
        RightCenter
        GeneralCenter
        GeneralBottom
    End Enum
    Public Enum TreeStyleFlags
        None
        Complete
    End Enum

    Public Class RowColEventArgs
        Inherits EventArgs
        Public Sub New(row As Integer, col As Integer)
            Me.Row = row : Me.Col = col
        End Sub
        Public Property Row As Integer
        Public Property Col As Integer
    End Class

    ''' <summary>Raised after the cursor cell moved; the program reads the grid itself.</summary>
    Public Class RangeEventArgs
        Inherits EventArgs
    End Class

    Public Class ValidateEditEventArgs
        Inherits CancelEventArgs
        Public Sub New(row As Integer, col As Integer)
            Me.Row = row : Me.Col = col
        End Sub
        Public Property Row As Integer
        Public Property Col As Integer
    End Class

    ''' <summary>Settings of a column picker this grid does not show; kept for the designers.</summary>
    Public Class ColumnPickerInfo
        Public Property SearchMode As ColumnPickerSearchMode
        Public Property ShowColumnMenuItem As Boolean
        Public Property ShowToolButton As Boolean
    End Class

    Public Class GridTree
        ''' <summary>Column that shows the node glyphs; -1 for none.</summary>
        Public Property Column As Integer = -1
        Public Property Style As TreeStyleFlags = TreeStyleFlags.Complete
    End Class

    ''' <summary>
    ''' Attributes a style does not set come from the style it is based on, and at the root from
    ''' the grid (font) or the defaults below.
    ''' </summary>
    Public Class CellStyle
        Friend Grid As C1FlexGrid
        Friend Name As String
        Friend BasedOn As CellStyle
        Friend Values As New Dictionary(Of String, Object)

        Friend Sub New(grid As C1FlexGrid, name As String, basedOn As CellStyle)
            Me.Grid = grid : Me.Name = name : Me.BasedOn = basedOn
            Border = New CellBorder With {.Owner = Me}
        End Sub

        ''' <summary>The value this style or one it is based on sets, or Nothing.</summary>
        Friend Function Lookup(key As String, Optional stopAt As CellStyle = Nothing) As Object
            Dim s As CellStyle = Me
            Do While s IsNot Nothing AndAlso s IsNot stopAt
                If s.Values.ContainsKey(key) Then Return s.Values(key)
                s = s.BasedOn
            Loop
            Return Nothing
        End Function

        Private Function GetValue(key As String, dflt As Object) As Object
            Dim v As Object = Lookup(key)
            Return If(v, dflt)
        End Function

        Public Property BackColor As Color
            Get
                Return GetValue("BackColor", SystemColors.Window)
            End Get
            Set(value As Color)
                Values("BackColor") = value : Grid.Invalidate()
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return GetValue("ForeColor", SystemColors.WindowText)
            End Get
            Set(value As Color)
                Values("ForeColor") = value : Grid.Invalidate()
            End Set
        End Property
        Public Property Font As Font
            Get
                Return GetValue("Font", Grid.Font)
            End Get
            Set(value As Font)
                Values("Font") = value : Grid.Invalidate()
            End Set
        End Property
        Public Property TextAlign As TextAlignEnum
            Get
                Return GetValue("TextAlign", TextAlignEnum.GeneralCenter)
            End Get
            Set(value As TextAlignEnum)
                Values("TextAlign") = value : Grid.Invalidate()
            End Set
        End Property
        Public Property WordWrap As Boolean
            Get
                Return GetValue("WordWrap", False)
            End Get
            Set(value As Boolean)
                Values("WordWrap") = value : Grid.Invalidate()
            End Set
        End Property
        Public Property Border As CellBorder
    End Class

    Public Class CellBorder
        Friend Owner As CellStyle
        Public Property Style As BorderStyleEnum
            Get
                Return If(Owner.Lookup("Border"), BorderStyleEnum.Flat)
            End Get
            Set(value As BorderStyleEnum)
                Owner.Values("Border") = value : Owner.Grid.Invalidate()
            End Set
        End Property
    End Class

    Public Class CellStyleCollection
        Private ReadOnly _grid As C1FlexGrid
        Private ReadOnly _styles As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly Fixed As CellStyle

        Friend Sub New(grid As C1FlexGrid)
            _grid = grid
            Normal = New CellStyle(grid, "Normal", Nothing)
            Fixed = New CellStyle(grid, "Fixed", Normal)
            Fixed.Values("BackColor") = SystemColors.Control
            Fixed.Values("ForeColor") = SystemColors.ControlText
            _styles.Add(Normal.Name, Normal)
            _styles.Add(Fixed.Name, Fixed)
        End Sub

        Public ReadOnly Property Normal As CellStyle

        ''' <summary>An existing style of that name is returned as it is.</summary>
        Public Function Add(name As String) As CellStyle
            Return Add(name, Normal)
        End Function
        Public Function Add(name As String, basedOn As CellStyle) As CellStyle
            Dim cs As CellStyle = Nothing
            If _styles.TryGetValue(name, cs) Then Return cs
            cs = New CellStyle(_grid, name, basedOn)
            _styles.Add(name, cs)
            Return cs
        End Function

        Default Public ReadOnly Property Item(name As String) As CellStyle
            Get
                Dim cs As CellStyle = Nothing
                _styles.TryGetValue(name, cs)
                Return cs
            End Get
        End Property
    End Class

    Public Class Node
        Friend Row As Row
        Private _collapsed As Boolean
        Public Property Level As Integer
        Public Property Collapsed As Boolean
            Get
                Return _collapsed
            End Get
            Set(value As Boolean)
                _collapsed = value
                Row.Grid.TreeChanged()
            End Set
        End Property
    End Class

    Public Class Row
        Friend Grid As C1FlexGrid
        Friend Data As New List(Of Object)
        Friend CellStyles As New List(Of CellStyle)
        Private _node As Node
        Private _isNode As Boolean
        Private _height As Integer = -1

        Public Property AllowEditing As Boolean = True
        ''' <summary>-1 means the default height.</summary>
        Public Property Height As Integer
            Get
                Return _height
            End Get
            Set(value As Integer)
                _height = value : Grid.Invalidate()
            End Set
        End Property
        Public Property HeightDisplay As Integer
            Get
                Return If(_height < 0, Grid.DefaultRowHeight, _height)
            End Get
            Set(value As Integer)
                Height = value
            End Set
        End Property
        Public Property IsNode As Boolean
            Get
                Return _isNode
            End Get
            Set(value As Boolean)
                _isNode = value
                Grid.TreeChanged()
            End Set
        End Property
        Public Property Node As Node
            Get
                If _node Is Nothing Then _node = New Node With {.Row = Me}
                Return _node
            End Get
            Set(value As Node)
                _node = value
                If value IsNot Nothing Then value.Row = Me
            End Set
        End Property
        Public Property Style As CellStyle
        Public Property StyleFixed As CellStyle

        Friend Function GetValue(col As Integer) As Object
            Return If(col < Data.Count, Data(col), Nothing)
        End Function
        Friend Sub SetValue(col As Integer, value As Object)
            Do While Data.Count <= col : Data.Add(Nothing) : Loop
            Data(col) = value
        End Sub
        Friend Function GetStyle(col As Integer) As CellStyle
            Return If(col < CellStyles.Count, CellStyles(col), Nothing)
        End Function
        Friend Sub SetStyle(col As Integer, cs As CellStyle)
            Do While CellStyles.Count <= col : CellStyles.Add(Nothing) : Loop
            CellStyles(col) = cs
        End Sub
        Friend Sub Truncate(cols As Integer)
            If Data.Count > cols Then Data.RemoveRange(cols, Data.Count - cols)
            If CellStyles.Count > cols Then CellStyles.RemoveRange(cols, CellStyles.Count - cols)
        End Sub
    End Class

    Public Class Column
        Friend Grid As C1FlexGrid
        Private _width As Integer = -1
        Private _visible As Boolean = True
        Friend AlignSet, AlignFixedSet As Boolean
        Private _align, _alignFixed As TextAlignEnum

        Public Property AllowEditing As Boolean = True
        Public Property AllowSorting As Boolean = True
        ''' <summary>Items separated by "|"; a column with a list is edited with a drop-down.</summary>
        Public Property ComboList As String = ""
        Public Property DataType As Type
        ''' <summary>-1 means the grid's default column width.</summary>
        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value : Grid.Invalidate()
            End Set
        End Property
        Public Property WidthDisplay As Integer
            Get
                Return If(_width < 0, Grid.Cols.DefaultSize, _width)
            End Get
            Set(value As Integer)
                Width = value
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value : Grid.Invalidate()
            End Set
        End Property
        Public Property TextAlign As TextAlignEnum
            Get
                Return If(AlignSet, _align, Grid.Styles.Normal.TextAlign)
            End Get
            Set(value As TextAlignEnum)
                _align = value : AlignSet = True : Grid.Invalidate()
            End Set
        End Property
        Public Property TextAlignFixed As TextAlignEnum
            Get
                Return If(AlignFixedSet, _alignFixed, Grid.Styles.Fixed.TextAlign)
            End Get
            Set(value As TextAlignEnum)
                _alignFixed = value : AlignFixedSet = True : Grid.Invalidate()
            End Set
        End Property
    End Class

    Public Class RowCollection
        Private ReadOnly _grid As C1FlexGrid
        Friend ReadOnly List As New List(Of Row)
        Private _fixed As Integer = 1

        Friend Sub New(grid As C1FlexGrid)
            _grid = grid
        End Sub

        ''' <summary>Growing adds empty rows at the end; shrinking drops rows from the end.</summary>
        Public Property Count As Integer
            Get
                Return List.Count
            End Get
            Set(value As Integer)
                If value < 0 Then value = 0
                Do While List.Count < value : List.Add(New Row With {.Grid = _grid}) : Loop
                If List.Count > value Then List.RemoveRange(value, List.Count - value)
                _grid.StructureChanged()
            End Set
        End Property
        Public Property Fixed As Integer
            Get
                Return _fixed
            End Get
            Set(value As Integer)
                _fixed = value
                If Count < value Then Count = value
                _grid.StructureChanged()
            End Set
        End Property
        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return List(index)
            End Get
        End Property
    End Class

    Public Class ColumnCollection
        Private ReadOnly _grid As C1FlexGrid
        Friend ReadOnly List As New List(Of Column)
        Private _fixed As Integer = 1

        Friend Sub New(grid As C1FlexGrid)
            _grid = grid
        End Sub

        ''' <summary>Growing adds empty columns at the right; shrinking drops columns and their cells.</summary>
        Public Property Count As Integer
            Get
                Return List.Count
            End Get
            Set(value As Integer)
                If value < 0 Then value = 0
                Do While List.Count < value : List.Add(New Column With {.Grid = _grid}) : Loop
                If List.Count > value Then
                    List.RemoveRange(value, List.Count - value)
                    For Each r As Row In _grid.Rows.List
                        r.Truncate(value)
                    Next
                End If
                _grid.StructureChanged()
            End Set
        End Property
        Public Property Fixed As Integer
            Get
                Return _fixed
            End Get
            Set(value As Integer)
                _fixed = value
                If Count < value Then Count = value
                _grid.StructureChanged()
            End Set
        End Property
        ''' <summary>Width of columns whose Width is -1.</summary>
        Public Property DefaultSize As Integer = 75
        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return List(index)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A block of cells. It is a value; setting Style writes the style into the grid's cells.
    ''' </summary>
    Public Structure CellRange
        Public r1, c1, r2, c2 As Integer
        Friend Grid As C1FlexGrid

        Public ReadOnly Property TopRow As Integer
            Get
                Return Math.Min(r1, r2)
            End Get
        End Property
        Public ReadOnly Property BottomRow As Integer
            Get
                Return Math.Max(r1, r2)
            End Get
        End Property
        Public ReadOnly Property LeftCol As Integer
            Get
                Return Math.Min(c1, c2)
            End Get
        End Property
        Public ReadOnly Property RightCol As Integer
            Get
                Return Math.Max(c1, c2)
            End Get
        End Property

        ''' <summary>Get: the style of the top left cell (Nothing when it has none). Set: every cell's style.</summary>
        Public Property Style As CellStyle
            Get
                Return Grid.Rows(TopRow).GetStyle(LeftCol)
            End Get
            Set(value As CellStyle)
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        Grid.Rows(r).SetStyle(c, value)
                    Next
                Next
                Grid.Invalidate()
            End Set
        End Property

        ''' <summary>A new style for the range alone, starting as a copy of the top left cell's style.</summary>
        Public Property StyleNew As CellStyle
            Get
                Dim old As CellStyle = Style
                Dim cs As New CellStyle(Grid, "", If(old Is Nothing, Grid.Styles.Normal, old.BasedOn))
                If old IsNot Nothing Then
                    For Each kv In old.Values
                        cs.Values(kv.Key) = kv.Value
                    Next
                End If
                Style = cs
                Return cs
            End Get
            Set(value As CellStyle)
                Style = value
            End Set
        End Property
    End Structure

    Partial Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Private _row As Integer = -1, _col As Integer = -1, _rowSel As Integer = -1, _colSel As Integer = -1
        Private _columnInfo, _styleInfo As String
        Private _initCount As Integer

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            Styles = New CellStyleCollection(Me)
            Rows = New RowCollection(Me)
            Cols = New ColumnCollection(Me)
            Tree = New GridTree
            ColumnPickerInfo = New ColumnPickerInfo
            BackColor = SystemColors.Window
            InitView()
            Rows.Count = 50
            Cols.Count = 10
            Row = 1 : Col = 1
        End Sub

        Public Event AfterEdit(sender As Object, e As RowColEventArgs)
        Public Event AfterRowColChange(sender As Object, e As RangeEventArgs)
        Public Event ValidateEdit(sender As Object, e As ValidateEditEventArgs)
        Public Event RowColChange As EventHandler

        Public ReadOnly Property Rows As RowCollection
        Public ReadOnly Property Cols As ColumnCollection
        Public ReadOnly Property Styles As CellStyleCollection
        Public ReadOnly Property Tree As GridTree
        Public ReadOnly Property ColumnPickerInfo As ColumnPickerInfo

        Public Property AllowEditing As Boolean = True
        Public Property AllowDragging As AllowDraggingEnum
        Public Property AllowResizing As AllowResizingEnum
        ''' <summary>
        ''' Defaults to None in this stub, unlike C1FlexGrid, whose default is SingleColumn.
        ''' </summary>
        Public Property AllowSorting As AllowSortingEnum
        Public Property ShowSortPosition As ShowSortPositionEnum
        Public Property ShowErrors As Boolean
        Public Property UseCompatibleTextRendering As Boolean
        ''' <summary>Ctrl+C copies and Ctrl+V pastes the selection as text.</summary>
        Public Property AutoClipboard As Boolean
        Public Property KeyActionTab As KeyActionEnum = KeyActionEnum.None
        Public Property KeyActionEnter As KeyActionEnum = KeyActionEnum.MoveDown
        ''' <summary>Column separator followed by row separator, used by Clip.</summary>
        Public Property ClipSeparators As String = vbTab & vbCr

        Public Property AllowMerging As AllowMergingEnum
        Public Property HighLight As HighLightEnum
        Public Property ExtendLastCol As Boolean
        Public Property ScrollBars As ScrollBars = ScrollBars.Both

#Region "ISupportInitialize"
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            If _initCount = 0 Then StructureChanged()
        End Sub
#End Region

#Region "Cells"
        Default Public Property Item(row As Integer, col As Integer) As Object
            Get
                Return GetData(row, col)
            End Get
            Set(value As Object)
                SetData(row, col, value)
            End Set
        End Property

        Public Function GetData(row As Integer, col As Integer) As Object
            CheckCell(row, col)
            Return Rows(row).GetValue(col)
        End Function

        Public Function SetData(row As Integer, col As Integer, value As Object) As Boolean
            Return SetData(row, col, value, True)
        End Function

        ''' <summary>
        ''' With coerce, a value for a scrollable cell is converted to the column's DataType when it
        ''' converts; an empty text in a non-text column is stored as Nothing. Otherwise it is kept as given.
        ''' </summary>
        Public Function SetData(row As Integer, col As Integer, value As Object, coerce As Boolean) As Boolean
            CheckCell(row, col)
            Dim t As Type = Cols(col).DataType
            If coerce AndAlso t IsNot Nothing AndAlso value IsNot Nothing AndAlso row >= Rows.Fixed AndAlso value.GetType IsNot t Then
                If t Is GetType(String) Then
                    value = value.ToString
                ElseIf TypeOf value Is String AndAlso CStr(value).Trim = "" Then
                    value = Nothing
                Else
                    Try
                        Dim d As Double
                        If TypeOf value Is String Then
                            If Double.TryParse(CStr(value), Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, Globalization.CultureInfo.CurrentCulture, d) Then value = Convert.ChangeType(d, t)
                        Else
                            value = Convert.ChangeType(value, t)
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
            Rows(row).SetValue(col, value)
            Invalidate()
            ' This stub always returns True, even when coercion fails and the value is stored
            ' unconverted, unlike C1FlexGrid, which returns False when a value cannot be converted
            ' to the column's DataType.
            Return True
        End Function

        Private Sub CheckCell(row As Integer, col As Integer)
            If row < 0 OrElse row >= Rows.Count OrElse col < 0 OrElse col >= Cols.Count Then
                Throw New IndexOutOfRangeException("Cell (" & row & ", " & col & ") is outside the grid.")
            End If
        End Sub

        ''' <summary>Empties every cell and drops cell styles; the layout stays.</summary>
        Public Sub Clear()
            For Each r As Row In Rows.List
                r.Data.Clear()
                r.CellStyles.Clear()
            Next
            Invalidate()
        End Sub

        Public Function GetCellRange(row As Integer, col As Integer) As CellRange
            Return GetCellRange(row, col, row, col)
        End Function
        Public Function GetCellRange(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As CellRange
            Return New CellRange With {.r1 = r1, .c1 = c1, .r2 = r2, .c2 = c2, .Grid = Me}
        End Function

        Public Function SetCellStyle(row As Integer, col As Integer, style As CellStyle) As Boolean
            CheckCell(row, col)
            Rows(row).SetStyle(col, style)
            Invalidate()
            Return True
        End Function
#End Region

#Region "Cursor and selection"
        ''' <summary>Setting Row or Col moves the cursor cell and collapses the selection onto it.</summary>
        Public Property Row As Integer
            Get
                Return _row
            End Get
            Set(value As Integer)
                MoveTo(value, _col, value, _col)
            End Set
        End Property
        Public Property Col As Integer
            Get
                Return _col
            End Get
            Set(value As Integer)
                MoveTo(_row, value, _row, value)
            End Set
        End Property
        Public Property RowSel As Integer
            Get
                Return _rowSel
            End Get
            Set(value As Integer)
                _rowSel = value : Invalidate()
            End Set
        End Property
        Public Property ColSel As Integer
            Get
                Return _colSel
            End Get
            Set(value As Integer)
                _colSel = value : Invalidate()
            End Set
        End Property
        Public ReadOnly Property Selection As CellRange
            Get
                Return GetCellRange(_row, _col, _rowSel, _colSel)
            End Get
        End Property

        Public Overloads Sub [Select](row As Integer, col As Integer, show As Boolean)
            [Select](row, col, row, col, show)
        End Sub
        Public Overloads Sub [Select](r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, show As Boolean)
            MoveTo(r1, c1, r2, c2)
            If show Then ShowCell(r1, c1)
        End Sub

        ''' <summary>Sets the cursor cell and selection end; raises the change events when the cursor moved.</summary>
        Private Sub MoveTo(row As Integer, col As Integer, rowSel As Integer, colSel As Integer)
            If _editor IsNot Nothing AndAlso (row <> _row OrElse col <> _col) Then EndEditOnMove()
            Dim changed As Boolean = row <> _row OrElse col <> _col
            _row = row : _col = col : _rowSel = rowSel : _colSel = colSel
            Invalidate()
            If changed Then
                RaiseEvent RowColChange(Me, EventArgs.Empty)
                RaiseEvent AfterRowColChange(Me, New RangeEventArgs)
            End If
        End Sub

        ''' <summary>After rows or columns were added or removed, keeps the cursor inside the grid.</summary>
        Friend Sub StructureChanged()
            Dim r As Integer = Math.Min(_row, Rows.Count - 1), c As Integer = Math.Min(_col, Cols.Count - 1)
            If _editor IsNot Nothing AndAlso (_editRow >= Rows.Count OrElse _editCol >= Cols.Count) Then FinishEditing(True)
            If r <> _row OrElse c <> _col Then
                MoveTo(r, c, r, c)
            Else
                _rowSel = Math.Min(_rowSel, Rows.Count - 1) : _colSel = Math.Min(_colSel, Cols.Count - 1)
            End If
            Invalidate()
        End Sub
#End Region

#Region "Clip, Sort, FindRow"
        ''' <summary>
        ''' The selection as text: cells joined by the first character of ClipSeparators, rows by
        ''' the second. Setting it lays the text into the selection from its top left cell.
        ''' </summary>
        Public Property Clip As String
            Get
                Dim sb As New System.Text.StringBuilder
                Dim sel As CellRange = Selection
                If sel.TopRow < 0 OrElse sel.LeftCol < 0 Then Return ""
                For r As Integer = sel.TopRow To sel.BottomRow
                    If r > sel.TopRow Then sb.Append(RowSeparator)
                    For c As Integer = sel.LeftCol To sel.RightCol
                        If c > sel.LeftCol Then sb.Append(ColSeparator)
                        sb.Append(GetDataDisplay(r, c))
                    Next
                Next
                Return sb.ToString
            End Get
            Set(value As String)
                Dim sel As CellRange = Selection
                If value Is Nothing OrElse sel.TopRow < 0 OrElse sel.LeftCol < 0 Then Exit Property
                Dim lines() As String = value.Split(RowSeparator)
                For i As Integer = 0 To lines.Length - 1
                    Dim r As Integer = sel.TopRow + i
                    If r > sel.BottomRow Then Exit For
                    Dim cells() As String = lines(i).TrimEnd(ChrW(10)).TrimStart(ChrW(10)).Split(ColSeparator)
                    For j As Integer = 0 To cells.Length - 1
                        Dim c As Integer = sel.LeftCol + j
                        If c > sel.RightCol Then Exit For
                        SetData(r, c, cells(j))
                    Next
                Next
            End Set
        End Property
        Private Function ColSeparator() As Char
            Return If(String.IsNullOrEmpty(ClipSeparators), ChrW(9), ClipSeparators(0))
        End Function
        Private Function RowSeparator() As Char
            Return If(ClipSeparators Is Nothing OrElse ClipSeparators.Length < 2, ChrW(13), ClipSeparators(1))
        End Function

        ''' <summary>The text a cell shows: "" for Nothing.</summary>
        Friend Function GetDataDisplay(row As Integer, col As Integer) As String
            Dim v As Object = Rows(row).GetValue(col)
            Return If(v Is Nothing, "", v.ToString)
        End Function

        ''' <summary>Sorts the rows of the range by the range's first column, numbers before texts, empty cells last.</summary>
        Public Sub Sort(flags As SortFlags, rg As CellRange)
            EndEditOnMove()
            Dim top As Integer = rg.TopRow, n As Integer = rg.BottomRow - rg.TopRow + 1
            If top < 0 OrElse n < 2 Then Exit Sub
            ' flags is ignored in this stub, so rows always sort ascending, unlike C1FlexGrid,
            ' where flags such as SortFlags.Descending choose the order.
            Dim c As Integer = rg.LeftCol
            Dim keyed = Rows.List.GetRange(top, n).Select(Function(rw, i) New With {.Row = rw, .Index = i}).ToList
            keyed.Sort(Function(a, b)
                           Dim k As Integer = CompareCells(a.Row.GetValue(c), b.Row.GetValue(c))
                           Return If(k <> 0, k, a.Index.CompareTo(b.Index))
                       End Function)
            For i As Integer = 0 To n - 1
                Rows.List(top + i) = keyed(i).Row
            Next
            TreeChanged()
        End Sub

        Private Shared Function CompareCells(a As Object, b As Object) As Integer
            Dim sa As String = If(a Is Nothing, "", a.ToString), sb As String = If(b Is Nothing, "", b.ToString)
            If sa = "" OrElse sb = "" Then Return (sa = "").CompareTo(sb = "")
            Dim da, db As Double
            Dim na As Boolean = Double.TryParse(sa, da), nb As Boolean = Double.TryParse(sb, db)
            If na AndAlso nb Then Return da.CompareTo(db)
            If na <> nb Then Return If(na, -1, 1)
            Return String.Compare(sa, sb, StringComparison.CurrentCultureIgnoreCase)
        End Function

        ''' <summary>The first row from rowStart down whose cell in col matches the text, or -1.</summary>
        Public Function FindRow(strFind As String, rowStart As Integer, col As Integer, caseSensitive As Boolean, fullMatch As Boolean, wrap As Boolean) As Integer
            Dim cmp As StringComparison = If(caseSensitive, StringComparison.CurrentCulture, StringComparison.CurrentCultureIgnoreCase)
            Dim n As Integer = Rows.Count
            For i As Integer = 0 To If(wrap, n - 1, n - 1 - rowStart)
                Dim r As Integer = (rowStart + i) Mod n
                If r < 0 Then Continue For
                Dim s As String = GetDataDisplay(r, col)
                If If(fullMatch, String.Equals(s, strFind, cmp), s.IndexOf(strFind, cmp) >= 0) Then Return r
            Next
            Return -1
        End Function
#End Region

#Region "Tree"
        ''' <summary>
        ''' Rows hidden under collapsed nodes: a node owns the rows below it up to the next node of
        ''' the same or a lower level.
        ''' </summary>
        Friend Function RowHidden() As Boolean()
            Dim hidden(Rows.Count - 1) As Boolean
            Dim stack As New List(Of Node)
            For i As Integer = Rows.Fixed To Rows.Count - 1
                Dim rw As Row = Rows.List(i)
                If rw.IsNode Then
                    Do While stack.Count > 0 AndAlso stack(stack.Count - 1).Level >= rw.Node.Level
                        stack.RemoveAt(stack.Count - 1)
                    Loop
                End If
                hidden(i) = stack.Any(Function(nd) nd.Collapsed)
                If rw.IsNode Then stack.Add(rw.Node)
            Next
            Return hidden
        End Function

        ''' <summary>After nodes changed, moves the cursor out of rows that became hidden.</summary>
        Friend Sub TreeChanged()
            If _row >= Rows.Fixed AndAlso _row < Rows.Count Then
                Dim hidden() As Boolean = RowHidden()
                Dim r As Integer = _row
                Do While r > Rows.Fixed AndAlso hidden(r) : r -= 1 : Loop
                If r <> _row Then MoveTo(r, _col, r, _col)
            End If
            Invalidate()
        End Sub
#End Region

#Region "ColumnInfo and StyleInfo"
        ''' <summary>
        ''' Column layout as the designers write it: "count,fixed,...,Columns:" followed by
        ''' entries like 1{Width:90;Style:"DataType:System.String;TextAlign:LeftCenter;"} separated by tabs.
        ''' </summary>
        Public Property ColumnInfo As String
            Get
                Return _columnInfo
            End Get
            Set(value As String)
                _columnInfo = value
                If String.IsNullOrEmpty(value) Then Exit Property
                Dim head() As String = value.Split(","c)
                Dim n, f As Integer
                If head.Length > 1 AndAlso Integer.TryParse(head(0), n) AndAlso Integer.TryParse(head(1), f) Then
                    Cols.Count = n
                    Cols.Fixed = f
                End If
                Dim p As Integer = value.IndexOf("Columns:")
                If p < 0 Then Exit Property
                For Each m As Match In Regex.Matches(value.Substring(p + 8), "(\d+)\{(.*?)\}(\t|$)")
                    Dim c As Integer = CInt(m.Groups(1).Value)
                    If c >= Cols.Count Then Continue For
                    Dim body As String = m.Groups(2).Value
                    Dim w As Match = Regex.Match(body, "(?:^|;)Width:(\d+)")
                    If w.Success Then Cols(c).Width = CInt(w.Groups(1).Value)
                    Dim s As Match = Regex.Match(body, "Style:""([^""]*)""")
                    If Not s.Success Then Continue For
                    For Each kv As KeyValuePair(Of String, String) In StylePairs(s.Groups(1).Value)
                        Select Case kv.Key
                            Case "DataType" : Cols(c).DataType = Type.GetType(kv.Value, False)
                            Case "TextAlign"
                                Dim a As TextAlignEnum
                                If [Enum].TryParse(kv.Value, a) Then Cols(c).TextAlign = a
                        End Select
                    Next
                Next
            End Set
        End Property

        ''' <summary>
        ''' Styles as the designers write them: entries like Normal{BackColor:Window;TextAlign:LeftCenter;}
        ''' separated by tabs. Attributes this grid does not know are ignored.
        ''' </summary>
        Public Property StyleInfo As String
            Get
                Return _styleInfo
            End Get
            Set(value As String)
                _styleInfo = value
                If String.IsNullOrEmpty(value) Then Exit Property
                For Each m As Match In Regex.Matches(value, "(\w+)\{([^}]*)\}")
                    Dim cs As CellStyle = Styles.Add(m.Groups(1).Value)
                    For Each kv As KeyValuePair(Of String, String) In StylePairs(m.Groups(2).Value)
                        Try
                            Select Case kv.Key
                                Case "BackColor" : cs.Values("BackColor") = New ColorConverter().ConvertFromInvariantString(kv.Value)
                                Case "ForeColor" : cs.Values("ForeColor") = New ColorConverter().ConvertFromInvariantString(kv.Value)
                                Case "Font" : cs.Values("Font") = New FontConverter().ConvertFromInvariantString(kv.Value)
                                Case "WordWrap" : cs.Values("WordWrap") = CBool(kv.Value)
                                Case "TextAlign"
                                    Dim a As TextAlignEnum
                                    If [Enum].TryParse(kv.Value, a) Then cs.Values("TextAlign") = a
                            End Select
                        Catch ex As Exception
                        End Try
                    Next
                Next
                Invalidate()
            End Set
        End Property

        Private Shared Function StylePairs(text As String) As IEnumerable(Of KeyValuePair(Of String, String))
            Dim list As New List(Of KeyValuePair(Of String, String))
            For Each part As String In text.Split(";"c)
                Dim k As Integer = part.IndexOf(":"c)
                If k > 0 Then list.Add(New KeyValuePair(Of String, String)(part.Substring(0, k).Trim, part.Substring(k + 1).Trim))
            Next
            Return list
        End Function
#End Region

    End Class

End Namespace
