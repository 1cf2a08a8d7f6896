' Custom painting and custom summaries for the fGrid view. The cell handler draws the "Index"
' column with coloured markers and icons taken from row flags, fills a set of control columns with
' their own background and a left border line, draws a status icon in "IsDelete", and repaints
' selected "IsDel" rows when TypeReduce is 2. The footer handler paints each summary cell with a
' vertical gradient and, for one reattestation type, overlays a caption whose width depends on the
' visible control columns. Group rows are drawn by CDisplayedSummaryIntoRow. The summary handler
' accumulates into the class field sumfield across the Start, Calculate and Finalize stages, so
' these stages must not interleave between summary items.
Imports PlanDataSet = SOLBEFEN.dsSOLBEFEN
Imports SOLBEFEN
Partial Public Class CGDReduceNew

    ''' <summary>
    ''' Shared font, so painting an Index cell does not create a new Font each time.
    ''' </summary>
    Private Shared ReadOnly IndexCellFont As New Font("Tahoma", 7)

    ''' <summary>
    ''' The blocks below test independently, so a later block can paint over an earlier one in the
    ''' same cell; any block that sets e.Handled stops the grid's default drawing.
    ''' </summary>
    Private Sub fGrid_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles fGrid.CustomDrawCell
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim row As DataRow = view.GetDataRow(e.RowHandle)
        Dim DS As PlanDataSet = fRUP.PlanDS
        Dim FieldOnline As String = "UseOnlineCourse"

        'Обделяем знаком плюсика мастер строчку создателя(нельзя отключить другим способом)
        If e.Column.VisibleIndex = 0 And view.IsMasterRowEmpty(e.RowHandle) Then
            ' An empty rectangle removes the expand button for master rows whose detail is empty,
            ' but only in the first visible column.
            CType(e.Cell, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo).CellButtonRect = System.Drawing.Rectangle.Empty
        End If
        'Первая колонка
        If e.Column.FieldName = "Index" Then
            Dim r As Rectangle = e.Bounds
            r.Inflate(1, 1)
            ' The highlight needs both a selected row and this view being the focused view, so a
            ' selected row in an unfocused detail view keeps its normal background.
            If view.IsRowSelected(e.RowHandle) And view.Equals(view.GridControl.FocusedView) Then
                r.Inflate(-1, -1)
                e.Graphics.FillRectangle(If(view.IsRowSelected(e.RowHandle), Brushes.MistyRose, Brushes.MintCream), r)
            End If
            ' Default text area, 1 px in from each side; the flag blocks below replace it when
            ' they move the text.
            r = e.Bounds
            r.Inflate(-1, 0)
            e.Appearance.Font = IndexCellFont
            e.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near

            'Признак Дискриминации
            If CBool(row("IsDiff")) Then
                ' Turquoise fill with a 3x3 crimson square at the cell's top left corner, x+1 and
                ' y+1.
                r = e.Bounds
                r.Inflate(-1, -1)
                e.Graphics.FillRectangle(Brushes.Turquoise, r)
                Dim r_ As System.Drawing.Rectangle = e.Bounds
                r_.Inflate(-1, -1)
                r_.Width = 3
                r_.Height = 3
                e.Graphics.FillRectangle(Brushes.Crimson, r_)
                r = e.Bounds
                ' Text moves 5 px in from both sides, so a 60 px cell gets a 50 px text area
                ' starting at x+5.
                r.Inflate(-5, 0)
            End If

            'Признак Не учитывать в контроле и не входит основной план
            Dim drrr = DS.ПланыСтроки.FindByКод(If(fRUP.TypeReduce = 2, row("IDDisc"), row("ID")))
            If drrr IsNot Nothing AndAlso (GetValueIsDBNull(drrr("НеСчитатьКонтроль"))) Then
                r = e.Bounds
                ' With IsDiff also set, the green fill is 10 px in from each side, so a turquoise
                ' strip stays visible on the left and right.
                If CBool(row("IsDiff")) Then r.Inflate(-10, -1) Else r.Inflate(-1, -1)
                e.Graphics.FillRectangle(Brushes.LimeGreen, r)
                Dim r_ As System.Drawing.Rectangle = e.Bounds
                ' Inflate(-1, -6) puts the blue 3x3 square at y+6, below the crimson one at y+1.
                r_.Inflate(-1, -6)
                r_.Width = 3
                r_.Height = 3
                e.Graphics.FillRectangle(Brushes.Blue, r_)
                r = e.Bounds
                r.Inflate(-5, 0)
            End If
            'Признак переноса
            If CBool(GetValueIsDBNull(row("Adaptation"))) Then
                r = e.Bounds
                ' The vertical inflate of -(height \ 2) + 5 centres a 10 px icon: a 20 px row
                ' gives -5, so the icon covers y+5 to y+15.
                r.Inflate(-1, (r.Height * (-1)) \ 2 + 5)
                r.Height = 10
                r.Width = 10
                e.Graphics.DrawImageUnscaled(PDes.Form.ImageList1.Images(3), r)
                r = e.Bounds
                ' Inflate(-12, 0) moves the left edge to x+12, clear of the icon; resetting the
                ' width to full width minus 12 makes the text reach the right edge again.
                r.Inflate(-12, 0)
                r.Width = e.Bounds.Width - 12
                ' When the online flag is also set, the online block draws the text, so it is
                ' drawn only once.
                If Not CBool(GetValueIsDBNull(row(FieldOnline))) Then
                    e.Appearance.DrawString(e.Cache, e.DisplayText, r)
                End If
                e.Handled = True
            End If
            'Призак ОнлайнКурса
            If CBool(GetValueIsDBNull(row(FieldOnline))) Then
                r = e.Bounds
                ' With Adaptation the online icon sits at x+11, to the right of the transfer icon
                ' at x+1. The +4 offset puts it 1 px lower: a 20 px row gives y+6.
                r.Inflate(If(CBool(GetValueIsDBNull(row("Adaptation"))), -11, -1), (r.Height * (-1)) \ 2 + 4)
                r.Height = 10
                r.Width = 10
                e.Graphics.DrawImageUnscaled(PDes.Form.ImageList1.Images(8), r)
                r = e.Bounds
                r.Inflate(If(CBool(GetValueIsDBNull(row("Adaptation"))), -23, -12), 0)
                ' The text starts after one icon (12 px) or two (23 px) and runs to the right
                ' edge.
                r.Width = e.Bounds.Width - If(CBool(GetValueIsDBNull(row("Adaptation"))), 23, 12)
                e.Appearance.DrawString(e.Cache, e.DisplayText, r)
                e.Handled = True
            End If
            ' With neither icon, the text uses the last r set above: 5 px in after the IsDiff or
            ' green marker, otherwise 1 px in.
            If Not CBool(GetValueIsDBNull(row("Adaptation"))) AndAlso Not CBool(GetValueIsDBNull(row(FieldOnline))) Then
                e.Appearance.DrawString(e.Cache, e.DisplayText, r)
            End If
            e.Handled = True
        End If

        'Зеленый для колонки с операцией ,ПРовер или Факт
        If e.Column.FieldName = "ZETExp" Or e.Column.FieldName = "PzType" Or e.Column.FieldName = "ZETPereatt" Or e.Column.FieldName = FirstControlColVisible Or e.Column.FieldName = "ControlType" Or e.Column.FieldName = "PzTypeControl" _
            Or e.Column.FieldName = "PzOcenka" Then
            Dim r As Rectangle = e.Bounds
            r.Inflate(1, 1)
            e.Appearance.FillRectangle(e.Cache, r)

            e.Graphics.DrawLine(Pens.Black, e.Bounds.Left - 1, e.Bounds.Top - 1, e.Bounds.Left - 1, e.Bounds.Bottom + 1)
            e.Appearance.DrawString(e.Cache, e.DisplayText, e.Bounds)
            e.Handled = True
        End If

        'Если запись удаляется но по ней идет пересчет
        If e.Column.FieldName = "IsDelete" And Not IsDBNull(row("PzType")) Then
            'Статус удаленной записи
            e.Graphics.FillRectangle(New SolidBrush(Color.FromArgb(255, 255, 255, 243)),
                                      e.Bounds)
            ' A 12x12 icon at a third of the width minus 2 and centred vertically; a 36x24 cell
            ' puts it at x+10, y+6.
            e.Graphics.DrawImage(My.Resources.clear_t,
                                  New Rectangle(CInt(e.Bounds.X + e.Bounds.Width / 3 - 2), CInt(e.Bounds.Y + e.Bounds.Height / 2 - 6), 12, 12))
            e.Handled = True
        End If
        'Первая попавшася запись должна быть выделена в РУП
        If fRUP.TypeReduce = 2 AndAlso (view.IsRowSelected(e.RowHandle) And view.Equals(view.GridControl.FocusedView) And row("IsDel")) Then
            ' This block runs last, so for such rows it paints over the output of earlier blocks
            ' in any column.
            Dim r As Rectangle = e.Bounds
            r.Inflate(-1, -1)
            e.Graphics.FillRectangle(Brushes.MistyRose, r)
            e.Appearance.DrawString(e.Cache, e.DisplayText, r)
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' All footer text is centred vertically and horizontally, except the "Name" column, which
    ''' aligns to the left.
    ''' </summary>
    Private Sub fGrid_CustomDrawFooterCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.FooterCellCustomDrawEventArgs) Handles fGrid.CustomDrawFooterCell
        Dim r As Rectangle = e.Bounds
        e.Info.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        e.Info.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center

        If e.Column.FieldName = "Name" Then
            e.Info.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        End If
        e.Info.Appearance.BackColor = cColorGroupRow
        e.Info.Appearance.BackColor2 = cColorGroupRow2
        e.Info.Appearance.GradientMode = Drawing2D.LinearGradientMode.Vertical
        If e.Info.SummaryItem.FieldName = "KontRItogo" Then
            ' Both gradient colours are equal here, so the KontRItogo footer gets a flat fill.
            e.Info.Appearance.BackColor = cPaleGreen
            e.Info.Appearance.BackColor2 = cPaleGreen
        End If
        ' The order matters: the background is drawn first, then the DarkGray border, then the
        ' text on top.
        e.Info.BackAppearance.DrawBackground(e.Cache, r)

        ControlPaint.DrawBorder(e.Graphics, r, Color.DarkGray, ButtonBorderStyle.Solid)
        e.Appearance.DrawString(e.Cache, e.Info.DisplayText, e.Bounds)

        '22.02.2016
        'Добавили вывод SUMMARY ПОле ИтогиКонтР что бы выводить конт.часы
        'для переаттестации
        If GetValueIsDBNull(fRUP.MyPlanRow("ТипПереаттестации")) = ReduceType.General And (e.Info.SummaryItem.FieldName = "ItogiKontR") Then
            'Ширина будет различаться
            Dim WidthFixed As Integer = 0
            ' Adds ClContrWidth for each control type whose "<ExtShortName>P" column under
            ' "CtrlPereattBand" is visible; three visible columns give 3 * ClContrWidth.
            For Each elctrWidth As CControlType In fRUP.ModulPlan.ParentPlan.ControlsColl
                Dim elColV As DevExpress.XtraGrid.Columns.GridColumn = Grid.Bands("PereattBand").Children("Ctrl" & "PereattBand").Columns(elctrWidth.ExtShortName & "P")
                'Если есть такая колонка в сетке и видима - считаем ширину по количеству контролей
                If elColV.Visible Then WidthFixed = WidthFixed + ClContrWidth
            Next
            'Делаем отрисовку на ячейке - пустая ячейка на колонке ИтогиКонтР
            e.Appearance.FillRectangle(e.Cache, New System.Drawing.Rectangle(r.X, r.Y, WidthFixed, r.Height))
            ' The caption block starts at the footer cell's left edge and is WidthFixed wide, so
            ' it can be wider or narrower than the cell.
            ControlPaint.DrawBorder(e.Graphics, New System.Drawing.Rectangle(r.X, r.Y, WidthFixed, r.Height), Color.DarkGray, ButtonBorderStyle.Solid)
            'Выводим сверху контрольные часы выделенные в summary row
            e.Appearance.DrawString(e.Cache, ", " & "из них конт. часов", New System.Drawing.Rectangle(r.X, r.Y, WidthFixed, r.Height))
        End If
        ' Always handled, so the grid never paints its own footer cells.
        e.Handled = True
    End Sub
    Private Sub fGrid_CustomDrawGroupRow(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs) Handles fGrid.CustomDrawGroupRow
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim summarySlider As New CDisplayedSummaryIntoRow()
        Dim summaryItems As ArrayList = summarySlider.ExtractSummaryItems(view)
        ' With no summary items, the grid draws the group row as usual.
        If summaryItems.Count = 0 Then
            Exit Sub
        End If
        summarySlider.DrawBackground(e, view)
        summarySlider.DrawSummaryValues(e, view, summaryItems, PDes)
        e.Handled = True
    End Sub

    Private Sub fGrid_CustomSummaryCalculate(ByVal sender As Object, ByVal e As DevExpress.Data.CustomSummaryEventArgs) Handles fGrid.CustomSummaryCalculate
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim FocusedComment As DevExpress.XtraGrid.Columns.GridColumn = CType(view.GridControl.FocusedView, DevExpress.XtraGrid.Views.Base.ColumnView).FocusedColumn
        Dim item As DevExpress.XtraGrid.GridSummaryItem = TryCast(e.Item, DevExpress.XtraGrid.GridSummaryItem)

        ' Rows with no data row are skipped at the Calculate stage.
        If e.SummaryProcess = DevExpress.Data.CustomSummaryProcess.Calculate AndAlso view.GetDataRow(e.RowHandle) Is Nothing Then Exit Sub
        ' Start resets the shared sumfield, so each item's Start, Calculate and Finalize sequence
        ' must complete before the next item starts.
        If e.SummaryProcess = DevExpress.Data.CustomSummaryProcess.Start Then
            sumfield = 0
            Exit Sub
        End If
        If e.SummaryProcess = DevExpress.Data.CustomSummaryProcess.Calculate Then
            Dim cond As Boolean = False
            Dim pBlock = fRUP.PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(view.GetDataRow(e.RowHandle)("IDBlock")))
            ' A row counts only when IsSelect is true and its IDProfil equals the plan's
            ' КодАктивногоООП or КодООП.
            cond = CBool(view.GetDataRow(e.RowHandle)("IsSelect")) And (GetValueIsDBNull(view.GetDataRow(e.RowHandle)("IDProfil")) = GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП")) Or GetValueIsDBNull(view.GetDataRow(e.RowHandle)("IDProfil")) = GetValueIsDBNull(fRUP.MyPlanRow("КодООП"))) And (InStr(item.FieldName, "ZET") = 0 Or Not (e.IsTotalSummary) Or (InStr(item.FieldName, "ZET") > 0 And e.IsTotalSummary))
            If cond AndAlso fRUP.EduSPO3p Then
                ' Under EduSPO3p, POD rows count only when YPrWithTO is set and TypePr equals
                ' CNs.Предметы; all other object types pass.
                cond = CBool(view.GetDataRow(e.RowHandle)("TypeObject") <> TypeObject.POD OrElse
                           fRUP.YPrWithTO AndAlso GetValueIsDBNull(view.GetDataRow(e.RowHandle)("TypePr")) = CNs.Предметы)
            End If
            ' Rows in a block marked Факультативы count in group summaries only, never in totals.
            If (pBlock IsNot Nothing) Then cond = cond And (Not (pBlock.Факультативы) Or pBlock.Факультативы And e.IsGroupSummary)
            'ФИКС 20.02.2019 Если ОУП + Перезачет то не надо суммировать контрол часы для РУП, если это не первая дисциплина ОУП
            If fRUP.TypeReduce = 2 Then cond = cond And GetValueIsDBNull(view.GetDataRow(e.RowHandle)("Number")) = 1
            ' DBNull values are skipped and the rest are added as Single; values 2, 3.5 and DBNull
            ' give 5.5.
            If cond AndAlso Not (IsDBNull(e.FieldValue)) And Not (e.TotalValueReady) Then
                sumfield += Convert.ToSingle(e.FieldValue)
            End If
        End If
        If e.SummaryProcess = DevExpress.Data.CustomSummaryProcess.Finalize Then
            e.TotalValue = SetValueIsDBNull(sumfield)
            ' For KontRItogo the sum is replaced by the plan row's ИзученоКонтЧасов.
            If item.FieldName = "KontRItogo" Then e.TotalValue = SetValueIsDBNull(fRUP.MyPlanRow("ИзученоКонтЧасов"))
        End If
    End Sub
End Class
