' Adds data-entry helpers to a FlexGrid control: it builds the grid from '~'-separated strings or
' value lists, reads cells back as text, numbers or lookup indexes, and keeps an outlined
' two-column property list. A context menu runs editing commands on the selection. Each command
' first raises BeforeContextMenu, which can cancel it, and most then raise AfterContextMenu. The
' Graph command puts a FlexChart in the grid's place in the parent, hides the grid and keeps it in
' the chart's Tag. HideChart reverses this and disposes the chart, and the rebuild methods call it
' first. PrintChart stores its chart in a field that the print-page handler reads, so that field
' is set before any page is drawn.
Imports C1.Win.Chart
Imports C1.Win.FlexGrid
Imports System.Drawing.Font
Imports System.IO
Imports System.Drawing.Printing

Public Class MyFlexGrid

    ''' <summary>
    ''' Tab moves to the next column and Enter moves down a row, which matches entry across a row
    ''' followed by the next record.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' The grid's edit menu; its Opening handler at the end of the class hides the editing
        ' items while the grid is read-only.
        ContextMenuStrip = ContextMenuFG
        KeyActionTab = KeyActionEnum.MoveAcross
        KeyActionEnter = KeyActionEnum.MoveDown
    End Sub

    ''' <summary>
    ''' The chart being printed. PrintChart sets it and pd_PrintChart reads it while pages are
    ''' drawn.
    ''' </summary>
    Dim cht As FlexChart
    ''' <summary>
    ''' The chart shown in place of the grid by the Graph command, or Nothing when the grid is
    ''' showing. HideChart tests it to decide whether there is anything to undo.
    ''' </summary>
    Dim chtGrid As FlexChart

    ''' <summary>
    ''' Rebuilt on every SetupChartContextMenu call. mnu_Click reads its SourceControl to find the
    ''' chart that was right-clicked.
    ''' </summary>
    Friend WithEvents ContextMenuCht As ContextMenuStrip
    Friend WithEvents mnuChtReturn As ToolStripMenuItem
    Friend WithEvents mnuChtSep As ToolStripSeparator
    Friend WithEvents mnuChtCopy As ToolStripMenuItem
    Friend WithEvents mnuChtExcel As ToolStripMenuItem
    Friend WithEvents mnuChtPrint As ToolStripMenuItem
    Friend WithEvents mnuChtMove As ToolStripMenuItem

    ''' <summary>
    ''' Resets the grid to a single header row, with one column per '~'-separated heading and '|'
    ''' inside a heading turned into a line break. For example, "Branch~Name~Flow|cfs" gives three
    ''' columns, with column 0 fixed and the last heading on two lines. Any existing data rows are
    ''' dropped.
    ''' </summary>
    Friend Sub SetHeadings(Value As String)
        Try
            ' Any chart shown by the Graph command would hide the rebuilt grid, so the grid is
            ' restored first.
            HideChart()
            Dim sHeadings() As String = Value.Split("~")
            Cols.Count = sHeadings.Length
            Cols.Fixed = 1
            Rows.Count = 1
            Rows.Fixed = 1
            ' The header is made tall enough for two lines of text, plus a 20% margin.
            Rows(0).HeightDisplay = CreateGraphics.MeasureString("A" & vbLf & "B", Font).Height * 1.2
            Dim csHdr As CellStyle = Styles.Add("Hdr")
            csHdr.WordWrap = True
            csHdr.TextAlign = TextAlignEnum.CenterCenter
            csHdr.Font = New System.Drawing.Font(Font, FontStyle.Bold)
            Rows(0).Style = csHdr
            Rows(0).StyleFixed = csHdr
            ' Column 0 fits the word "Branch" in bold header text, and column 1 fits 35 normal
            ' characters, each with 10% spare.
            Cols(0).WidthDisplay = CreateGraphics.MeasureString("Branch", csHdr.Font).Width * 1.1
            Cols(0).TextAlign = TextAlignEnum.CenterCenter
            If Cols.Count > 1 Then Cols(1).WidthDisplay = CreateGraphics.MeasureString("12345678901234567890123456789012345", Styles.Normal.Font).Width * 1.1
            For colcount As Integer = 0 To Cols.Count - 1
                SetData(0, colcount, sHeadings(colcount).Replace("|", vbLf))
            Next
        Catch ex As Exception : ErrorMsg("", ex) : End Try
    End Sub

    ''' <summary>
    ''' Appends one row from a '~'-separated string. Field i goes to column i, and '|' becomes a
    ''' carriage return inside the cell. There is no error trap here, so a failure reaches the
    ''' caller.
    ''' </summary>
    Friend Sub AddRow(Value As String)
        Dim sValue() As String = Value.Split("~")
        Rows.Count += 1
        For i As Integer = 0 To UBound(sValue)
            SetData(Rows.Count - 1, i, sValue(i).Replace("|", vbCr))
        Next
        ' A height of -1 returns the row to the grid's default height rather than a measured one.
        Rows(Rows.Count - 1).Height = -1
    End Sub
    ''' <summary>
    ''' Appends a borderless note row with "Note:" in column 0 and the text in column 1. Spill
    ''' merging lets long text run on into the empty cells to its right. The grid needs at least two
    ''' columns.
    ''' </summary>
    Friend Sub AddNote(Value As String)
        Rows.Count += 1
        Dim rw As Integer = Rows.Count - 1
        Dim rng As CellRange = GetCellRange(rw, 0, rw, Cols.Count - 1)
        Dim cs As CellStyle = Styles.Add("Note", Styles.Normal)
        cs.Border.Style = BorderStyleEnum.None
        rng.Style = cs
        ' Row 1 sets the height, so a note that is itself the first data row is scaled from its
        ' own default height.
        Rows(rw).HeightDisplay = Rows(1).HeightDisplay * 1.5
        AllowMerging = AllowMergingEnum.Spill
        SetData(rw, 0, "Note:")
        SetData(rw, 1, Value)
    End Sub

    ''' <summary>
    ''' Builds a property sheet with captions in column 0 and values in column 1. The "Cat" and "RO"
    ''' styles looked up below are created only by a Reset call, so a list starts with Reset set to
    ''' True. A row that is both read-only and a node ends up in the "Cat" style, because that
    ''' assignment comes second.
    ''' </summary>
    Friend Sub AddPropRow(Caption As String, Optional Value As String = "", Optional IsNode As Boolean = False, Optional NodeLevel As Integer = 0, Optional Reset As Boolean = False, Optional IsReadOnly As Boolean = False)
        If Reset Then
            Rows.Count = 1
            Rows.Fixed = 1
            SetData(0, 0, "Item")
            SetData(0, 1, "Value")
            Dim cscat As CellStyle = Styles.Add("Cat")
            cscat.BackColor = SystemColors.Control
            cscat.ForeColor = SystemColors.MenuText
            ' This changes the Normal style, so it affects every cell in the grid, not just the
            ' property rows.
            Styles.Normal.TextAlign = TextAlignEnum.LeftBottom
            Dim csRO As CellStyle = Styles.Add("RO")
            csRO.ForeColor = SystemColors.GrayText
        End If
        Rows.Count += 1
        SetData(Rows.Count - 1, 0, Caption)
        SetData(Rows.Count - 1, 1, Value)
        If IsReadOnly Then
            Rows(Rows.Count - 1).AllowEditing = False
            Rows(Rows.Count - 1).Style = Styles("RO")
        End If
        If IsNode Then
            Rows(Rows.Count - 1).Style = Styles("Cat")
            Rows(Rows.Count - 1).IsNode = IsNode
            With Rows(Rows.Count - 1).Node
                .Level = NodeLevel
                ' Nodes below the top level start collapsed, so only level-0 categories are open
                ' when the list is first shown.
                If NodeLevel > 0 Then .Collapsed = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Looks up the first row whose column 0 equals Caption and returns its column 1 through the
    ''' ByRef Value. If no row matches, Value is left unchanged. With NodeCaption set, the search
    ''' starts on the row after that node, so equal captions under different nodes can be told
    ''' apart.
    ''' </summary>
    Friend Sub GetPropRow(Caption As String, ByRef Value As String, Optional LookupArray() As String = Nothing, Optional ReturnString As Boolean = False, Optional NodeCaption As String = "")
        If Rows.Count > 1 Then
            Dim startrow As Integer
            If NodeCaption <> "" Then
                For i As Integer = 1 To Rows.Count - 1
                    If Me(i, 0) = NodeCaption Then
                        ' If NodeCaption is never found, startrow stays 0 and the search below
                        ' also covers the header row.
                        startrow = i + 1
                        Exit For
                    End If
                Next
            Else
                startrow = 1
            End If
            For i As Integer = startrow To Rows.Count - 1
                If CStr(Me(i, 0)) = Caption Then
                    ' Conversion order: the raw text if ReturnString is set; "True"/"False" as
                    ' they are; "Yes"/"No" mapped to True/False; the index in LookupArray (-1 when
                    ' absent); "NaN" (a missing value) as it is; otherwise Val, so "" gives "0"
                    ' and "12abc" gives "12".
                    If ReturnString Then
                        Value = CStr(Me(i, 1)) : Exit Sub
                    ElseIf Me(i, 1) = "True" Or Me(i, 1) = "False" Then
                        Value = CStr(Me(i, 1)) : Exit Sub
                    ElseIf Me(i, 1) = "Yes" Then
                        Value = CStr(True)
                        Exit Sub
                    ElseIf Me(i, 1) = "No" Then
                        Value = CStr(False)
                        Exit Sub
                    ElseIf Me(i, 1) = "NaN" Then
                        Value = CStr(Double.NaN) : Exit Sub
                    ElseIf LookupArray IsNot Nothing Then
                        Value = CStr(Array.IndexOf(LookupArray, Me(i, 1)))
                        Exit Sub
                    Else
                        Value = CStr(Val(Me(i, 1)))
                        Exit Sub
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes one row from a list of values and then advances the ByRef RowNum, so repeated calls
    ''' fill consecutive rows. No rows are added here, so the grid must already have room for
    ''' RowNum. Row 0 also sets up the columns: one column per item, header style, and each column's
    ''' data type.
    ''' </summary>
    Friend Sub SetRow(ByRef RowNum As Integer, ByVal ParamArray sItem() As Object)
        Try
            HideChart()
            If RowNum = 0 Then
                AutoClipboard = True
                Dim g As Graphics = CreateGraphics()
                ' Column settings set earlier, such as ComboList and AllowEditing, are still read
                ' just below. So combo or read-only columns have to be set up before the header
                ' call to be typed as String.
                Cols.Count = UBound(sItem) + 1
                Dim csHdr As CellStyle = Styles.Add("Hdr")
                csHdr.WordWrap = True
                csHdr.TextAlign = TextAlignEnum.CenterBottom
                Rows(0).Style = csHdr
                Rows(0).StyleFixed = csHdr
                For Col As Integer = 0 To Cols.Count - 1
                    Cols(Col).TextAlign = CType(IIf(Col = 0, TextAlignEnum.CenterCenter, TextAlignEnum.GeneralCenter), TextAlignEnum)
                    Cols(Col).AllowSorting = False
                    Cols(Col).Visible = True
                    ' Column 1 and any combo or read-only column hold text, and every other column
                    ' is Double.
                    Cols(Col).DataType = IIf(Col = 1 Or Cols(Col).ComboList <> "" Or Cols(Col).AllowEditing = False, GetType(String), GetType(Double))
                Next
                ' sItem(0) is tested for String first because Like needs text. Headings beginning
                ' with one of these words get frozen identifier columns: two fixed, or one when
                ' the grid is named "fgSections".
                If sItem(0).GetType Is GetType(String) AndAlso (sItem(0) Like "Reach*" Or sItem(0) Like "Branch*" Or sItem(0) Like "Segment*" Or sItem(0) Like "Section*" Or sItem(0) Like "Data*" Or sItem(0) Like "WTF*" Or sItem(0) Like "O2*") Then
                    Cols.Fixed = IIf(Name = "fgSections", 1, 2)
                    Cols(0).WidthDisplay = g.MeasureString("Segment", Styles.Normal.Font).Width * 1.1
                    Cols(1).WidthDisplay = g.MeasureString("12345678901234567890123456789012345", Styles.Normal.Font).Width * 1.1
                    Cols(0).TextAlign = TextAlignEnum.CenterCenter
                End If
                Rows(0).HeightDisplay = g.MeasureString("Line 1" & vbLf & "Line 2", Styles.Normal.Font).Height * 1.1
                g.Dispose()
                ' Puts the current cell on the first data cell, if the grid has any data rows.
                If Rows.Count > Rows.Fixed Then Row = Rows.Fixed
                Col = Cols.Fixed
            End If
            For colcount As Integer = 0 To UBound(sItem)
                If RowNum = 0 Then sItem(colcount) = sItem(colcount).Replace("|", vbLf)
                ' Nothing and NaN become empty cells, which GetCell reads back as NaN. Other
                ' Doubles are stored as Single, so 3.14159265358979 is kept as about 3.141593.
                ' Passing False stores the value without converting it to the column's DataType.
                If sItem(colcount) Is Nothing OrElse (sItem(colcount).GetType Is GetType(Double) AndAlso Double.IsNaN(sItem(colcount))) Then
                    SetData(RowNum, colcount, "", False)
                ElseIf sItem(colcount).GetType Is GetType(Double) Then
                    SetData(RowNum, colcount, CSng(sItem(colcount)), False)
                Else
                    SetData(RowNum, colcount, sItem(colcount), False)
                End If
            Next
            RowNum += 1
        Catch ex As Exception : ErrorMsg("", ex) : End Try
    End Sub

    ''' <summary>
    ''' Greys out and locks a column's data cells and returns it to default width. It does nothing
    ''' when there are no data rows.
    ''' </summary>
    Friend Sub SetReadOnlyColumn(Col As Integer)
        If Rows.Count >= 2 Then
            Cols(Col).AllowEditing = False
            Cols(Col).Width = -1
            Dim rng As CellRange = GetCellRange(1, Col, Rows.Count - 1, Col)
            Dim cs As CellStyle
            ' StyleNew gives the range a style of its own, so the grey colour does not spread to
            ' other cells.
            cs = rng.StyleNew
            cs.ForeColor = SystemColors.GrayText
            cs.TextAlign = TextAlignEnum.GeneralCenter
            rng.Style = cs
        End If
    End Sub

    ''' <summary>
    ''' Reads one cell and then advances ColNum, and also RowNum when IncrementRow is set, so a
    ''' chain of calls walks across a row. String columns return the raw value. An empty numeric
    ''' cell returns NaN, and any other numeric cell goes through Val, so "12abc" gives 12. With
    ''' LookupArray, it returns the value's index in the array, or -1 if absent.
    ''' </summary>
    Friend Function GetCell(ByRef RowNum As Integer, ByRef ColNum As Integer, Optional ByVal LookupArray() As String = Nothing, Optional ByVal IncrementRow As Boolean = False) As Object
        If LookupArray Is Nothing Then
            If Cols.Item(ColNum).DataType Is GetType(String) Then
                GetCell = GetData(RowNum, ColNum)
            ElseIf GetData(RowNum, ColNum) Is Nothing OrElse GetData(RowNum, ColNum).ToString = "" Then
                GetCell = Double.NaN
            Else
                GetCell = Val(GetData(RowNum, ColNum))
            End If
        Else
            GetCell = System.Array.IndexOf(LookupArray, GetData(RowNum, ColNum))
        End If
        ColNum += 1
        If IncrementRow Then RowNum += 1
    End Function


    Friend Event BeforeContextMenu(ByVal sender As Object, ByVal e As ContextMenuEventArgs)
    Friend Event AfterContextMenu(ByVal sender As Object, ByVal e As ContextMenuEventArgs)
    ''' <summary>
    ''' One handler serves every grid menu item. It identifies the item by its text with '&amp;' and
    ''' '...' removed, so "&amp;Find..." becomes "Find". Renaming a menu item therefore changes
    ''' which branch runs, and Sort gets no ContextMenuType.
    ''' </summary>
    Private Sub mnuFG_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFGCopy.Click, mnuFGCut.Click, mnuFGPaste.Click, mnuFGDelete.Click, mnuFGFind.Click, mnuFGFindNext.Click, mnuFGReplace.Click, mnuFGSort.Click, mnuFGSelectAll.Click, mnuFGAdd.Click, mnuFGAppend.Click, mnuFGInsert.Click, mnuFGDeleteRows.Click, mnuFGPrint.Click, mnuFGSeries.Click, mnuFGMultiply.Click, mnuFGFill.Click, mnuFGExcel.Click, mnuFGShowGraph.Click
        Try
            Dim sMenuItem As String
            sMenuItem = CType(sender, ToolStripMenuItem).Text
            ' Static keeps the last search text between clicks, so Find Next and Replace can reuse
            ' what Find entered.
            Static strLastSearch As String = ""
            sMenuItem = sMenuItem.Replace("&", "")
            sMenuItem = sMenuItem.Replace("...", "")
            Dim cmArgs As New ContextMenuEventArgs
            If sMenuItem = "Fill" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Fill
            ElseIf sMenuItem = "Cut" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Cut
            ElseIf sMenuItem = "Copy" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Copy
            ElseIf sMenuItem = "Paste" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Paste
            ElseIf sMenuItem = "Delete" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Delete
            ElseIf sMenuItem = "Select All" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.SelectAll
            ElseIf sMenuItem Like "Find*" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Find
            ElseIf sMenuItem Like "Search*" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Replace
            ElseIf sMenuItem = "Add" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Add
            ElseIf sMenuItem = "Multiply" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Multiply
            ElseIf sMenuItem = "Series" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Series
            ElseIf sMenuItem = "Append Rows" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.AppendRows
            ElseIf sMenuItem = "Insert Rows" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.InsertRows
            ElseIf sMenuItem = "Delete Rows" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRows
            ElseIf sMenuItem = "Print" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Print
            ElseIf sMenuItem Like "*Excel*" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Excel
            ElseIf sMenuItem Like "*Graph*" Then
                cmArgs.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Graph
            End If
            RaiseEvent BeforeContextMenu(Me, cmArgs)
            If cmArgs.Cancel Then Exit Sub
            With Me
                ' Nothing runs while a cell editor is open. The exit also skips the wait cursor
                ' and AfterContextMenu.
                If .Editor IsNot Nothing Then Exit Sub
                Cursor.Current = Cursors.WaitCursor
                If sMenuItem = "Fill" Then
                    ' Fill copies the current cell's value into every selected cell, including
                    ' fixed cells if they are inside the selection.
                    For rw As Integer = .Selection.TopRow To .Selection.BottomRow
                        For col As Integer = .Selection.LeftCol To .Selection.RightCol
                            .SetData(rw, col, .GetData(.Row, .Col))
                        Next
                    Next
                ElseIf sMenuItem = "Cut" Then
                    Clipboard.SetDataObject(.Clip)
                    For rw As Integer = .Selection.TopRow To .Selection.BottomRow
                        For col As Integer = .Selection.LeftCol To .Selection.RightCol
                            .SetData(rw, col, Nothing)
                        Next
                    Next
                    RaiseEvent AfterContextMenu(Me, cmArgs)
                ElseIf sMenuItem = "Copy" Then
                    ' Builds the clipboard text with '~' between columns and '|' between rows,
                    ' replaces line breaks inside cells with spaces, and then turns the markers
                    ' into tabs and carriage returns. Multi-line cells therefore stay on one
                    ' pasted row. The default separators are restored afterwards.
                    .ClipSeparators = "~|"
                    Clipboard.SetDataObject(.Clip.Replace(vbLf, " ").Replace("~", vbTab).Replace("|", vbCr))
                    .ClipSeparators = vbTab & vbCr
                ElseIf sMenuItem = "Paste" Then
                    Dim clipWk As String
                    clipWk = Clipboard.GetDataObject().GetData("System.String", True)
                    ' CRLF is reduced to CR and one trailing CR is dropped. So "1\t2\r\n3\t4\r\n"
                    ' becomes "1\t2\r3\t4", which is two rows of two columns with no empty third
                    ' row.
                    clipWk = Replace(clipWk, vbCrLf, vbCr)
                    If clipWk Like "*" & vbCr And Len(clipWk) > 1 Then clipWk = clipWk.Substring(0, clipWk.Length - 1)
                    Dim modParam As String
                    modParam = clipWk
                    ' With a single cell selected, the block is sized from the text: rows come
                    ' from CRs and columns from tabs in the first line. The selection is stretched
                    ' to that size, capped at the grid edge, before Clip is assigned. For example,
                    ' a 2×2 block pasted at (5,2) fills (5,2) to (6,3), and the selection then
                    ' shrinks back to one cell.
                    If .Col = .ColSel And .Row = .RowSel Then
                        Dim intRowCount As Long = 1
                        Dim intColCount As Long = 1
                        For i As Integer = 1 To Len(modParam)
                            If Mid(modParam, i, 1) = vbCr Then
                                intRowCount += 1
                            End If
                            If intRowCount = 1 Then
                                If Mid(modParam, i, 1) = vbTab Then
                                    intColCount += 1
                                End If
                            End If
                        Next
                        .RowSel = Min(.Rows.Count - 1, .Row + intRowCount - 1)
                        .ColSel = Min(.Cols.Count - 1, .Col + intColCount - 1)
                        .Clip = modParam
                        .RowSel = .Row
                        .ColSel = .Col
                    Else
                        Dim intTabs As Integer = 0
                        For i As Integer = 1 To Len(modParam)
                            If Mid(modParam, i, 1) = vbCr Then intTabs += 1
                            If intTabs = 2 Then Exit For
                        Next
                        ' A multi-cell selection with no tab in the text and at most one CR is
                        ' treated as a single value and written to every selected cell, with CRs
                        ' removed. Copying "5" onto a 3×3 selection fills all nine cells with 5.
                        ' Any other text is pasted as a block from the top-left of the selection.
                        If InStr(modParam, vbTab) = 0 And intTabs <= 1 Then
                            For lngRow As Integer = Min(.Row, .RowSel) To Max(.Row, .RowSel)
                                For intCol1 As Integer = Min(.Col, .ColSel) To Max(.Col, .ColSel)
                                    intTabs = intCol1
                                    .SetData(lngRow, intTabs, Replace(modParam, vbCr, ""))
                                Next
                            Next
                        Else
                            .Clip = modParam
                        End If
                    End If
                ElseIf sMenuItem = "Delete" Then
                    ' Starting at the fixed row and column counts keeps headers intact. The extra
                    ' AfterContextMenu is raised with the Cut type, so handlers treat Delete like
                    ' Cut.
                    For rw As Integer = Max({.Selection.TopRow, .Rows.Fixed}) To .Selection.BottomRow
                        For col As Integer = Max({.Selection.LeftCol, .Cols.Fixed}) To .Selection.RightCol
                            .SetData(rw, col, Nothing)
                        Next
                    Next
                    RaiseEvent AfterContextMenu(Me, New ContextMenuEventArgs(ContextMenuEventArgs.ContextMenuTypeEnum.Cut))
                ElseIf sMenuItem = "Select All" Then
                    ' Selects only the data area and leaves out fixed rows and columns.
                    .Select(.Rows.Fixed, .Cols.Fixed, .Rows.Count - 1, .Cols.Count - 1, False)
                ElseIf sMenuItem Like "Find*" Then
                    Dim intStartRow, intStartCol As Integer
                    ' "Find" asks for a pattern and starts at the first data cell. "Find Next"
                    ' starts one row below the current cell, and at the bottom it moves to the top
                    ' of the next column, stopping after the last column. Each row is then scanned
                    ' from intStartCol rightwards. So for a current cell at (4,3), the scan covers
                    ' rows 5 onward, columns 3 onward.
                    If sMenuItem = "Find" Then
                        strLastSearch = InputBox("Enter the string to find. The case will be ignored. You may enter wildcard characters to broaden the search (for example, '*Test*' will match 'MyTEST' and 'Testing'):", "Find", strLastSearch)
                        If strLastSearch = "" Then Exit Sub
                        intStartRow = .Rows.Fixed : intStartCol = .Cols.Fixed
                    Else
                        intStartRow = .Row + 1 : intStartCol = .Col
                        If intStartRow > .Rows.Count - 1 Then
                            intStartRow = .Rows.Fixed
                            intStartCol += 1
                            If intStartCol > .Cols.Count - 1 Then Exit Sub
                        End If
                    End If
                    For intRow As Integer = intStartRow To .Rows.Count - 1
                        For intCol As Integer = intStartCol To .Cols.Count - 1
                            ' Both sides are upper-cased, so the Like match ignores case. A
                            ' pattern with no wildcard must equal the whole cell text.
                            If UCase(.Item(intRow, intCol)) Like UCase(strLastSearch) Then .Select(intRow, intCol, True) : Exit Sub
                        Next
                    Next
                    MessageBox.Show("No more occurrences of '" & strLastSearch & "' were found.", "Find", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf sMenuItem Like "Search*" Then
                    ' The menu text for Replace begins with "Search". Any '*' is removed from the
                    ' default answer, because this search looks for a plain substring. An empty
                    ' answer to either prompt cancels, so text cannot be replaced by nothing.
                    strLastSearch = InputBox("Enter the exact string to search for. The case will NOT be ignored (for example, if you enter 'abc' as the search string and 'XYZ' as the replace string, a cell like 'Testabc' will be changed to 'TestXYZ'):", "Search", strLastSearch.Replace("*", ""))
                    If strLastSearch = "" Then Exit Sub
                    Dim strReplace As String = InputBox("Now enter the string to replace it with. Note that ALL occurrences of '" & strLastSearch & "' throughout the entire grid will be replaced without confirmation.", "Replace", strLastSearch)
                    If strReplace = "" Then Exit Sub
                    Dim cnt As Integer = 0
                    For rn As Integer = .Rows.Fixed To .Rows.Count - 1
                        For cn As Integer = .Cols.Fixed To .Cols.Count - 1
                            If Not .Item(rn, cn) Is Nothing AndAlso .Item(rn, cn) Like "*" & strLastSearch & "*" Then
                                .Select(rn, cn, True)
                                .Item(rn, cn) = CStr(.Item(rn, cn)).Replace(strLastSearch, strReplace)
                                ' Each matching cell counts once, however many times the text
                                ' appears in it, so the message reports cells changed.
                                cnt += 1
                            End If
                        Next
                    Next
                    MessageBox.Show("A total of " & cnt & " replacements were made.", "Search & Replace", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf sMenuItem Like "Sort*" Then
                    ' Walks up from the bottom to find the last non-empty cell in the current
                    ' column. It then sorts that column's cells ascending, from the first data row
                    ' down to that cell, so trailing blanks stay at the end.
                    For row As Integer = .Rows.Count - 1 To 1 Step -1
                        If .GetData(row, .Col) IsNot Nothing Then
                            Dim cRange As CellRange = .GetCellRange(.Rows.Fixed, .Col, row, .Col)
                            .Sort(SortFlags.Ascending, cRange)
                            Exit For
                        End If
                    Next
                ElseIf sMenuItem = "Add" Then
                    ' Val turns the answer into a number, so "abc" adds 0 and "-2.5" subtracts
                    ' 2.5. Multiply below works the same way.
                    Dim strString As String = InputBox("Enter the number to add to each selected cell (enter negative value to subtract):", "Add To Selected Values", "0")
                    If strString = "" Then Exit Sub
                    For row As Integer = .Selection.TopRow To .Selection.BottomRow
                        For col As Integer = .Selection.LeftCol To .Selection.RightCol
                            .Item(row, col) += Val(strString)
                        Next
                    Next
                ElseIf sMenuItem = "Multiply" Then
                    Dim strString As String = InputBox("Enter the number to multiply by each selected cell:", "Multiply By Selected Values", "1")
                    If strString = "" Then Exit Sub
                    For row As Integer = .Selection.TopRow To .Selection.BottomRow
                        For col As Integer = .Selection.LeftCol To .Selection.RightCol
                            .Item(row, col) *= Val(strString)
                        Next
                    Next
                ElseIf sMenuItem = "Series" Then
                    ' Fills the current column from the row below the current cell down to RowSel.
                    ' With a date or time at the start, row n gets the start plus rate×n hours,
                    ' added as minutes so fractional hours work. For a rate of 1.5, the second row
                    ' down gets the start plus 3 hours.
                    If IsDate(.Item(.Row, .Col)) Then
                        Dim strString As String = InputBox("Enter the number of hours between values in the series:", "Create Series", "1")
                        If strString = "" Then Exit Sub
                        If Not IsNumeric(strString) Then
                            ErrorMsg("You must enter a valid number of hours.", Nothing)
                            Exit Sub
                        End If
                        Dim rate As Double = Val(strString)
                        For row As Integer = .Selection.TopRow To .Selection.BottomRow
                            For col As Integer = .Selection.LeftCol To .Selection.RightCol
                                For irow As Integer = .Row + 1 To .RowSel
                                    .Item(irow, .Col) = CDate(DateAdd(DateInterval.Minute, rate * 60 * (irow - .Row), CDate(.Item(.Row, .Col))))
                                Next
                            Next
                        Next
                    ElseIf IsNumeric(.Item(.Row, .Col)) Then
                        Dim strString As String = InputBox("Enter the number to increment values in the series:", "Create Series", "1")
                        If strString = "" Then Exit Sub
                        If Not IsNumeric(strString) Then
                            ErrorMsg("You must enter a valid number.", Nothing)
                            Exit Sub
                        End If
                        Dim rate As Double = Val(strString)
                        For row As Integer = .Selection.TopRow To .Selection.BottomRow
                            For col As Integer = .Selection.LeftCol To .Selection.RightCol
                                For irow As Integer = .Row + 1 To .RowSel
                                    ' The result is rounded to 6 decimals so steps like 0.1 do not
                                    ' build up float noise. Starting at 10 with a rate of 0.1
                                    ' gives 10.1, 10.2 and so on, with no trailing digits.
                                    .Item(irow, .Col) = Math.Round(.Item(.Row, .Col) + rate * (irow - .Row), 6)
                                Next
                            Next
                        Next
                    Else
                        ErrorMsg("You must select a range of cells in a single column beginning with a valid date or number before a series can be created.", Nothing)
                        Exit Sub
                    End If
                ElseIf sMenuItem = "Append Rows" Then
                    Dim strString As String = InputBox("Enter the number of rows to append to the bottom of the grid:", "Append Rows", "0")
                    If strString = "" Then Exit Sub
                    ' Val of the answer decides how many rows to add. The Select call then picks
                    ' row Rows.Count - rows - 1. Growing from 10 to 13 rows with 3 added selects
                    ' row 9, the last row that existed before.
                    Dim rows As Integer = Val(strString)
                    .Rows.Count += rows
                    .Select(.Rows.Count - rows - 1, .Cols.Fixed, True)
                ElseIf sMenuItem = "Insert Rows" Then
                    ' As many blank rows are inserted as are selected. For example, with rows 4 to
                    ' 6 selected, three empty rows take those positions and the old row 4 moves to
                    ' row 7.
                    Dim rows As Integer = .Selection.BottomRow - .Selection.TopRow + 1
                    .Rows.Count += rows
                    ' The grid grows first. Rows are then copied from the bottom up, so each
                    ' source row is read before it is overwritten. After that, the selected rows are
                    ' cleared, whichever way the selection was dragged. All columns move, fixed ones
                    ' included, but only cell values are shifted.
                    For irow As Integer = .Rows.Count - 1 To .Selection.TopRow Step -1
                        For icol As Integer = 0 To .Cols.Count - 1
                            If irow > .Selection.TopRow + rows - 1 Then
                                .Item(irow, icol) = .Item(irow - rows, icol)
                            Else
                                .Item(irow, icol) = Nothing
                            End If
                        Next
                    Next
                ElseIf sMenuItem = "Delete Rows" Then
                    ' Shifts every row below the selection up by the selected count, then trims
                    ' the grid. With 10 rows and rows 3 to 4 selected, rows 5 to 9 are copied to 3
                    ' to 7 and the count becomes 8. Only cell values move.
                    Dim rows As Integer = .Selection.BottomRow - .Selection.TopRow + 1
                    For irow As Integer = .Selection.TopRow To .Rows.Count - 1 - rows
                        For icol As Integer = 0 To .Cols.Count - 1
                            .Item(irow, icol) = .Item(irow + rows, icol)
                        Next
                    Next
                    .Rows.Count -= rows
                ElseIf sMenuItem = "Print" Then
                    ' Hands the whole grid to frmPrint and asks for a preview rather than sending
                    ' it straight to the printer.
                    Dim frm As New frmPrint
                    frm.Initialize(True)
                    frm.AddGridContents("", Me, 0, False)
                    frm.Print(enumOutput.outputPreview)
                ElseIf sMenuItem Like "*Excel*" Then
                    ' The dialog's own overwrite prompt is turned off, and this code asks instead.
                    ' The old file is deleted only after a Yes, then the grid is saved with its
                    ' fixed cells and the file is passed to StartProcess.
                    Dim SFD As New SaveFileDialog
                    With SFD
                        .DefaultExt = "XLSX"
                        .Filter = "Excel Files (*.xlsx)|*.xlsx"
                        .AddExtension = True
                        .ValidateNames = True
                        .OverwritePrompt = False
                        If .ShowDialog = DialogResult.OK Then
                            FixFilename(.FileName)
                            If My.Computer.FileSystem.FileExists(.FileName) Then
                                If MessageBox.Show(.FileName & " already exists." & vbCr & "Replace existing file?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub
                                My.Computer.FileSystem.DeleteFile(.FileName)
                            End If
                            Me.SaveExcel(.FileName, "DalreVik Data", FileFlags.IncludeFixedCells)
                            StartProcess(.FileName, Nothing)
                        End If
                    End With
                ElseIf sMenuItem Like "*Graph*" Then
                    ' Any chart already shown is removed first, so only one chart at a time stands
                    ' in for the grid. Combo columns are refused because they hold text, not
                    ' numbers.
                    HideChart()
                    If .Cols(.Col).ComboList <> "" Then ErrorMsg("You must select a column containing numeric data before displaying a graph.", Nothing) : Exit Sub
                    chtGrid = New FlexChart
                    SetupChartContextMenu(chtGrid, True)
                    With chtGrid
                        .PlotStyle.LinePattern = C1.Chart.LinePatternEnum.None
                        .PlotStyle.StrokeWidth = 2
                        .BackColor = SystemColors.Window
                        .PlotStyle.FillColor = SystemColors.Info
                        .AxisY.MajorGrid = True
                        ' The chart takes the grid's place. Inside a TableLayoutPanel it takes the
                        ' same row, column and column span; anywhere else it takes the same
                        ' location and size. It also copies the grid's anchor, dock and z-order
                        ' position, and then the grid is hidden.
                        .Parent = Me.Parent
                        If .Parent.GetType Is GetType(TableLayoutPanel) Then
                            With CType(.Parent, TableLayoutPanel)
                                .SetRow(chtGrid, .GetRow(Me))
                                .SetColumn(chtGrid, .GetColumn(Me))
                                .SetColumnSpan(chtGrid, .GetColumnSpan(Me))
                            End With
                        Else
                            .Location = Me.Location
                            .Size = Me.Size
                        End If
                        .Anchor = Me.Anchor : .Dock = Me.Dock
                        .Parent.Controls.SetChildIndex(chtGrid, .Parent.Controls.GetChildIndex(Me))
                        Me.Visible = False
                        ' HideChart reads Tag to find the grid to show again.
                        .Tag = Me
                        Dim ds As New List(Of System.Drawing.PointF)
                        ' Each point uses the row number as X and the current column's value as Y.
                        ' A selection spanning at least three rows limits the plot to those rows.
                        ' Otherwise every row from 1 down is plotted, so selecting rows 5 and 6
                        ' still plots the whole column.
                        Dim firstrow As Integer = 1
                        Dim lastrow As Integer = Me.Rows.Count - 1
                        With Me.Selection
                            If .r2 - .r1 > 1 Then
                                firstrow = .r1
                                lastrow = .r2
                            End If
                        End With
                        For icol As Integer = firstrow To lastrow
                            ' Cells that are not numbers become NaN points instead of zero.
                            ds.Add(New System.Drawing.PointF(icol, IIf(Not IsNumeric(Me.Item(icol, Me.Col)), Double.NaN, Val(Me.Item(icol, Me.Col)))))
                        Next
                        .ChartType = C1.Chart.ChartType.LineSymbols
                        .Header.Content = ""
                        Dim srs As New C1.Win.Chart.Series
                        srs.DataSource = ds
                        srs.BindingX = "X"
                        srs.Binding = "Y"
                        srs.SymbolMarker = C1.Chart.SymbolMarker.Box
                        srs.SymbolSize = 8
                        .Series.Add(srs)
                        .DataLabel.Content = "X={x}; Y={y}"
                        With .AxisX
                            .MajorTickMarks = C1.Chart.TickMark.Inside
                            .MinorTickMarks = C1.Chart.TickMark.Inside
                            ' Axis titles come from the header row, with line breaks replaced by
                            ' spaces. The X title is column 0's heading.
                            .Title = Me.Item(0, 0).ToString.Replace(vbLf, " ")
                            .AxisLine = True
                        End With
                        With .AxisY
                            .MajorTickMarks = C1.Chart.TickMark.Inside
                            .MinorTickMarks = C1.Chart.TickMark.Inside
                            .Title = Me.Item(0, Me.Col).ToString.Replace(vbLf, " ")
                            .AxisLine = True
                            .MajorGridStyle.LinePattern = C1.Chart.LinePatternEnum.Solid
                        End With
                        SetAxisLimits(chtGrid, False)
                        .Visible = True
                    End With
                End If
            End With
            Cursor.Current = Cursors.Default
            RaiseEvent AfterContextMenu(Me, cmArgs)
            cmArgs = Nothing
        Catch ex As Exception : ErrorMsg("", ex) : End Try
    End Sub
    <System.Diagnostics.DebuggerStepThrough()>
    Public Sub SetupChartContextMenu(ByVal cht As FlexChart, ByVal IsFgChart As Boolean, Optional ByVal ShowMoveItem As Boolean = False)
        Me.ContextMenuCht = New System.Windows.Forms.ContextMenuStrip
        mnuChtReturn = New ToolStripMenuItem("&Return to Spreadsheet")
        mnuChtSep = New ToolStripSeparator
        mnuChtCopy = New ToolStripMenuItem("&Copy")
        mnuChtExcel = New ToolStripMenuItem("Export to &Excel...")
        mnuChtPrint = New ToolStripMenuItem("&Print...")
        mnuChtMove = New ToolStripMenuItem("&Move Data Point...")
        If IsFgChart Then
            ContextMenuCht.Items.AddRange(New ToolStripItem() {Me.mnuChtReturn, Me.mnuChtSep, Me.mnuChtCopy, Me.mnuChtExcel, Me.mnuChtPrint})
            mnuChtReturn.Font = New Font(mnuChtReturn.Font, FontStyle.Bold)
        Else
            If ShowMoveItem Then
                ContextMenuCht.Items.AddRange(New ToolStripItem() {Me.mnuChtCopy, Me.mnuChtExcel, Me.mnuChtPrint, Me.mnuChtSep, Me.mnuChtMove})
            Else
                ContextMenuCht.Items.AddRange(New ToolStripItem() {Me.mnuChtCopy, Me.mnuChtExcel, Me.mnuChtPrint})
            End If
            mnuChtCopy.Font = New Font(mnuChtCopy.Font, FontStyle.Bold)
        End If
        cht.ContextMenuStrip = Me.ContextMenuCht
    End Sub

    ''' <summary>
    ''' Dispatches on the menu text after removing '&amp;' and '...', the same way as the grid menu.
    ''' The chart comes from the menu's SourceControl, so one handler serves whichever chart was
    ''' right-clicked.
    ''' </summary>
    Private Sub mnu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChtCopy.Click, mnuChtMove.Click, mnuChtPrint.Click, mnuChtReturn.Click, mnuChtExcel.Click
        Dim sMenuItem As String
        sMenuItem = CType(sender, ToolStripMenuItem).Text
        sMenuItem = sMenuItem.Replace("&", "")
        sMenuItem = sMenuItem.Replace("...", "")
        Dim cht As FlexChart = ContextMenuCht.SourceControl
        If sMenuItem Like "Copy*" Then
            Clipboard.SetDataObject("")
            ' The plot line pattern is switched to DashDotDot for the image and restored
            ' afterwards. PrintChart does the same.
            Dim svPatt As C1.Chart.LinePatternEnum = cht.PlotStyle.LinePattern
            cht.PlotStyle.LinePattern = C1.Chart.LinePatternEnum.DashDotDot
            cht.SaveImage()
            cht.SaveImage()
            cht.PlotStyle.LinePattern = svPatt
        ElseIf sMenuItem Like "*Excel*" Then
            Dim SFD As New SaveFileDialog
            With SFD
                .DefaultExt = "XLSX"
                .Filter = "Excel Files (*.xlsx)|*.xlsx"
                .AddExtension = True
                .ValidateNames = True
                .OverwritePrompt = False
                If .ShowDialog = DialogResult.OK Then
                    FixFilename(.FileName)
                    ' An existing file is removed only after the user agrees. clsExcel then
                    ' exports the chart at FontScaleFactor, saves it and closes it.
                    If Dir(.FileName) <> "" Then
                        If MessageBox.Show(.FileName & " already exists." & vbCr & "Replace existing file?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub
                        Kill(.FileName)
                    End If
                    Dim xl As New clsExcel
                    xl.ExportC1Chart(DirectCast(Me.ContextMenuCht.SourceControl, FlexChart), FontScaleFactor, "", Nothing)
                    xl.Save(.FileName)
                    xl.Close()
                End If
            End With
        ElseIf sMenuItem = "Print" Then
            PrintChart(Me.ContextMenuCht.SourceControl, True)
        ElseIf sMenuItem Like "*Spreadsheet*" Then
            ' Return to Spreadsheet removes the chart and shows the grid again.
            HideChart()
        ElseIf sMenuItem Like "*Move*" Then
        End If
        cht = Nothing
    End Sub
    ''' <summary>
    ''' Does nothing when no chart is shown, so it can be called before any rebuild. Otherwise it
    ''' shows and focuses the grid kept in the chart's Tag, then disposes the chart and clears the
    ''' field, so a later Graph starts fresh.
    ''' </summary>
    Public Sub HideChart()
        If Not chtGrid Is Nothing Then
            chtGrid.Visible = False
            With CType(chtGrid.Tag, C1FlexGrid)
                .Visible = True
                .Select()
            End With
            chtGrid.Dispose() : chtGrid = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Stores the chart in the cht field before the document prints, because pd_PrintChart reads it
    ''' from there. Each call creates a new PrintDocument with its own handler. The preview dialog
    ''' is shown again each time it returns Retry.
    ''' </summary>
    Public Sub PrintChart(ByVal ThisCht As FlexChart, ByVal ShowPreview As Boolean)
        Dim pd As PrintDocument

        pd = New PrintDocument
        AddHandler pd.PrintPage, AddressOf Me.pd_PrintChart
        cht = ThisCht
        pd.DefaultPageSettings = PageSettings
        pd.PrinterSettings = PrinterSettings
        If ShowPreview Then
            Dim PPV As New MyPrintPreviewDialog
            PPV.Document = pd
            Do While PPV.ShowDialog = DialogResult.Retry
            Loop
            PPV = Nothing
        Else
            pd.Print()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub pd_PrintChart(ByVal sender As System.Object, ByVal ev As PrintPageEventArgs)
        ' Print the chart scaled to fit on the page.
        Dim PageEv As PrintPageEventArgs = ev, bmp As Bitmap = Nothing
        ' ev is replaced by what PagePicture returns. The original args stay in PageEv, and both
        ' are passed to PrintPagePicture at the end.
        ev = PagePicture(PageEv, bmp)
        Dim PrintBounds As Rectangle
        Dim r As Rectangle = ev.MarginBounds

        Dim chart_aspect As Double = cht.Width / cht.Height
        Dim paper_aspect As Double = r.Width / r.Height
        ' Fits the chart inside the margins while keeping its shape. For example, an 800×400 chart
        ' (aspect 2) on 600×800 margins (aspect 0.75) takes the full 600 width and 800/2×0.75 =
        ' 300 height, moved down (800−300)/2 = 250 to centre it.
        If chart_aspect > paper_aspect Then
            ' The chart is wider than the page proportionately.
            ' Use the full page width.
            Dim height As Double = r.Height / chart_aspect * paper_aspect
            Dim y As Double = r.Y + (r.Height - height) / 2
            PrintBounds = New Rectangle(r.X, CInt(y), r.Width, CInt(height))
        Else
            ' The chart is taller than the page proportionately.
            ' Use the full page height.
            Dim width As Double = r.Width * chart_aspect / paper_aspect
            Dim X As Double = r.X + (r.Width - width) / 2
            PrintBounds = New Rectangle(CInt(X), r.Y, CInt(width), r.Height)
        End If
        Dim fnt As Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        Dim Br As Brush = Brushes.Black
        ' Prints the file name top-left and the project name top-right just above the margin, then
        ' the current time bottom-left and "Page 1 of 1" bottom-right just below it.
        Dim TxtToPrint As String = FileName
        Dim TxtSize As SizeF = ev.Graphics.MeasureString(TxtToPrint, fnt)
        ev.Graphics.DrawString(TxtToPrint, fnt, Br, CSng(r.Left), r.Top - TxtSize.Height)
        TxtToPrint = ThisProject.ProjectData.Name
        TxtSize = ev.Graphics.MeasureString(TxtToPrint, fnt)
        ev.Graphics.DrawString(TxtToPrint, fnt, Br, r.Right - TxtSize.Width, r.Top - TxtSize.Height)
        TxtToPrint = Date.Now
        TxtSize = ev.Graphics.MeasureString(TxtToPrint, fnt)
        ev.Graphics.DrawString(TxtToPrint, fnt, Br, CSng(r.Left), CSng(r.Bottom))
        TxtToPrint = "Page 1 of 1"
        TxtSize = ev.Graphics.MeasureString(TxtToPrint, fnt)
        ev.Graphics.DrawString(TxtToPrint, fnt, Br, r.Right - TxtSize.Width, CSng(r.Bottom))
        Dim svPatt As C1.Chart.LinePatternEnum = cht.PlotStyle.LinePattern
        cht.PlotStyle.LinePattern = C1.Chart.LinePatternEnum.DashDotDot
        cht.DrawChart(ev.Graphics, PrintBounds.Location, PrintBounds.Size)
        cht.PlotStyle.LinePattern = svPatt
        ' The chart always fits on one page, so printing ends after this page.
        ev.HasMorePages = False
        PrintPagePicture(PageEv, ev, bmp)
    End Sub

    ''' <summary>
    ''' When the menu opens, every item that changes cells or rows is shown only if the grid allows
    ''' editing. Copy, Find, Find Next, Select All, Print, Excel and Graph stay visible on a
    ''' read-only grid.
    ''' </summary>
    Private Sub ContextMenuFG_Popup(sender As Object, e As EventArgs) Handles ContextMenuFG.Opening
        Me.mnuFGAdd.Visible = Me.AllowEditing
        Me.mnuFGAppend.Visible = Me.AllowEditing
        Me.mnuFGCut.Visible = Me.AllowEditing
        Me.mnuFGDelete.Visible = Me.AllowEditing
        Me.mnuFGDeleteRows.Visible = Me.AllowEditing
        Me.mnuFGFill.Visible = Me.AllowEditing
        Me.mnuFGInsert.Visible = Me.AllowEditing
        Me.mnuFGMultiply.Visible = Me.AllowEditing
        Me.mnuFGPaste.Visible = Me.AllowEditing
        Me.mnuFGReplace.Visible = Me.AllowEditing
        Me.mnuFGSort.Visible = Me.AllowEditing
        Me.mnuFGSeries.Visible = Me.AllowEditing
        Me.mnuSep12.Visible = Me.AllowEditing
    End Sub
End Class
