' Paints the plan's schedule grids and keeps the practice hide/show toolbar in step with the main
' grid's selection. The print grid gets rotated header text in the old layout, and data cells of
' the print grid and the pivot table's name column get markers from cell tags and letter badges
' from "tdp" text codes. Each selection change in the main grid reads course, semester and week
' from a column tag, updates the course and semester combos, and rebuilds the toolbar from the
' selected cells and HideElementGYP records. ChangeHidePrDiffButtons and ChangeHidePrDiff both map
' a row offset inside a week to a day index with Step1 = 6 / CountD.
Imports UPVODLL.Main
Imports SOLBEFEN.MainModule


Imports FlexCell
Imports DevExpress.XtraEditors
Imports DevExpress.Export
Imports DevPrint = DevExpress.XtraPrinting
Imports DevPrinting = DevExpress.XtraPrinting
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraRichEdit

Imports DevExpress.XtraPrintingLinks
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Designer
Imports SOLBEFEN.DB

Partial Public Class CGDGyp

    ''' <summary>
    ''' Row indices of the schedule grid: the old layout has week numbers in row 2 and data from row
    ''' 3, the new layout has week numbers in row 8 and data from row 9.
    ''' </summary>
    Public Enum RowsC
        Month = 0
        Days = 1
        WNum = 2
        First = WNum + 1 'для неновых периодов обучения
        ''' <summary>
        ''' Chosen over WNum/First wherever myGYP.RUP.IsNewGYP is true, as in
        ''' fGridPrint_OwnerDrawCell.
        ''' </summary>
        WNumNew = 8
        FirstNew = WNumNew + 1
    End Enum

    Public Enum ColsC
        First = 1
        Last = 52
    End Enum

    Public Enum RowsSC
        Period = 2
        FirstDate = 3
        LastDate = 4
    End Enum

    ''' <summary>
    ''' Nine anchor points inside a cell for DrawStringDiffPr: the first letter is the horizontal
    ''' side (left, centre, right), the second the vertical one (top, centre, bottom).
    ''' </summary>
    Private Enum CoordPr
        LT = 0
        CT = 1
        RT = 2
        LC = 3
        CC = 4
        RC = 5
        LB = 6
        CB = 7
        RB = 8
    End Enum

    ''' <summary>
    ''' Draws the print grid: in the old layout it writes chosen header cells as vertical text, then
    ''' passes every cell below the first data row to the shared marker painter.
    ''' </summary>
    Private Sub fGridPrint_OwnerDrawCell(ByVal Sender As Object, ByVal e As FlexCell.Grid.OwnerDrawCellEventArgs) Handles fGridPrint.OwnerDrawCell
        With fGridPrint
            ' Row number relative to the print header block, so 0 and 1 are the first two rows
            ' under it.
            Dim r As Integer = e.Row - RowsC_PrintGYPHeaderSize  'r_p

            ' Only in the old layout: columns before 55 in header row 1, header row 0 when the
            ' cell below it is merged, and three fixed cells in grid row 25 are rotated.
            If (e.Col < 55 And (r = 1 Or (r = 0 AndAlso fGridPrint.Cell(1 + RowsC_PrintGYPHeaderSize, e.Col).MergeCell)) _
                 Or (e.Col = 56 And e.Row = 25) Or (e.Col = 60 And e.Row = 25) Or (e.Col = 66 And e.Row = 25)) _
                 And Not myGYP.RUP.IsNewGYP Then
                Dim MyStringFormat As New StringFormat()
                MyStringFormat.Alignment = StringAlignment.Center
                MyStringFormat.LineAlignment = StringAlignment.Center

                ' Moves the origin to the cell's bottom-left corner and turns 270 degrees, so text
                ' runs bottom-to-top; that is why the layout rectangle swaps height and width.
                e.Graphics.TranslateTransform(e.Bounds.Left, e.Bounds.Bottom)
                e.Graphics.RotateTransform(270)

                ' Scales the cell font by print zoom, e.g. a 10 pt font at Zoom 50 is drawn at 5
                ' pt.
                Dim f As Font = New Font(.Cell(e.Row, e.Col).Font.FontFamily, .Cell(e.Row, e.Col).Font.Size * .PageSetup.Zoom / 100, .Cell(e.Row, e.Col).Font.Style)
                e.Graphics.DrawString(.Cell(e.Row, e.Col).Text, f, Brushes.Black, _
                    New Rectangle(0, 0, e.Bounds.Height, e.Bounds.Width), MyStringFormat)
                f.Dispose()
                e.Graphics.ResetTransform()
                ' Stops the grid from also drawing the same text horizontally.
                e.Handled = True
            End If

            ' The header and week-number rows are excluded, so markers are drawn only on data
            ' rows.
            If e.Row > If(myGYP.RUP.IsNewGYP, RowsC.FirstNew, RowsC.First) Then
                CellTeoryWithDifPr_OwnerDrawCell(.Cell(e.Row, e.Col), e)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Pivot table painter: the name column gets the same markers as the schedule, and a day total
    ''' tagged "{&gt;366}" gets a salmon background.
    ''' </summary>
    Private Sub OwnerDrawCellPivotTable(ByVal Sender As Object, ByVal e As FlexCell.Grid.OwnerDrawCellEventArgs) Handles fGridPivotTbl.OwnerDrawCell
        If e.Col = ClPT_Name Then
            CellTeoryWithDifPr_OwnerDrawCell(fGridPivotTbl.Cell(e.Row, e.Col), e)
        End If
        If e.Row = RwPT_ItogoDays AndAlso fGridPivotTbl.Cell(e.Row, e.Col).Tag = "{>366}" Then
            Dim r As Rectangle = e.Bounds
            ' Shrinks the fill by one pixel on each side so the cell borders stay visible.
            r.Inflate(-1, -1)
            e.Graphics.FillRectangle(Brushes.Salmon, r)
        End If
    End Sub

    ''' <summary>
    ''' Shared cell painter: the Tag chooses a background marker (session hatching, student fill or
    ''' the resource image), and Text starting with "tdp" chooses the letter badges in the corners.
    ''' </summary>
    Private Sub CellTeoryWithDifPr_OwnerDrawCell(ByVal fCell As FlexCell.Cell, ByVal e As FlexCell.Grid.OwnerDrawCellEventArgs)
        If fCell.Tag > "" Then
            If fCell.Tag.Contains(";Ses") Then 'рисуем сессию SES, т.е. диагональные полоски, нарисуем что-нибудь типа: "##"
                Dim r As Rectangle = e.Bounds
                r.Inflate(-2, -2)
                ' Ten endpoints form five line segments, paired as (0,1), (2,3) … (8,9).
                Dim vPol(10) As Point
                Dim vH As Single = e.Bounds.Height, vW As Single = e.Bounds.Width
                Dim vX As Single = e.Bounds.X, vY As Single = e.Bounds.Y
                Dim p As New Pen(Color.DarkGray, 2)
                ' Each segment joins a point on the left or bottom edge to one on the top or right
                ' edge at thirds of the cell, e.g. for a 30×30 cell at (0,0) the first segment
                ' goes from (0,10) to (10,0).
                vPol(0) = New Point(vX, vY + 1 / 3 * vH)
                vPol(1) = New Point(vX + 1 / 3 * vW, vY)
                vPol(2) = New Point(vX, vY + 2 / 3 * vH)
                vPol(3) = New Point(vX + 2 / 3 * vW, vY)
                vPol(4) = New Point(vX, vY + vH)
                vPol(5) = New Point(vX + vW, vY)
                vPol(6) = New Point(vX + 1 / 3 * vW, vY + vH)
                vPol(7) = New Point(vX + vW, vY + 1 / 3 * vH)
                vPol(8) = New Point(vX + 2 / 3 * vW, vY + vH)
                vPol(9) = New Point(vX + vW, vY + 2 / 3 * vH)
                For i As Integer = 0 To 8 Step 2
                    e.Graphics.DrawLine(p, vPol(i), vPol(i + 1))
                Next
                p.Dispose()
            Else
                Dim r As Rectangle = e.Bounds
                r.Inflate(-2, -2)
                e.Graphics.FillRectangle(Brushes.Transparent, r)
            End If
            If Mid(fCell.Tag, 1, 1) = "s" Then   'рисуем множество точек, т.е. тот же гребень для студента
                Dim r As Rectangle = e.Bounds
                r.Inflate(-3, -3)
                e.Graphics.FillRectangle(Brushes.LightSteelBlue, r)
            End If
            ' A tag starting with "d" draws the image in a centred square.
            If Mid(fCell.Tag, 1, 1) = "d" Then   'рисуем эмблему ЭОР
                Dim r As Rectangle = e.Bounds
                ' A square of the shorter side is centred along the longer one, e.g. a 20×12 cell
                ' at X=0 gives X=20/2−12/2=4, a 12×12 square, then 8×8 after the 2-pixel inset.
                Dim vMinSide As Integer = Math.Min(r.Height, r.Width)
                Dim vX As Integer = r.X, vY As Integer = r.Y
                If r.Height > r.Width Then
                    vY = vY + r.Height / 2 - vMinSide / 2
                Else
                    vX = vX + r.Width / 2 - vMinSide / 2
                End If
                r.Width = vMinSide : r.Height = vMinSide
                r.X = vX : r.Y = vY
                r.Inflate(-2, -2)
                e.Graphics.DrawImage(My.Resources.elern2, r)
            End If
        End If
        ' Flags sit at fixed 1-based positions after "tdp": position 4 'Y', position 5 'P',
        ' position 6 'S' or 'N', position 7 'R' or 'D'; 'Y' and 'S' both use the top-left corner.
        If Mid(fCell.Text, 1, 3) = "tdp" Then
            If Mid(fCell.Text, 4, 1) = "Y" Then
                DrawStringDiffPr(e, "У", Brushes.DarkGreen, CoordPr.LT)
                ' Marking the event handled keeps the grid from printing the raw "tdp…" code as
                ' cell text.
                e.Handled = True
            End If
            If Mid(fCell.Text, 6, 1) = "S" Then
                DrawStringDiffPr(e, "С", Brushes.DarkGreen, CoordPr.LT)
                e.Handled = True
            End If
            If Mid(fCell.Text, 5, 1) = "P" Then
                DrawStringDiffPr(e, "П", Brushes.BlueViolet, CoordPr.RT)
                e.Handled = True
            End If
            If Mid(fCell.Text, 6, 1) = "N" Then
                DrawStringDiffPr(e, "Н", Brushes.Blue, CoordPr.LB)
                e.Handled = True
            End If
            If Mid(fCell.Text, 7, 1) = "R" Then
                DrawStringDiffPr(e, "Пд", Brushes.DarkMagenta, CoordPr.RB)
                e.Handled = True
            End If
            If Mid(fCell.Text, 7, 1) = "D" Then
                DrawStringDiffPr(e, "Д", Brushes.DarkMagenta, CoordPr.RB)
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws a short badge in one of the nine CoordPr positions of the cell with a tiny bold Tahoma
    ''' font.
    ''' </summary>
    Private Sub DrawStringDiffPr(ByVal e As FlexCell.Grid.OwnerDrawCellEventArgs, ByVal sym As String, ByVal brush As Brush, ByVal posit As CoordPr)
        Dim bIsSmallRowHeight As Boolean = (e.Bounds.Height < 15)
        ' Rows lower than 15 px use 3 pt; otherwise print uses 4 pt and screen 5 pt.
        Dim MyFont As New Font("Tahoma", If(bIsSmallRowHeight, 3, If(IsPrint, 4, 5)), FontStyle.Bold)
        Dim dxSym As Integer = 0, dySym As Integer = 0
        ' Estimated pixel width of the badge, used only to pull right- and centre-anchored text
        ' inward; the two-letter "Пд" gets more room.
        Dim sizeStr As Integer = If(bIsSmallRowHeight, If(sym = "Пд", 8, 5), If(sym = "Пд", If(IsPrint, 10, 12), If(IsPrint, 7, 8)))
        Dim MyStringFormat As New StringFormat()
        ' X is the text's left edge; the vertical anchor is set by LineAlignment, so Near hangs
        ' text below dySym, Center centres it on dySym, and Far puts it above dySym.
        Select Case posit
            Case CoordPr.LT
                dxSym = e.Bounds.Left
                dySym = e.Bounds.Top
                MyStringFormat.LineAlignment = StringAlignment.Near
            Case CoordPr.CT
                dxSym = e.Bounds.Left + e.Bounds.Width / 2 - sizeStr / 2
                dySym = e.Bounds.Top
                MyStringFormat.LineAlignment = StringAlignment.Near
            Case CoordPr.RT
                ' E.g. on screen in a tall row, "П" has sizeStr 8, so with Bounds.Right=100 it
                ' starts at x=92.
                dxSym = e.Bounds.Right - sizeStr
                dySym = e.Bounds.Top
                MyStringFormat.LineAlignment = StringAlignment.Near
            Case CoordPr.LC
                dxSym = e.Bounds.Left
                dySym = e.Bounds.Top + e.Bounds.Height / 2
                MyStringFormat.LineAlignment = StringAlignment.Center
            Case CoordPr.CC
                dxSym = e.Bounds.Left + e.Bounds.Width / 2 - sizeStr / 2
                dySym = e.Bounds.Top + e.Bounds.Height / 2
                MyStringFormat.LineAlignment = StringAlignment.Center
            Case CoordPr.RC
                dxSym = e.Bounds.Right - sizeStr
                dySym = e.Bounds.Top + e.Bounds.Height / 2
                MyStringFormat.LineAlignment = StringAlignment.Center
            Case CoordPr.LB
                dxSym = e.Bounds.Left
                dySym = e.Bounds.Bottom
                MyStringFormat.LineAlignment = StringAlignment.Far
            Case CoordPr.CB
                dxSym = e.Bounds.Left + e.Bounds.Width / 2 - sizeStr / 2
                dySym = e.Bounds.Bottom
                MyStringFormat.LineAlignment = StringAlignment.Far
            Case CoordPr.RB
                dxSym = e.Bounds.Right - sizeStr
                dySym = e.Bounds.Bottom
                MyStringFormat.LineAlignment = StringAlignment.Far
        End Select

        e.Graphics.DrawString(sym, MyFont, brush, dxSym, dySym, MyStringFormat)
        MyFont.Dispose()
        MyStringFormat.Dispose()
    End Sub

    ''' <summary>
    ''' Each time the main grid's selection moves, the course and semester combos show the selected
    ''' week's values and the hide/show buttons are rebuilt.
    ''' </summary>
    Private Sub fGrid_RowColChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.RowColChangeEventArgs) Handles fGrid.RowColChange
        Dim nC As Integer = 0, nI As Integer = 0
        GetSelWeekInfo(nC, nI)
        ' Values outside 1..CountC or 1..CountI, including 0 when no week was found, blank the
        ' combo.
        Form.cboCourse.Text = If(nC > 0 And nC <= CountC, nC, "")
        Form.cboNMestr.Text = If(nI > 0 And nI <= CountI, nI, "")
        ChangeHidePrDiffButtons()
    End Sub

    ''' <summary>
    ''' Reads course, semester and week index from the tag in the row under the course start, in the
    ''' first selected column; nC and nI are left unchanged when there is no column or tag.
    ''' </summary>
    Private Sub GetSelWeekInfo(ByRef nC As Integer, ByRef nI As Integer)
        Dim FirstARow As Integer = FirstActiveCRow()
        Dim vCRow As Integer = StartCourseRow(FirstARow)
        Dim vWeek As Integer = 0
        If fGrid.Selection.FirstCol <= 0 Then Exit Sub
        Dim c As String = fGrid.Cell(vCRow + 1, fGrid.Selection.FirstCol)?.Tag
        If c Is Nothing Then Exit Sub
        nC = GetCourseInTag(c) : nI = GetIMestrInTag(c)
        vWeek = GetWeekIndexInTag(c)
        Dim vWeekItem As CWeekItem = Nothing
        If nC >= 0 And nI > 0 Then
            Try
                vWeekItem = myGYP.Item(nC).Item(nI).Item(vWeek)
                ' If the selected row's offset has no day in this week, the week is treated as
                ' continuing into the next semester, and that semester's course and number are
                ' returned.
                If vWeekItem.Item(fGrid.Selection.FirstRow - vCRow) Is Nothing Then
                    nC = vWeekItem.ParentImestr.NextIMestr.ParentCourse.Num
                    nI = vWeekItem.ParentImestr.NextIMestr.Num
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' For every active course block and every selected column, collects the practice kinds that
    ''' appear in the selected cells (hideable) and the hidden kinds that still have hours
    ''' (showable), then chooses between a single button and a dropdown for each list.
    ''' </summary>
    Private Sub ChangeHidePrDiffButtons()
        Dim listOldHideDiffPr As New List(Of Integer)
        Dim listOldShowDiffPr As New List(Of Integer)
        Dim FirstARow As Integer = FirstActiveCRow()
        Dim LastARow As Integer = LastActiveCRow()
        For r As Integer = FirstARow To LastARow
            Dim vCRow As Integer = StartCourseRow(r)
            For cl As Integer = fGrid.Selection.FirstCol To fGrid.Selection.LastCol
                Dim vCourse As Integer, vImestr As Integer
                If cl = 0 Then Continue For
                ' In the new layout the selection's own first-row tag is preferred; otherwise the
                ' tag in the row under the course start is used, or an empty string if that cell
                ' is missing.
                Dim c As String = If(fGrid.Cell(fGrid.Selection.FirstRow, cl).Tag > "" And myGYP.RUP.IsNewGYP, fGrid.Cell(fGrid.Selection.FirstRow, cl).Tag,
                                     If(fGrid.Cell(vCRow + 1, cl) IsNot Nothing, fGrid.Cell(vCRow + 1, cl).Tag, ""))
                ' New layout with no tag yet: the first non-empty tag among the selected rows of
                ' this column is used.
                If myGYP.RUP.IsNewGYP AndAlso c = "" Then
                    For rr As Integer = fGrid.Selection.FirstRow To fGrid.Selection.LastRow
                        If fGrid.Cell(rr, cl).Tag > "" Then
                            c = fGrid.Cell(rr, cl).Tag : Exit For
                        End If
                    Next
                End If
                For rr As Integer = fGrid.Selection.FirstRow To fGrid.Selection.LastRow
                    Dim sTxt As String = fGrid.Cell(rr, cl).Text
                    ' Only "tdp" codes with fewer than four '-' characters are examined.
                    If Mid(sTxt, 1, 3) = "tdp" AndAlso sTxt.Length - Replace(sTxt, "-", "").Length < 4 Then
                        ' Flag letters map to practice kind ids: Y→6, P→7, N→8, S→22, R→72, and D
                        ' in position 7 or 8 →15; each id is added once.
                        If Mid(sTxt, 4, 1) = "Y" AndAlso Not listOldHideDiffPr.Contains(6) Then listOldHideDiffPr.Add(6)
                        If Mid(sTxt, 5, 1) = "P" AndAlso Not listOldHideDiffPr.Contains(7) Then listOldHideDiffPr.Add(7)
                        If Mid(sTxt, 6, 1) = "N" AndAlso Not listOldHideDiffPr.Contains(8) Then listOldHideDiffPr.Add(8)
                        If Mid(sTxt, 6, 1) = "S" AndAlso Not listOldHideDiffPr.Contains(22) Then listOldHideDiffPr.Add(22)
                        If Mid(sTxt, 7, 1) = "R" AndAlso Not listOldHideDiffPr.Contains(72) Then listOldHideDiffPr.Add(72)
                        If Mid(sTxt, 7, 1) = "D" OrElse Mid(sTxt, 8, 1) = "D" Then
                            If Not listOldHideDiffPr.Contains(15) Then listOldHideDiffPr.Add(15)  'К-в ЭОР
                        End If
                    End If
                Next
                vCourse = GetCourseInTag(c) : vImestr = GetIMestrInTag(c)
                If vCourse = 0 And vImestr = 0 Then Continue For
                Dim vWeek As Integer = GetWeekIndexInTag(c)
                Dim vWeekItem As CWeekItem = myGYP.Item(vCourse)(vImestr)(vWeek)
                ' Rows per day in a six-row week block; e.g. CountD=3 gives Step1=2 and CountD=6
                ' gives 1.
                Dim IndexBeg As Integer = 1, IndexEnd As Integer = vWeekItem.CountD, Step1 As Integer = 6 / vWeekItem.CountD
                ' In the first block the start day is rounded up, e.g. Step1=2 and offset 3 give
                ' 3\2+1=2; offset 0 gives 0, which is then raised to 1.
                If r = FirstARow Then IndexBeg = (fGrid.Selection.FirstRow - vCRow) \ Step1 + If((fGrid.Selection.FirstRow - vCRow) Mod Step1 > 0, 1, 0)
                If IndexBeg = 0 Then IndexBeg = 1
                ' In the last block the end day is rounded down, e.g. Step1=2 and offset 5 give 2.
                If r = LastARow Then IndexEnd = (fGrid.Selection.LastRow - vCRow) \ Step1
                If IndexBeg > 0 And IndexEnd > 0 Then
                    Dim vWeekLol As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow
                    Dim dm As SOLBEFEN.dsSOLBEFEN.HideElementGYPRow
                    For i As Integer = IndexBeg To IndexEnd
                        vWeekLol = myGYP.Item(vCourse).Item(vImestr).Item(vWeek).Item(i)
                        If vWeekLol IsNot Nothing Then
                            ' Hide records stored for this day cell, one per hidden practice kind.
                            Dim aRows = CType(myGYP.RUP.PlanDS.HideElementGYP.Select("IdCellGYP=" & vWeekLol.Код), SOLBEFEN.dsSOLBEFEN.HideElementGYPRow())
                            For Each dm In aRows
                                ' Hour rows still alive for this course and semester, with work
                                ' kind 1000, a positive quantity and an object among the plan rows
                                ' of this practice kind that are marked as dispersed practice.
                                Dim yA = From r1 As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In myGYP.RUP.PlanDS.ПланыНовыеЧасы
                                         Where r1.RowState <> DataRowState.Deleted AndAlso r1.Курс = vCourse AndAlso r1.Семестр = vImestr AndAlso r1.КодВидаРаботы = 1000 AndAlso Not r1.IsNull("Количество") AndAlso r1.Количество > 0 AndAlso
                                             myGYP.RUP.PlanDS.ПланыСтроки.Where(Function(obj) obj.RowState <> DataRowState.Deleted AndAlso Not obj.IsNull("ВидПрактики") AndAlso obj.ВидПрактики = dm.IdTypePr AndAlso Not obj.IsNull("РассредПрактика") AndAlso obj.РассредПрактика).Select(Function(obj) obj.Код).Contains(r1.КодОбъекта)
                                         Select r1.Код
                                If yA.Distinct.Count > 0 AndAlso Not listOldShowDiffPr.Contains(dm.IdTypePr) Then listOldShowDiffPr.Add(dm.IdTypePr)
                                ' A hide record whose practice kind no longer has such hours is
                                ' deleted here, so refreshing the buttons also changes PlanDS;
                                ' aRows is an array, so deleting inside the loop does not disturb
                                ' it.
                                If yA.Distinct.Count = 0 Then dm.Delete()
                            Next
                        End If
                    Next
                End If
            Next cl
        Next r
        ' The single hide button needs at least one dispersed-practice plan row and at most one
        ' hideable kind; with two or more the dropdown is shown instead.
        Form.tsbHideDifPr.Visible = myGYP.RUP.PlanDS.ПланыСтроки.Select("РассредПрактика=true").Count > 0 AndAlso listOldHideDiffPr.Count <= 1
        Form.tsddHideDiffPr.Visible = listOldHideDiffPr.Count > 1
        Form.tsddHideDiffPr.DropDownItems.Clear()
        If listOldHideDiffPr.Count > 1 Then
            For Each numTypePr As Integer In listOldHideDiffPr
                Dim tsLocalMenuItem = New ToolStripMenuItem
                With tsLocalMenuItem
                    ' The item text comes from the practice kind directory and is left empty when
                    ' the id is not found there; the id itself is kept in Tag for the click
                    ' handler.
                    .Name = "tsmiHideDiffPr" & numTypePr.ToString : .Text = myGYP.RUP.PlanDS.СправочникВидыПрактик.FindByКод(numTypePr)?.Наименование
                    .Tag = numTypePr : .CheckOnClick = True
                End With : AddHandler tsLocalMenuItem.Click, AddressOf tsmiHideDiffPrItem_Click
                Form.tsddHideDiffPr.DropDownItems.Add(tsLocalMenuItem)
            Next
        ElseIf listOldHideDiffPr.Count > 0 Then
            ' With exactly one kind, its id goes into the single button's Tag.
            Form.tsbHideDifPr.Tag = listOldHideDiffPr(0)
        End If
        ' Same rule for showing: the single button for zero or one showable kind, the dropdown for
        ' two or more.
        Form.tsbShowDifPr.Visible = myGYP.RUP.PlanDS.ПланыСтроки.Select("РассредПрактика=true").Count > 0 AndAlso listOldShowDiffPr.Count <= 1
        Form.tsddShowDifPr.Visible = listOldShowDiffPr.Count > 1
        Form.tsddShowDifPr.DropDownItems.Clear()
        If listOldShowDiffPr.Count > 1 Then
            For Each numTypePr As Integer In listOldShowDiffPr
                Dim tsLocalMenuItem = New ToolStripMenuItem
                With tsLocalMenuItem
                    .Name = "tsmiShowDiffPr" & numTypePr.ToString : .Text = myGYP.RUP.PlanDS.СправочникВидыПрактик.FindByКод(numTypePr)?.Наименование
                    .Tag = numTypePr : .CheckOnClick = True
                End With : AddHandler tsLocalMenuItem.Click, AddressOf tsmiShowDiffPrItem_Click
                Form.tsddShowDifPr.DropDownItems.Add(tsLocalMenuItem)
            Next
        ElseIf listOldShowDiffPr.Count > 0 Then
            Form.tsbShowDifPr.Tag = listOldShowDiffPr(0)
        End If
    End Sub

    ''' <summary>
    ''' Dropdown hide item: passes -2 and the practice kind id from the item's Tag to
    ''' InsertSymbolInCells.
    ''' </summary>
    Private Sub tsmiHideDiffPrItem_Click(sender As Object, e As EventArgs)
        Dim vTypePr As Integer = Int((TryCast(sender, ToolStripMenuItem).Tag))
        InsertSymbolInCells(-2, vTypePr)
    End Sub

    ''' <summary>
    ''' Dropdown show item: passes 2 and the practice kind id to InsertSymbolInCells.
    ''' </summary>
    Private Sub tsmiShowDiffPrItem_Click(sender As Object, e As EventArgs)
        Dim vTypePr As Integer = Int((TryCast(sender, ToolStripMenuItem).Tag))
        InsertSymbolInCells(2, vTypePr)
    End Sub

    ''' <summary>
    ''' Adds (hide) or removes (show) the HideElementGYP record of one practice kind for each day
    ''' cell covered by the selection; only the first active course block's start row is used.
    ''' </summary>
    Private Sub ChangeHidePrDiff(ByVal vTypePr As Integer, ByVal bHideDiffPr As Boolean)
        Dim FirstARow As Integer = FirstActiveCRow()
        Dim vCRow As Integer = StartCourseRow(FirstARow)
        Dim vWeek As Integer = 0, vCourse As Integer = 0, vImestr As Integer = 0
        If fGrid.Selection.FirstCol <= 0 Then Exit Sub
        Dim c As String = fGrid.Cell(vCRow + 1, fGrid.Selection.FirstCol)?.Tag
        If c Is Nothing Then Exit Sub
        vCourse = GetCourseInTag(c) : vImestr = GetIMestrInTag(c)
        ' Course, semester and week index are read from each column's own tag.
        For icl As Integer = fGrid.Selection.FirstCol To fGrid.Selection.LastCol
            c = fGrid.Cell(vCRow + 1, icl)?.Tag
            ' Columns after the first one without a tag are not processed.
            If c Is Nothing Then Exit For
            vCourse = GetCourseInTag(c) : vImestr = GetIMestrInTag(c)
            vWeek = GetWeekIndexInTag(c)
            Dim vWeekItem As CWeekItem = Nothing
            If vCourse >= 0 And vImestr > 0 Then
                ' A failure inside one column is caught; changes already made in that column stay,
                ' and its remaining rows are skipped.
                Try
                    vWeekItem = myGYP.Item(vCourse)(vImestr)(vWeek)
                    Dim Step1 As Integer = 6 / vWeekItem.CountD
                    For irw As Integer = fGrid.Selection.FirstRow To fGrid.Selection.LastRow
                        ' Offsets are rounded up to days, e.g. Step1=2: offsets 1–2 give day 1,
                        ' 3–4 day 2, 5–6 day 3.
                        Dim vIdx As Integer = (irw - vCRow) \ Step1 + If((irw - vCRow) Mod Step1 > 0, 1, 0)
                        If vWeekItem.Item(vIdx) Is Nothing Then Continue For
                        Dim ShawedPr() As SOLBEFEN.dsSOLBEFEN.HideElementGYPRow = myGYP.RUP.PlanDS.HideElementGYP.Select("IdCellGYP=" & vWeekItem.Item(vIdx).Код & " and IdTypePr=" & vTypePr)
                        If bHideDiffPr Then
                            ' A record is added only if none exists, so hiding twice leaves one
                            ' record per cell and kind.
                            If ShawedPr.Length = 0 Then
                                Dim dm As SOLBEFEN.dsSOLBEFEN.HideElementGYPRow = myGYP.RUP.PlanDS.HideElementGYP.NewHideElementGYPRow
                                dm.IdCellGYP = vWeekItem.Item(vIdx).Код
                                dm.IdTypePr = vTypePr
                                myGYP.RUP.PlanDS.HideElementGYP.AddHideElementGYPRow(dm)
                            End If
                        Else
                            ' Showing removes every matching record, not just one.
                            For Each dmd In ShawedPr
                                dmd.Delete()
                            Next
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
        Next icl
    End Sub

    ''' <summary>
    ''' The pivot table's student row title uses the plan's NameStud parameter for EduDPO plans when
    ''' it is non-empty, and "Обучающихся" otherwise.
    ''' </summary>
    Public Sub ChangeNameStud()
        fGridPivotTbl.Cell(RwPT_Stud1, ClPT_Name).Text = If(myGYP.RUP.EduDPO AndAlso GetStrValueIsDBNull(myGYP.RUP.PlanParamRow("NameStud")) <> "", myGYP.RUP.PlanParamRow.NameStud, "Обучающихся")
    End Sub
End Class
