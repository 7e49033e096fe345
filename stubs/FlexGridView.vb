' Stand-in for the ComponentOne FlexGrid, written for GaEst from the calls GaEst makes (no vendor code).
' This file holds painting, mouse and keyboard handling, in-place editing, sizing and the Excel export.

Namespace C1.Win.FlexGrid

    Partial Public Class C1FlexGrid

        Private Const TreeIndent As Integer = 12
        Private WithEvents _vs As VScrollBar
        Private WithEvents _hs As HScrollBar
        Private _topRow, _leftCol As Integer          ' first scrollable row/column shown, as indexes into the scrollable lists
        Private _editor As Control
        Private _editRow, _editCol As Integer
        Private _editOriginal As String
        Private _finishing As Boolean
        Private _dragging As Boolean
        Private _resizeCol As Integer = -1, _resizeX As Integer

        Private Sub InitView()
            _vs = New VScrollBar With {.Visible = False, .Dock = DockStyle.Right, .TabStop = False}
            _hs = New HScrollBar With {.Visible = False, .Dock = DockStyle.Bottom, .TabStop = False}
            Controls.Add(_vs)
            Controls.Add(_hs)
        End Sub

        Friend ReadOnly Property DefaultRowHeight As Integer
            Get
                Return Styles.Normal.Font.Height + 6
            End Get
        End Property

#Region "Layout"
        ''' <summary>Where the shown rows and columns are: indexes with their positions and sizes.</summary>
        Private Class GridLayout
            Public RowIdx As New List(Of Integer), RowY As New List(Of Integer), RowH As New List(Of Integer)
            Public ColIdx As New List(Of Integer), ColX As New List(Of Integer), ColW As New List(Of Integer)
            Public Depth() As Integer
            Public ScrollRows As New List(Of Integer), ScrollCols As New List(Of Integer)
        End Class

        Private Function DataArea() As Rectangle
            Dim r As Rectangle = ClientRectangle
            If _vs.Visible Then r.Width -= _vs.Width
            If _hs.Visible Then r.Height -= _hs.Height
            Return r
        End Function

        Private Function GetLayout() As GridLayout
            Dim L As New GridLayout
            Dim hidden() As Boolean = RowHidden()
            ReDim L.Depth(Rows.Count - 1)
            Dim level As Integer = -1
            For i As Integer = Rows.Fixed To Rows.Count - 1
                If Rows.List(i).IsNode Then level = Rows.List(i).Node.Level : L.Depth(i) = level Else L.Depth(i) = level + 1
                If Not hidden(i) Then L.ScrollRows.Add(i)
            Next
            For c As Integer = Cols.Fixed To Cols.Count - 1
                If Cols.List(c).Visible Then L.ScrollCols.Add(c)
            Next
            Dim area As Rectangle = DataArea()
            Dim y As Integer = 0
            For i As Integer = 0 To Math.Min(Rows.Fixed, Rows.Count) - 1
                L.RowIdx.Add(i) : L.RowY.Add(y) : L.RowH.Add(Rows.List(i).HeightDisplay) : y += Rows.List(i).HeightDisplay
            Next
            For k As Integer = Math.Max(0, _topRow) To L.ScrollRows.Count - 1
                If y >= area.Height Then Exit For
                Dim i As Integer = L.ScrollRows(k)
                L.RowIdx.Add(i) : L.RowY.Add(y) : L.RowH.Add(Rows.List(i).HeightDisplay) : y += Rows.List(i).HeightDisplay
            Next
            Dim x As Integer = 0
            For c As Integer = 0 To Math.Min(Cols.Fixed, Cols.Count) - 1
                If Not Cols.List(c).Visible Then Continue For
                L.ColIdx.Add(c) : L.ColX.Add(x) : L.ColW.Add(Cols.List(c).WidthDisplay) : x += Cols.List(c).WidthDisplay
            Next
            For k As Integer = Math.Max(0, _leftCol) To L.ScrollCols.Count - 1
                If x >= area.Width Then Exit For
                Dim c As Integer = L.ScrollCols(k)
                L.ColIdx.Add(c) : L.ColX.Add(x) : L.ColW.Add(Cols.List(c).WidthDisplay) : x += Cols.List(c).WidthDisplay
            Next
            If ExtendLastCol AndAlso L.ColIdx.Count > 0 AndAlso L.ColIdx(L.ColIdx.Count - 1) = Cols.Count - 1 Then
                Dim n As Integer = L.ColIdx.Count - 1
                L.ColW(n) = Math.Max(L.ColW(n), area.Width - L.ColX(n))
            End If
            Return L
        End Function

        ''' <summary>Shows or hides the scroll bars and sets their ranges to the scrollable rows and columns.</summary>
        Private Sub UpdateScrollBars()
            Dim L As GridLayout = GetLayout()
            Dim fixedH As Integer = 0, fixedW As Integer = 0, totalH As Integer = 0, totalW As Integer = 0
            For i As Integer = 0 To Math.Min(Rows.Fixed, Rows.Count) - 1 : fixedH += Rows.List(i).HeightDisplay : Next
            For c As Integer = 0 To Math.Min(Cols.Fixed, Cols.Count) - 1
                If Cols.List(c).Visible Then fixedW += Cols.List(c).WidthDisplay
            Next
            For Each i As Integer In L.ScrollRows : totalH += Rows.List(i).HeightDisplay : Next
            For Each c As Integer In L.ScrollCols : totalW += Cols.List(c).WidthDisplay : Next
            Dim w As Integer = ClientSize.Width, h As Integer = ClientSize.Height
            Dim allowV As Boolean = ScrollBars = ScrollBars.Vertical OrElse ScrollBars = ScrollBars.Both
            Dim allowH As Boolean = ScrollBars = ScrollBars.Horizontal OrElse ScrollBars = ScrollBars.Both
            Dim needV As Boolean = allowV AndAlso fixedH + totalH > h
            Dim needH As Boolean = allowH AndAlso fixedW + totalW > w - If(needV, _vs.Width, 0)
            If allowV AndAlso Not needV AndAlso needH Then needV = fixedH + totalH > h - _hs.Height
            Dim pageRows As Integer = FitCount(L.ScrollRows.Select(Function(i) Rows.List(i).HeightDisplay).ToList, h - fixedH - If(needH, _hs.Height, 0))
            Dim pageCols As Integer = FitCount(L.ScrollCols.Select(Function(c) Cols.List(c).WidthDisplay).ToList, w - fixedW - If(needV, _vs.Width, 0))
            _topRow = If(needV, Math.Max(0, Math.Min(_topRow, L.ScrollRows.Count - pageRows)), 0)
            _leftCol = If(needH, Math.Max(0, Math.Min(_leftCol, L.ScrollCols.Count - pageCols)), 0)
            SetBar(_vs, needV, L.ScrollRows.Count, pageRows, _topRow)
            SetBar(_hs, needH, L.ScrollCols.Count, pageCols, _leftCol)
        End Sub

        ''' <summary>How many items from the end fit in the space (at least one).</summary>
        Private Shared Function FitCount(sizes As List(Of Integer), space As Integer) As Integer
            Dim n As Integer = 0, used As Integer = 0
            For k As Integer = sizes.Count - 1 To 0 Step -1
                If used + sizes(k) > space AndAlso n > 0 Then Exit For
                used += sizes(k) : n += 1
            Next
            Return n
        End Function

        Private Shared Sub SetBar(bar As ScrollBar, show As Boolean, count As Integer, page As Integer, value As Integer)
            If show Then
                bar.Minimum = 0
                bar.Maximum = Math.Max(0, count - 1)
                bar.LargeChange = Math.Max(1, page)
                bar.SmallChange = 1
                bar.Value = value
            End If
            If bar.Visible <> show Then bar.Visible = show
        End Sub

        Private Sub ScrollBar_Scroll(sender As Object, e As ScrollEventArgs) Handles _vs.Scroll, _hs.Scroll
            EndEditOnMove()
            If sender Is _vs Then _topRow = e.NewValue Else _leftCol = e.NewValue
            Invalidate()
        End Sub

        ''' <summary>Scrolls so the cell is in view.</summary>
        Friend Sub ShowCell(row As Integer, col As Integer)
            UpdateScrollBars()
            Dim L As GridLayout = GetLayout()
            Dim area As Rectangle = DataArea()
            Dim fixedH As Integer = L.RowIdx.Where(Function(i) i < Rows.Fixed).Sum(Function(i) Rows.List(i).HeightDisplay)
            Dim fixedW As Integer = L.ColIdx.Where(Function(c) c < Cols.Fixed).Sum(Function(c) Cols.List(c).WidthDisplay)
            _topRow = ScrollFor(L.ScrollRows.IndexOf(row), _topRow, L.ScrollRows.Select(Function(i) Rows.List(i).HeightDisplay).ToList, area.Height - fixedH)
            _leftCol = ScrollFor(L.ScrollCols.IndexOf(col), _leftCol, L.ScrollCols.Select(Function(c) Cols.List(c).WidthDisplay).ToList, area.Width - fixedW)
            Invalidate()
        End Sub

        ''' <summary>The first item to show so that item k is in view, given the sizes and the space.</summary>
        Private Shared Function ScrollFor(k As Integer, first As Integer, sizes As List(Of Integer), space As Integer) As Integer
            If k < 0 Then Return first
            If k < first Then Return k
            Dim used As Integer = 0, f As Integer = k
            Do While f >= 0 AndAlso used + sizes(f) <= space
                used += sizes(f) : f -= 1
            Loop
            Return Math.Max(first, Math.Min(k, f + 1))
        End Function

        ''' <summary>The cell under a point, or False when there is none.</summary>
        Private Function HitTest(pt As Point, ByRef row As Integer, ByRef col As Integer, ByRef cell As Rectangle) As Boolean
            Dim L As GridLayout = GetLayout()
            If Not DataArea().Contains(pt) Then Return False
            row = -1 : col = -1
            For k As Integer = 0 To L.RowIdx.Count - 1
                If pt.Y >= L.RowY(k) AndAlso pt.Y < L.RowY(k) + L.RowH(k) Then row = L.RowIdx(k) : cell.Y = L.RowY(k) : cell.Height = L.RowH(k)
            Next
            For k As Integer = 0 To L.ColIdx.Count - 1
                If pt.X >= L.ColX(k) AndAlso pt.X < L.ColX(k) + L.ColW(k) Then col = L.ColIdx(k) : cell.X = L.ColX(k) : cell.Width = L.ColW(k)
            Next
            Return row >= 0 AndAlso col >= 0
        End Function

        Private Function CellRect(L As GridLayout, row As Integer, col As Integer) As Rectangle
            Dim i As Integer = L.RowIdx.IndexOf(row), j As Integer = L.ColIdx.IndexOf(col)
            If i < 0 OrElse j < 0 Then Return Rectangle.Empty
            Return New Rectangle(L.ColX(j), L.RowY(i), L.ColW(j), L.RowH(i))
        End Function
#End Region

#Region "Painting"
        ''' <summary>
        ''' A cell's attribute: its own style, then its row's style (StyleFixed for fixed cells),
        ''' then the column's alignment, then the Fixed or Normal style.
        ''' </summary>
        Private Function StyleValue(row As Integer, col As Integer, fixedCell As Boolean, key As String) As Object
            Dim rw As Row = Rows.List(row)
            For Each cs As CellStyle In {rw.GetStyle(col), If(fixedCell, rw.StyleFixed, rw.Style)}
                If cs Is Nothing Then Continue For
                Dim v As Object = cs.Lookup(key, Styles.Normal)
                If v IsNot Nothing Then Return v
            Next
            Dim cl As Column = Cols.List(col)
            If key = "TextAlign" AndAlso If(fixedCell, cl.AlignFixedSet, cl.AlignSet) Then Return If(fixedCell, cl.TextAlignFixed, cl.TextAlign)
            Dim b As CellStyle = If(fixedCell, Styles.Fixed, Styles.Normal)
            Select Case key
                Case "BackColor" : Return b.BackColor
                Case "ForeColor" : Return b.ForeColor
                Case "Font" : Return b.Font
                Case "TextAlign" : Return b.TextAlign
                Case "WordWrap" : Return b.WordWrap
                Case Else : Return b.Border.Style
            End Select
        End Function

        Private Function IsFixedCell(row As Integer, col As Integer) As Boolean
            Return row < Rows.Fixed OrElse col < Cols.Fixed
        End Function

        Private Function ShowSelection() As Boolean
            ' HighLight.Never does not hide the selection in this stub; it still shows whenever
            ' the grid holds the focus. In C1FlexGrid, Never turns selection highlighting off
            ' entirely.
            Return HighLight = HighLightEnum.Always OrElse ContainsFocus
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            UpdateScrollBars()
            Dim g As Graphics = e.Graphics
            Dim L As GridLayout = GetLayout()
            g.Clear(BackColor)
            Dim sel As CellRange = Selection
            Dim showSel As Boolean = ShowSelection()
            Using gridPen As New Pen(SystemColors.ControlDark), fixedPen As New Pen(SystemColors.ControlDarkDark)
                For i As Integer = 0 To L.RowIdx.Count - 1
                    Dim r As Integer = L.RowIdx(i)
                    Dim j As Integer = 0
                    Do While j < L.ColIdx.Count
                        Dim c As Integer = L.ColIdx(j)
                        Dim fixedCell As Boolean = IsFixedCell(r, c)
                        Dim text As String = GetDataDisplay(r, c).Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
                        Dim font As Font = StyleValue(r, c, fixedCell, "Font")
                        Dim rect As New Rectangle(L.ColX(j), L.RowY(i), L.ColW(j), L.RowH(i))
                        Dim treeCell As Boolean = c = Tree.Column AndAlso r >= Rows.Fixed
                        Dim indent As Integer = If(treeCell, Math.Max(0, L.Depth(r)) * TreeIndent, 0)
                        ' Spill: the text runs on over empty cells to its right.
                        Dim last As Integer = j
                        If text <> "" AndAlso (AllowMerging = AllowMergingEnum.Spill OrElse (AllowMerging = AllowMergingEnum.Nodes AndAlso Rows.List(r).IsNode)) Then
                            Dim need As Integer = CInt(g.MeasureString(text, font).Width) + 4 + If(treeCell, indent + 13, 0)
                            Do While rect.Width < need AndAlso last + 1 < L.ColIdx.Count AndAlso IsFixedCell(r, L.ColIdx(last + 1)) = fixedCell AndAlso GetDataDisplay(r, L.ColIdx(last + 1)) = ""
                                last += 1 : rect.Width += L.ColW(last)
                            Loop
                        End If
                        Dim back As Color = StyleValue(r, c, fixedCell, "BackColor"), fore As Color = StyleValue(r, c, fixedCell, "ForeColor")
                        Dim isCursor As Boolean = r = _row AndAlso c = _col
                        If showSel AndAlso Not fixedCell AndAlso Not isCursor AndAlso r >= sel.TopRow AndAlso r <= sel.BottomRow AndAlso c >= sel.LeftCol AndAlso c <= sel.RightCol Then
                            back = SystemColors.Highlight : fore = SystemColors.HighlightText
                        End If
                        Using br As New SolidBrush(back)
                            g.FillRectangle(br, rect)
                        End Using
                        Dim textRect As Rectangle = Rectangle.Inflate(rect, -2, -1)
                        If treeCell Then
                            If Rows.List(r).IsNode Then
                                Dim box As New Rectangle(rect.X + indent + 2, rect.Y + (rect.Height - 9) \ 2, 8, 8)
                                If NodeHasChildren(r) Then
                                    g.FillRectangle(SystemBrushes.Window, box)
                                    g.DrawRectangle(SystemPens.ControlDark, box)
                                    g.DrawLine(SystemPens.ControlText, box.X + 2, box.Y + 4, box.Right - 2, box.Y + 4)
                                    If Rows.List(r).Node.Collapsed Then g.DrawLine(SystemPens.ControlText, box.X + 4, box.Y + 2, box.X + 4, box.Bottom - 2)
                                End If
                            End If
                            textRect.X += indent + 13 : textRect.Width -= indent + 13
                        End If
                        If _editor IsNot Nothing AndAlso r = _editRow AndAlso c = _editCol Then text = ""
                        DrawCellText(g, text, font, fore, textRect, StyleValue(r, c, fixedCell, "TextAlign"), StyleValue(r, c, fixedCell, "WordWrap"), Rows.List(r).GetValue(c))
                        If fixedCell Then
                            g.DrawLine(fixedPen, rect.Right - 1, rect.Y, rect.Right - 1, rect.Bottom - 1)
                            g.DrawLine(fixedPen, rect.X, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
                        ElseIf CType(StyleValue(r, c, fixedCell, "Border"), BorderStyleEnum) <> BorderStyleEnum.None Then
                            g.DrawLine(gridPen, rect.Right - 1, rect.Y, rect.Right - 1, rect.Bottom - 1)
                            g.DrawLine(gridPen, rect.X, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
                        End If
                        If isCursor AndAlso showSel AndAlso Not fixedCell Then
                            Using p As New Pen(SystemColors.Highlight, 2)
                                g.DrawRectangle(p, rect.X + 1, rect.Y + 1, rect.Width - 3, rect.Height - 3)
                            End Using
                        End If
                        j = last + 1
                    Loop
                Next
            End Using
            If _editor IsNot Nothing Then
                Dim rc As Rectangle = CellRect(L, _editRow, _editCol)
                If Not rc.IsEmpty Then PlaceEditor(rc)
            End If
            MyBase.OnPaint(e)
        End Sub

        Private Function NodeHasChildren(row As Integer) As Boolean
            If row + 1 >= Rows.Count Then Return False
            Dim nx As Row = Rows.List(row + 1)
            Return Not nx.IsNode OrElse nx.Node.Level > Rows.List(row).Node.Level
        End Function

        ''' <summary>General alignment puts numbers on the right and other values on the left.</summary>
        Private Shared Sub DrawCellText(g As Graphics, text As String, font As Font, fore As Color, rect As Rectangle, align As TextAlignEnum, wrap As Boolean, value As Object)
            If text = "" OrElse rect.Width <= 0 Then Exit Sub
            Dim name As String = align.ToString
            Using sf As New StringFormat
                If name.StartsWith("Left") Then
                    sf.Alignment = StringAlignment.Near
                ElseIf name.StartsWith("Center") Then
                    sf.Alignment = StringAlignment.Center
                ElseIf name.StartsWith("Right") Then
                    sf.Alignment = StringAlignment.Far
                Else
                    Dim numeric As Boolean = value IsNot Nothing AndAlso Not TypeOf value Is String AndAlso IsNumeric(value)
                    sf.Alignment = If(numeric, StringAlignment.Far, StringAlignment.Near)
                End If
                sf.LineAlignment = If(name.EndsWith("Bottom"), StringAlignment.Far, StringAlignment.Center)
                If Not wrap Then sf.FormatFlags = StringFormatFlags.NoWrap
                sf.Trimming = StringTrimming.None
                Using br As New SolidBrush(fore)
                    g.DrawString(text, font, br, rect, sf)
                End Using
            End Using
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub
        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub
#End Region

#Region "Mouse"
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If _editor IsNot Nothing AndAlso Not FinishEditing(False) Then Exit Sub
            If Not Focused Then Focus()
            If e.Button <> MouseButtons.Left Then Exit Sub
            Dim r, c As Integer, rc As Rectangle
            If Not HitTest(e.Location, r, c, rc) Then Exit Sub
            ' Any AllowResizing value other than None lets only columns be resized here, by
            ' dragging near a column's right edge in a fixed row, so a value such as Rows still
            ' resizes columns and never rows. In C1FlexGrid the setting chooses between rows,
            ' columns or both.
            If AllowResizing <> AllowResizingEnum.None AndAlso r < Rows.Fixed AndAlso Math.Abs(e.X - rc.Right) <= 3 Then
                _resizeCol = c : _resizeX = rc.X : Exit Sub
            End If
            If c = Tree.Column AndAlso r >= Rows.Fixed AndAlso Rows.List(r).IsNode Then
                Dim indent As Integer = Math.Max(0, GetLayout().Depth(r)) * TreeIndent
                If e.X >= rc.X + indent AndAlso e.X < rc.X + indent + 13 Then
                    Rows.List(r).Node.Collapsed = Not Rows.List(r).Node.Collapsed
                    Exit Sub
                End If
            End If
            If r < Rows.Fixed OrElse c < Cols.Fixed Then Exit Sub
            If (ModifierKeys And Keys.Shift) = Keys.Shift AndAlso _row >= 0 Then
                RowSel = r : ColSel = c
            ElseIf r = _row AndAlso c = _col AndAlso Cols.List(c).ComboList <> "" Then
                If StartEditing(Nothing) Then CType(_editor, ComboBox).DroppedDown = True
            Else
                MoveTo(r, c, r, c)
            End If
            _dragging = True
        End Sub

        ''' <summary>The row under the mouse pointer, -1 when there is none.</summary>
        Public ReadOnly Property MouseRow As Integer
            Get
                Dim r, c As Integer, rc As Rectangle
                Return If(HitTest(PointToClient(MousePosition), r, c, rc), r, -1)
            End Get
        End Property

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim r, c As Integer, rc As Rectangle
            If _resizeCol >= 0 Then
                Cols.List(_resizeCol).Width = Math.Max(4, e.X - _resizeX)
            ElseIf _dragging AndAlso e.Button = MouseButtons.Left Then
                If HitTest(e.Location, r, c, rc) AndAlso r >= Rows.Fixed AndAlso c >= Cols.Fixed AndAlso (r <> _rowSel OrElse c <> _colSel) Then
                    RowSel = r : ColSel = c
                End If
            ElseIf AllowResizing <> AllowResizingEnum.None Then
                Cursor = If(HitTest(e.Location, r, c, rc) AndAlso r < Rows.Fixed AndAlso Math.Abs(e.X - rc.Right) <= 3, Cursors.VSplit, Cursors.Default)
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            _dragging = False : _resizeCol = -1
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim r, c As Integer, rc As Rectangle
            If HitTest(e.Location, r, c, rc) AndAlso r = _row AndAlso c = _col Then StartEditing(Nothing)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If Not _vs.Visible Then Exit Sub
            EndEditOnMove()
            _topRow = Math.Max(0, Math.Min(_vs.Maximum - _vs.LargeChange + 1, _topRow - Math.Sign(e.Delta) * 3))
            Invalidate()
        End Sub
#End Region

#Region "Keyboard"
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown, Keys.F2
                    Return True
                Case Keys.Enter
                    Return KeyActionEnter <> KeyActionEnum.None
                Case Keys.Tab
                    Return KeyActionTab <> KeyActionEnum.None AndAlso (keyData And Keys.Control) = 0
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>Typed characters belong to the grid (they open the editor), not to mnemonics.</summary>
        Protected Overrides Function IsInputChar(charCode As Char) As Boolean
            Return True
        End Function

        ''' <summary>Keys pressed in the cell editor: Enter and Tab commit and move, Escape cancels.</summary>
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If _editor IsNot Nothing AndAlso _editor.ContainsFocus Then
                Dim forward As Boolean = (keyData And Keys.Shift) = 0
                Select Case keyData And Keys.KeyCode
                    Case Keys.Enter
                        If FinishEditing(False) Then MoveByKey(KeyActionEnter, True, False)
                        Return True
                    Case Keys.Tab
                        If FinishEditing(False) Then MoveByKey(KeyActionTab, forward, True)
                        Return True
                    Case Keys.Escape
                        FinishEditing(True)
                        Return True
                    Case Keys.Up, Keys.Down
                        If TypeOf _editor Is TextBox Then
                            If FinishEditing(False) Then MoveCursor(If((keyData And Keys.KeyCode) = Keys.Up, -1, 1), 0, False)
                            Return True
                        End If
                End Select
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse _editor IsNot Nothing Then Exit Sub
            Dim page As Integer = Math.Max(1, If(_vs.Visible, _vs.LargeChange, Rows.Count))
            e.Handled = True
            Select Case e.KeyCode
                Case Keys.Up : MoveCursor(-1, 0, e.Shift)
                Case Keys.Down : MoveCursor(1, 0, e.Shift)
                Case Keys.Left : MoveCursor(0, -1, e.Shift)
                Case Keys.Right : MoveCursor(0, 1, e.Shift)
                Case Keys.PageUp : MoveCursor(-page, 0, e.Shift)
                Case Keys.PageDown : MoveCursor(page, 0, e.Shift)
                Case Keys.Home : MoveCursor(If(e.Control, -Rows.Count, 0), -Cols.Count, e.Shift)
                Case Keys.End : MoveCursor(If(e.Control, Rows.Count, 0), Cols.Count, e.Shift)
                Case Keys.Tab : MoveByKey(KeyActionTab, Not e.Shift, True)
                Case Keys.Enter : MoveByKey(KeyActionEnter, True, False)
                Case Keys.F2 : StartEditing(Nothing)
                Case Keys.C, Keys.Insert
                    ' With AutoClipboard, this stub handles only copy (Ctrl+C, Ctrl+Insert) and
                    ' paste (Ctrl+V). C1FlexGrid also handles cut and delete, and pastes with
                    ' Shift+Insert.
                    If AutoClipboard AndAlso e.Control Then Clipboard.SetDataObject(Clip) Else e.Handled = False
                Case Keys.V
                    If AutoClipboard AndAlso e.Control Then PasteText(TryCast(Clipboard.GetDataObject()?.GetData(DataFormats.Text), String)) Else e.Handled = False
                Case Else
                    e.Handled = False
            End Select
        End Sub

        ''' <summary>A typed character opens the editor with that character as its text.</summary>
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse AscW(e.KeyChar) < 32 Then Exit Sub
            If _editor IsNot Nothing Then
                ' Keys typed before the editor had the focus go into it.
                CObj(_editor).SelectedText = e.KeyChar.ToString
                _editor.Focus()
                e.Handled = True
                Exit Sub
            End If
            If StartEditing(e.KeyChar.ToString) Then e.Handled = True
        End Sub

        ''' <summary>Pastes text from the cursor cell; a block larger than the selection widens it.</summary>
        Private Sub PasteText(text As String)
            If String.IsNullOrEmpty(text) OrElse _row < Rows.Fixed OrElse _col < Cols.Fixed Then Exit Sub
            text = text.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr)
            If text.EndsWith(vbCr) Then text = text.Substring(0, text.Length - 1)
            Dim saved As String = ClipSeparators
            ClipSeparators = vbTab & vbCr
            Dim lines() As String = text.Split(ChrW(13))
            If _row = _rowSel AndAlso _col = _colSel Then
                _rowSel = Math.Min(Rows.Count - 1, _row + lines.Length - 1)
                _colSel = Math.Min(Cols.Count - 1, _col + lines(0).Split(ChrW(9)).Length - 1)
            End If
            Clip = text
            ClipSeparators = saved
        End Sub

        ''' <summary>Moves the cursor by rows and columns over shown cells, keeping it off fixed cells.</summary>
        Private Sub MoveCursor(dRow As Integer, dCol As Integer, extend As Boolean)
            Dim L As GridLayout = GetLayout()
            If L.ScrollRows.Count = 0 OrElse L.ScrollCols.Count = 0 Then Exit Sub
            Dim fromRow As Integer = If(extend, _rowSel, _row), fromCol As Integer = If(extend, _colSel, _col)
            ' From a fixed cell the first step lands on the first scrollable row or column.
            Dim kr As Integer = L.ScrollRows.IndexOf(fromRow), kc As Integer = L.ScrollCols.IndexOf(fromCol)
            If kr < 0 Then kr = If(dRow > 0, -1, 0)
            If kc < 0 Then kc = If(dCol > 0, -1, 0)
            kr = Math.Max(0, Math.Min(L.ScrollRows.Count - 1, kr + dRow))
            kc = Math.Max(0, Math.Min(L.ScrollCols.Count - 1, kc + dCol))
            Dim r As Integer = L.ScrollRows(kr), c As Integer = L.ScrollCols(kc)
            If extend Then
                RowSel = r : ColSel = c
            Else
                MoveTo(r, c, r, c)
            End If
            ShowCell(r, c)
        End Sub

        ''' <summary>What Tab or Enter does under its KeyAction setting.</summary>
        Private Sub MoveByKey(action As KeyActionEnum, forward As Boolean, isTab As Boolean)
            Dim L As GridLayout = GetLayout()
            Select Case action
                Case KeyActionEnum.MoveDown
                    MoveCursor(If(forward, 1, -1), 0, False)
                Case KeyActionEnum.MoveAcross, KeyActionEnum.MoveAcrossOut
                    Dim kr As Integer = L.ScrollRows.IndexOf(_row), kc As Integer = L.ScrollCols.IndexOf(_col)
                    If kr < 0 OrElse kc < 0 Then Exit Sub
                    kc += If(forward, 1, -1)
                    If kc >= L.ScrollCols.Count Then kc = 0 : kr += 1
                    If kc < 0 Then kc = L.ScrollCols.Count - 1 : kr -= 1
                    If kr < 0 OrElse kr >= L.ScrollRows.Count Then
                        If action = KeyActionEnum.MoveAcrossOut Then LeaveGrid(forward)
                        Exit Sub
                    End If
                    MoveTo(L.ScrollRows(kr), L.ScrollCols(kc), L.ScrollRows(kr), L.ScrollCols(kc))
                    ShowCell(_row, _col)
                Case KeyActionEnum.None
                    If isTab Then LeaveGrid(forward)
            End Select
        End Sub

        Private Sub LeaveGrid(forward As Boolean)
            Dim f As Form = FindForm()
            If f IsNot Nothing Then f.SelectNextControl(Me, forward, True, True, True)
        End Sub
#End Region

#Region "Editing"
        ''' <summary>The open cell editor, or Nothing when no cell is being edited.</summary>
        Public ReadOnly Property Editor As Control
            Get
                Return _editor
            End Get
        End Property

        ''' <summary>
        ''' Opens a TextBox, or a ComboBox for a column with a ComboList, over the cursor cell.
        ''' Initial text replaces the cell's text (a typed character); Nothing edits the cell's text.
        ''' </summary>
        Private Function StartEditing(initial As String) As Boolean
            ' No BeforeEdit or StartEdit event is raised before the editor opens, so a handler
            ' cannot cancel or set up the edit here. C1FlexGrid raises these events first and lets
            ' BeforeEdit cancel the edit.
            If _editor IsNot Nothing Then Return True
            If _row < Rows.Fixed OrElse _col < Cols.Fixed OrElse _row >= Rows.Count OrElse _col >= Cols.Count Then Return False
            If Not (AllowEditing AndAlso Cols.List(_col).AllowEditing AndAlso Rows.List(_row).AllowEditing AndAlso Cols.List(_col).Visible) Then Return False
            If RowHidden()(_row) Then Return False
            ShowCell(_row, _col)
            UpdateScrollBars()
            Dim rc As Rectangle = CellRect(GetLayout(), _row, _col)
            If rc.IsEmpty Then Return False
            _editRow = _row : _editCol = _col
            _editOriginal = GetDataDisplay(_row, _col)
            Dim ed As Control
            Dim list As String = Cols.List(_col).ComboList
            If list <> "" Then
                ' Every ComboList here gives an editable drop-down, and a leading pipe only adds
                ' an empty item, which is skipped. In C1FlexGrid a list without a leading pipe
                ' gives a drop-down that accepts no typing.
                Dim cb As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDown}
                cb.Items.AddRange(list.Split("|"c).Where(Function(s) s <> "").ToArray)
                ed = cb
            Else
                ed = New TextBox With {.BorderStyle = BorderStyle.None}
            End If
            ed.Font = StyleValue(_row, _col, False, "Font")
            ed.Text = If(initial, _editOriginal)
            _editor = ed
            PlaceEditor(rc)
            Controls.Add(ed)
            ed.BringToFront()
            ed.Focus()
            If TypeOf ed Is TextBox Then
                Dim tb As TextBox = CType(ed, TextBox)
                If initial IsNot Nothing Then tb.Select(tb.Text.Length, 0) Else tb.SelectAll()
            ElseIf initial IsNot Nothing Then
                CType(ed, ComboBox).Select(ed.Text.Length, 0)
            End If
            AddHandler ed.Leave, AddressOf Editor_Leave
            Return True
        End Function

        ''' <summary>Puts the editor over the cell; a TextBox keeps its own height, centred in the cell.</summary>
        Private Sub PlaceEditor(cell As Rectangle)
            Dim h As Integer = If(TypeOf _editor Is TextBox, Math.Min(cell.Height, _editor.PreferredSize.Height), _editor.Height)
            Dim b As New Rectangle(cell.X + 1, cell.Y + Math.Max(0, (cell.Height - h) \ 2), cell.Width - 2, h)
            If _editor.Location <> b.Location OrElse _editor.Width <> b.Width Then _editor.Bounds = b
        End Sub

        ''' <summary>Leaving the editor commits it; an edit that validation refuses is dropped.</summary>
        Private Sub Editor_Leave(sender As Object, e As EventArgs)
            If _finishing OrElse sender IsNot _editor Then Exit Sub
            EndEditOnMove()
        End Sub

        ''' <summary>Commits the open editor when the cursor or view moves away; a refused edit is dropped.</summary>
        Friend Sub EndEditOnMove()
            If Not FinishEditing(False) Then FinishEditing(True)
        End Sub

        Public Function FinishEditing() As Boolean
            Return FinishEditing(False)
        End Function

        ''' <summary>
        ''' Commits the open editor (ValidateEdit, store, AfterEdit) or with cancel drops it. Returns
        ''' False when ValidateEdit refused; the editor then stays open and the cell keeps its value.
        ''' </summary>
        Public Function FinishEditing(cancel As Boolean) As Boolean
            If _editor Is Nothing OrElse _finishing Then Return True
            Dim r As Integer = _editRow, c As Integer = _editCol
            Dim text As String = _editor.Text
            Dim changed As Boolean = Not cancel AndAlso text <> _editOriginal
            _finishing = True
            Try
                If Not cancel Then
                    Dim ve As New ValidateEditEventArgs(r, c)
                    RaiseEvent ValidateEdit(Me, ve)
                    If ve.Cancel Then
                        If TypeOf _editor Is TextBox Then CType(_editor, TextBox).SelectAll()
                        Return False
                    End If
                End If
                Dim ed As Control = _editor
                _editor = Nothing
                If ed.ContainsFocus Then Focus()
                RemoveHandler ed.Leave, AddressOf Editor_Leave
                Controls.Remove(ed)
                ed.Dispose()
                If changed Then SetData(r, c, text)
            Finally
                _finishing = False
            End Try
            Invalidate()
            If changed Then RaiseEvent AfterEdit(Me, New RowColEventArgs(r, c))
            Return True
        End Function
#End Region

#Region "Sizing and export"
        Public Sub AutoSizeCol(col As Integer)
            AutoSizeCols(0, col, Rows.Count - 1, col, 0, AutoSizeFlags.None)
        End Sub

        ''' <summary>Sets each column to the width of its widest text in the rows given; SameSize gives all the widest width.</summary>
        Public Sub AutoSizeCols(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, extraSpace As Integer, flags As AutoSizeFlags)
            Dim widths As New Dictionary(Of Integer, Integer)
            Dim depth() As Integer = GetLayout().Depth
            Using g As Graphics = CreateGraphics()
                For c As Integer = col1 To Math.Min(col2, Cols.Count - 1)
                    Dim w As Integer = 0
                    For r As Integer = Math.Max(0, row1) To Math.Min(row2, Rows.Count - 1)
                        Dim text As String = GetDataDisplay(r, c).Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
                        If text = "" Then Continue For
                        Dim fixedCell As Boolean = IsFixedCell(r, c)
                        Dim tw As Integer = CInt(Math.Ceiling(g.MeasureString(text, CType(StyleValue(r, c, fixedCell, "Font"), Font)).Width)) + 6
                        If c = Tree.Column AndAlso r >= Rows.Fixed Then tw += Math.Max(0, depth(r)) * TreeIndent + 13
                        w = Math.Max(w, tw)
                    Next
                    widths(c) = w + extraSpace
                Next
            End Using
            Dim widest As Integer = If(widths.Count > 0, widths.Values.Max, 0)
            For Each kv In widths
                Dim w As Integer = If(flags = AutoSizeFlags.SameSize, widest, kv.Value)
                If w > extraSpace Then Cols(kv.Key).Width = w
            Next
        End Sub

        ''' <summary>
        ''' Writes the shown columns to an .xlsx workbook, numbers as numbers; fixed rows and columns
        ''' only with IncludeFixedCells.
        ''' </summary>
        Public Sub SaveExcel(fileName As String, sheetName As String, flags As FileFlags)
            FinishEditing(False)
            ' Only IncludeFixedCells is read from the flags; other FileFlags such as AsDisplayed
            ' have no effect, and raw cell values are always written. Hidden columns are always
            ' left out, but rows are written whether shown or not. In C1FlexGrid, AsDisplayed
            ' saves the formatted display text instead.
            Dim withFixed As Boolean = (flags And FileFlags.IncludeFixedCells) = FileFlags.IncludeFixedCells
            Using wb As New ClosedXML.Excel.XLWorkbook()
                Dim ws = wb.Worksheets.Add(sheetName)
                Dim xr As Integer = 0
                For r As Integer = If(withFixed, 0, Rows.Fixed) To Rows.Count - 1
                    xr += 1
                    Dim xc As Integer = 0
                    For c As Integer = If(withFixed, 0, Cols.Fixed) To Cols.Count - 1
                        If Not Cols.List(c).Visible Then Continue For
                        xc += 1
                        Dim v As Object = Rows.List(r).GetValue(c)
                        Dim cell = ws.Cell(xr, xc)
                        If v Is Nothing Then
                            Continue For
                        ElseIf TypeOf v Is Boolean Then
                            cell.Value = CBool(v)
                        ElseIf TypeOf v Is Date Then
                            cell.Value = CDate(v)
                        ElseIf Not TypeOf v Is String AndAlso IsNumeric(v) Then
                            cell.Value = CDbl(v)
                        Else
                            cell.Value = v.ToString
                        End If
                    Next
                Next
                wb.SaveAs(fileName)
            End Using
        End Sub
#End Region

    End Class
End Namespace
