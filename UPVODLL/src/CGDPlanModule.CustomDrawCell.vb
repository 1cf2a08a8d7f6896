' Custom cell painting for the main plan grid and its three child grids. Every cell goes through
' one handler that reads the grid row and, for the "Index" column, the matching ПланыСтроки row
' from fRUP.PlanDS. For the "Index" column it draws a background, shrinks the font to fit, and
' adds coloured bands, 3-pixel squares and icons for row flags. Other columns get a salmon error
' fill or vertical group separator lines, and session hour totals that do not match are shaded
' Tomato. Each branch that paints sets e.Handled so the grid skips its own drawing, and the
' visible-column helper functions decide which columns get separator lines.
Imports SOLBEFEN.Global
Imports System.Data.OleDb
Imports DevExpress.XtraPrinting
Imports FlexCell.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid
Imports System.Math
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraSpreadsheet
Imports FlexCell
Imports SOLBEFEN.dsSOLBEFEN
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraGrid.Columns


Partial Public Class CGDPlanModule

    Private Sub FGrid_CustomDrawCell(ByVal sender As Object, _
      ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) _
      Handles FMainGrid.CustomDrawCell, FGridChild1.CustomDrawCell, _
      FGridChild2.CustomDrawCell, FGridChild3.CustomDrawCell

        ' While the read-only flag is set, nothing is custom-painted and all four views use
        ' default drawing.
        If Constants.bReadOnlyMode = True Then
            Exit Sub
        End If

        ' The handler serves only GridView instances; gv is used below without a Nothing check.
        Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)

        ' GetDataRow gives Nothing for handles without a data row, such as group rows, so later
        ' steps test row before reading fields.
        Dim row As DataRow = gv.GetDataRow(e.RowHandle)
        Dim r As Rectangle = e.Bounds

        ' In the third child grid, the expand button is removed from empty master rows even in
        ' columns and rows that the next test excludes.
        If gv.Name = FGridChild3.Name Then
            If e.Column.VisibleIndex = 0 _
               And gv.IsMasterRowEmpty(e.RowHandle) Then _
               TryCast(e.Cell, GridCellInfo).CellButtonRect = Rectangle.Empty
        End If

        ' Cells in columns whose Tag equals HoursType.cEdizm, and cells with no data row, keep the
        ' default painting.
        If Not e.Column.Tag = HoursType.cEdizm _
           AndAlso Not row Is Nothing Then

            ' An empty CellButtonRect hides the master-detail expand button in the first visible
            ' column when the row has no detail rows.
            If e.Column.VisibleIndex = 0 _
               And gv.IsMasterRowEmpty(e.RowHandle) Then _
               TryCast(e.Cell, GridCellInfo).CellButtonRect = Rectangle.Empty

            Dim Str As String = "Index"

            If e.Column.FieldName = Str Then
                Dim BrushCells As System.Drawing.Brush
                ' A non-empty row in the Redact index view gets green, and the parity of the
                ' view's Tag picks the shade, so views with even and odd Tag differ. Any other row
                ' gets Gainsboro.
                If GetValueIsDBNull(fRUP.PlanParamRow("TypeViewIndex")) = Constants.TypeViewIndex.Redact _
                   And GetValueIsDBNull(row("IsNotEmpty")) Then
                    If gv.Tag Mod 2 = 0 Then
                        BrushCells = New SolidBrush(Constants.cPale2Green)
                    Else
                        BrushCells = New SolidBrush(Constants.cPaleGreen)
                    End If
                Else
                    BrushCells = System.Drawing.Brushes.Gainsboro
                End If
                r = e.Bounds
                ' Growing the rectangle by one pixel also paints over the grid lines around the
                ' cell.
                r.Inflate(1, 1)
                e.Graphics.FillRectangle(BrushCells, r)
                ' In the focused view, a selected row's inner area becomes MintCream, leaving a
                ' one-pixel edge in the base colour.
                If gv.IsRowSelected(e.RowHandle) And gv.Equals(gv.GridControl.FocusedView) Then
                    r.Inflate(-1, -1)
                    e.Graphics.FillRectangle(If(gv.IsRowSelected(e.RowHandle), _
                                          Brushes.MintCream, BrushCells), r)
                End If
                ' Only brushes made in this handler are disposed; the shared system Gainsboro
                ' brush must stay usable.
                If Not BrushCells Is System.Drawing.Brushes.Gainsboro Then BrushCells.Dispose()
                r = e.Bounds
                r.Inflate(-1, 0)
                e.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                ' The text is scaled by width ratio until it fits, or for at most 11 passes.
                ' Example: text 150 px wide in a 100 px column at size 9 gives size 6 on the first
                ' pass. Measuring and the final font both use Tahoma, whatever the original
                ' family.
                Dim sF As SizeF = TextRenderer.MeasureText(GetStrValueIsDBNull(row("Index")), e.Appearance.Font)
                If sF.Width > e.Column.Width Then
                    Dim FontSize As Single = e.Appearance.Font.Size
                    Dim i As Integer = 0
                    Do
                        FontSize = e.Column.Width / sF.Width * FontSize
                        Using measureFont As New Font("Tahoma", FontSize)
                            sF = TextRenderer.MeasureText(GetStrValueIsDBNull(row("Index")), _
                                                          measureFont)
                        End Using
                        i += 1
                    Loop While Not (sF.Width <= e.Column.Width Or i > 10)
                    e.Appearance.Font = New Font("Tahoma", FontSize)
                End If

                ' d counts the bands drawn so far. Each new band is inset 1+8*d pixels on both
                ' sides, so bands nest as 1, 9, 17 and 25 pixels. Their squares sit at vertical
                ' offsets 1, 7, 4 and 11, so several flags stay readable.
                Dim d As Integer = 0

                If CBool(row("IsDiff")) Then
                    r = e.Bounds
                    r.Inflate(-1, -1)
                    e.Graphics.FillRectangle(Brushes.Turquoise, r)
                    Dim rClip As Rectangle = e.Bounds
                    rClip.Inflate(-1, -1)
                    rClip.Width = 3
                    rClip.Height = 3
                    e.Graphics.FillRectangle(Brushes.Crimson, rClip)
                    ' After a band, r is the cell inset 5 pixels horizontally. If no icon branch
                    ' later resets it, the index text is drawn there.
                    r = e.Bounds
                    r.Inflate(-5, 0)
                    d += 1
                End If

                ' If no plan row matches the row's ID, no flag bands and no strikeout are applied.
                Dim rPS As ПланыСтрокиRow = fRUP.PlanDS.ПланыСтроки.FindByКод(CInt(row("ID")))

                If Not rPS Is Nothing Then
                    'контрольные не включаются в расчеты нагрузки(НеСчитатьКонтроль = True);
                    'конторльные не включаются в расчеты сумм часов контроля(NotCalcInSumKont = True)
                    If CBool(GetValueIsDBNull(rPS("НеСчитатьКонтроль"))) Then
                        r = e.Bounds
                        r.Inflate(-1 - 8 * d, -1)
                        e.Graphics.FillRectangle(Brushes.LimeGreen, r)
                        Dim rClip As Rectangle = e.Bounds
                        rClip.Inflate(-1, -7)
                        rClip.Width = 3
                        rClip.Height = 3
                        e.Graphics.FillRectangle(Brushes.Blue, rClip)
                        r = e.Bounds
                        r.Inflate(-5, 0)
                        d += 1
                    End If
                    ' This band depends on the plan-line flag and also on fRUP.asZaochF.
                    If CBool(GetValueIsDBNull(rPS("NotCalcInSumKont"))) AndAlso fRUP.asZaochF Then
                        r = e.Bounds
                        r.Inflate(-1 - 8 * d, -1)
                        e.Graphics.FillRectangle(Brushes.LimeGreen, r)
                        Dim rClip As Rectangle = e.Bounds
                        rClip.Inflate(-1, -4)
                        rClip.Width = 3
                        rClip.Height = 3
                        e.Graphics.FillRectangle(Brushes.Yellow, rClip)
                        r = e.Bounds
                        r.Inflate(-5, 0)
                        d += 1
                    End If
                    If fRUP.EduSPO_NPO Then
                        ' The Thistle band needs both column pairs to pass. A pair passes if its
                        ' base column is hidden, or if the base value is 0 and the variable value
                        ' is above 0. Example: VarMaxBase visible with 0 and VarMaxVar 36, and
                        ' VarAudBase hidden, draws the band.
                        If (If((ColumnsColl("VarMaxBase").IsVisible AndAlso GetValueIsDBNull(row("VarMaxBase")) = 0 AndAlso GetValueIsDBNull(row("VarMaxVar")) > 0), True, False) OrElse Not (ColumnsColl("VarMaxBase").IsVisible)) Then
                            If (If((ColumnsColl("VarAudBase").IsVisible AndAlso GetValueIsDBNull(row("VarAudBase")) = 0 AndAlso GetValueIsDBNull(row("VarAudVar")) > 0), True, False) OrElse Not (ColumnsColl("VarAudBase").IsVisible)) Then
                                r = e.Bounds
                                r.Inflate(-1 - 8 * d, -1)
                                e.Graphics.FillRectangle(Brushes.Thistle, r)
                                Dim rClip As Rectangle = e.Bounds
                                rClip.Inflate(-1, -11)
                                rClip.Width = 3
                                rClip.Height = 3
                                e.Graphics.FillRectangle(Brushes.DarkOrchid, rClip)
                                r = e.Bounds
                                r.Inflate(-5, 0)
                                d += 1
                            End If
                        End If
                    End If
                    ' Rows flagged NotCalcInNagr are struck through on screen; the font style is
                    ' left alone while printing.
                    If Not Constants.bPrintPlan Then _
                       e.Appearance.FontStyleDelta = If(GetValueIsDBNull(row("NotCalcInNagr")), FontStyle.Strikeout, FontStyle.Regular)
                End If

                If GetValueIsDBNull(row("Adaptation")) Then
                    r = e.Bounds
                    ' For a 20-pixel-high cell, Inflate(-1, -5) with height 10 places the 10x10
                    ' icon at rows 5 to 15, centred, one pixel from the left.
                    r.Inflate(-1, (-r.Height) \ 2 + 5)
                    r.Height = 10
                    r.Width = 10
                    e.Graphics.DrawImageUnscaled(PDes.Form.ImageList1.Images(3), r)
                    r = e.Bounds
                    r.Inflate(-12, 0)
                    r.Width = e.Bounds.Width - 12
                    ' When the online-course flag is set, the next branch draws the text, so it is
                    ' not drawn twice.
                    If Not GetValueIsDBNull(row("UseOnlineCourse")) Then
                        e.Appearance.DrawString(e.Cache, e.DisplayText, r)
                    End If
                    e.Handled = True
                End If

                'Electronic_distance_learning

                If GetValueIsDBNull(row("UseOnlineCourse")) Then
                    r = e.Bounds
                    ' If the adaptation icon is present, the online-course icon moves 10 pixels
                    ' right so the two sit side by side, and the text then starts 23 pixels in
                    ' instead of 12.
                    r.Inflate(If(GetValueIsDBNull(row("Adaptation")), -11, -1), (-r.Height) \ 2 + 4)
                    r.Height = 10
                    r.Width = 10
                    e.Graphics.DrawImageUnscaled(PDes.Form.ImageList1.Images(8), r)
                    r = e.Bounds
                    r.Inflate(If(GetValueIsDBNull(row("Adaptation")), -23, -12), 0)
                    r.Width = e.Bounds.Width - If(GetValueIsDBNull(row("Adaptation")), 23, 12)
                    e.Appearance.DrawString(e.Cache, e.DisplayText, r)
                    e.Handled = True
                End If

                ' With neither icon, text goes into the last r: inset 1 pixel (from the font step)
                ' or 5 pixels if any flag band was drawn.
                If Not GetValueIsDBNull(row("Adaptation")) AndAlso Not GetValueIsDBNull(row("UseOnlineCourse")) Then
                    e.Appearance.DrawString(e.Cache, e.DisplayText, r)
                End If
                ' Handled is always set for Index cells, so default drawing never paints over the
                ' fills.
                e.Handled = True

            End If
            ' In the Name column, a row flagged IsOrphoError is filled LightSalmon and drawn
            ' without wrapping, but only while Constants.AOC is on.
            If e.Column.FieldName = "Name" And row("IsOrphoError") And Constants.AOC Then
                r = e.Bounds
                e.Graphics.FillRectangle(Brushes.LightSalmon, r)
                e.Appearance.Options.UseTextOptions = True
                e.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
                e.Appearance.DrawString(e.Cache, e.DisplayText, e.Bounds)
                e.Handled = True
            End If

            ' InStr with an empty search string returns 1 and would match every column, so the
            ' session clause below also tests StrSesColVisible <> "".
            Dim StrSesColVisible As String = If(fRUP.CountS = 0, "", FirstHoursSesColVisible)
            ' AndAlso binds tighter than OrElse, so this is an OR of five cases. First: the first
            ' visible ZET or hours column, except HPlan, Inter and Dist columns, ZETFact, HinZET
            ' and ETFact. Then FirstItogHoursColVisible, Kaf and FirstControlColVisible. Last:
            ' matching session columns other than HPlan, Inter, Dist and PrPreparing.
            If Not FirstZETorHoursColVisible(False) = "" AndAlso CBool((InStr(e.Column.FieldName, FirstZETorHoursColVisible(False)))) AndAlso
                InStr(e.Column.FieldName, "HPlan") = 0 AndAlso InStr(e.Column.FieldName, "Inter") = 0 AndAlso
                InStr(e.Column.FieldName, "Dist") = 0 AndAlso _
                e.Column.FieldName <> "ZETFact" AndAlso
                e.Column.FieldName <> "HinZET" AndAlso
                e.Column.FieldName <> "ETFact" OrElse _
                e.Column.FieldName = FirstItogHoursColVisible OrElse
                e.Column.FieldName = "Kaf" OrElse
                e.Column.FieldName = FirstControlColVisible OrElse
                (InStr(e.Column.FieldName, StrSesColVisible) > 0 _
                      AndAlso StrSesColVisible <> "") AndAlso InStr(e.Column.FieldName, "HPlan") = 0 _
                      AndAlso InStr(e.Column.FieldName, "Inter") = 0 AndAlso
                      InStr(e.Column.FieldName, "Dist") = 0 AndAlso InStr(e.Column.FieldName, "PrPreparing") = 0 Then

                ' These columns start a group and get a thin black line one pixel left of the cell
                ' after the background is repainted.
                r = e.Bounds
                r.Inflate(1, 1)
                e.Appearance.FillRectangle(e.Cache, r)

                ' ZETExp, ZETPereatt, ZETOstIzuch and ZET_C columns are excluded because removing
                ' "ZET" from their names would leave text that CInt cannot convert.
                If fRUP.asZaochF AndAlso e.Column.FieldName.Contains("ZET") AndAlso Not e.Column.FieldName.Contains("ZET_C") AndAlso e.Column.FieldName <> "ZETExp" AndAlso e.Column.FieldName <> "ZETPereatt" AndAlso e.Column.FieldName <> "ZETOstIzuch" AndAlso CBool(Not row("IsPhizk")) AndAlso CBool(Not row("IsWithoutZET")) AndAlso CBool(row("TypeObject") <> TypeObject.WorkSession) AndAlso CBool(row("TypeObject") <> TypeObject.ExamSession) Then
                    Dim Hours As Single = 0
                    Dim FldName As Integer = CInt(Replace(e.Column.FieldName, "ZET", ""))
                    ' The block row for IDBlock must exist, because rC is read without a Nothing
                    ' check.
                    Dim rC As ПланыЦиклыRow = fRUP.PlanDS.ПланыЦиклы.FindByКод(CInt(row("IDBlock")))
                    If rC.ТипОбъекта <> TypeObject.WorkSession AndAlso rC.ТипОбъекта <> TypeObject.ExamSession AndAlso rC.ТипБлока <> TypeBlock.Dissertaciya Then
                        For i As Integer = 0 To fRUP.CountS - 1
                            ' Column ZETn is checked against its CountS session columns. Example:
                            ' CountS 2 and ZET3 sum ЧасовИтого_S5 and ЧасовИтого_S6. With CountI
                            ' 2, the sum is compared with ЧасовИтого6, and any difference shades
                            ' the cell Tomato.
                            Hours += GetValueIsDBNull(row("ЧасовИтого_S" & CInt(((FldName - 1) * fRUP.CountS) + i + 1)))
                        Next
                        If Hours <> GetValueIsDBNull(row("ЧасовИтого" & CInt(FldName * fRUP.CountI))) Then
                            e.Graphics.FillRectangle(Brushes.Tomato, r)
                        End If
                    End If
                ElseIf fRUP.asZaochF AndAlso fRUP.IsWithoutZE AndAlso e.Column.FieldName.Contains("ЧасовИтого") AndAlso Not e.Column.FieldName.Contains("ЧасовИтого_C") AndAlso Not e.Column.FieldName.Contains("ЧасовИтого_S") AndAlso CBool(row("TypeObject") <> TypeObject.WorkSession) AndAlso CBool(row("TypeObject") <> TypeObject.ExamSession) Then
                    Dim Hours As Single = 0
                    Dim FldName As Integer = CInt(Replace(e.Column.FieldName, "ЧасовИтого", ""))
                    Dim rC As ПланыЦиклыRow = fRUP.PlanDS.ПланыЦиклы.FindByКод(CInt(row("IDBlock")))
                    If rC.ТипОбъекта <> TypeObject.WorkSession AndAlso rC.ТипОбъекта <> TypeObject.ExamSession Then
                        ' Dissertation blocks are checked here only when fRUP.EduSPO_NPO is set;
                        ' the ZET branch never checks them.
                        If rC.ТипБлока <> TypeBlock.Dissertaciya OrElse fRUP.EduSPO_NPO Then
                            For i As Integer = 0 To fRUP.CountS - 1
                                Hours += GetValueIsDBNull(row("ЧасовИтого_S" & CInt(((FldName - 1) * fRUP.CountS) + i + 1)))
                            Next
                            ' Hours is a Single, and any difference from the cell value, even a
                            ' fractional one, shades it Tomato.
                            If Hours <> GetValueIsDBNull(row(e.Column.FieldName)) Then
                                e.Graphics.FillRectangle(Brushes.Tomato, r)
                            End If
                        End If
                    End If
                End If
                e.Graphics.DrawLine(Pens.Black, e.Bounds.Left - 1, e.Bounds.Top - 1, e.Bounds.Left - 1, e.Bounds.Bottom + 1)

                e.Appearance.DrawString(e.Cache, e.DisplayText, e.Bounds)
                e.Handled = True

            End If

            ' Precedence again: the bold line applies when IsWithoutZE holds and the column is
            ' ЧасовИтого* or HPlanItogo, or in every case for ЧасовИтого_S*, ZET* other than
            ' ZETFact, HinZET and HoursItogo.
            Dim boldLeftLine As Boolean = PlanMod.RUP.IsWithoutZE AndAlso (e.Column.FieldName.StartsWith("ЧасовИтого") OrElse
                                                                  e.Column.FieldName = "HPlanItogo") OrElse
                                                                  (e.Column.FieldName.StartsWith("ЧасовИтого_S") OrElse
                                                                  e.Column.FieldName.StartsWith("ZET") AndAlso e.Column.FieldName <> "ZETFact" OrElse
                                                                  e.Column.FieldName = "HinZET" OrElse e.Column.FieldName = "HoursItogo")
            ' These blocks do not exclude each other. A later matching block repaints the
            ' background and text over an earlier one, so the last match decides which border is
            ' left.
            If boldLeftLine Then
                r = e.Bounds
                r.Inflate(1, 1)
                e.Appearance.FillRectangle(e.Cache, r)
                ' The 2-pixel pen centred on the left edge covers one pixel each side of it.
                Using linePen As New Pen(System.Drawing.Color.Black, 2)
                    e.Graphics.DrawLine(linePen, e.Bounds.Left, e.Bounds.Top - 1, e.Bounds.Left, e.Bounds.Bottom + 1)
                End Using
                e.Appearance.DrawString(e.Cache, e.DisplayText, e.Bounds)
                e.Handled = True
            End If

            ' HinZET also matches the bold test, but this refill covers the bold line, so HinZET
            ' ends with the thin line.
            If e.Column.FieldName = "HinZET" OrElse e.Column.FieldName = "ETFact" Then
                r = e.Bounds
                r.Inflate(1, 1)
                e.Appearance.FillRectangle(e.Cache, r)
                e.Graphics.DrawLine(Pens.Black, e.Bounds.Left - 1, e.Bounds.Top - 1, e.Bounds.Left - 1, e.Bounds.Bottom + 1)
                e.Appearance.DrawString(e.Cache, e.DisplayText, e.Bounds)
                e.Handled = True
            End If

            ' With the Sokr setting on, the last visible total-hours column closes its group with
            ' a line on its right edge.
            If e.Column.FieldName = LastItogHoursColVisible And fRUP.Settings.Sokr Then
                r = e.Bounds
                r.Inflate(1, 1)
                e.Appearance.FillRectangle(e.Cache, r)
                e.Graphics.DrawLine(Pens.Black, e.Bounds.Right, e.Bounds.Top - 1, e.Bounds.Right, e.Bounds.Bottom + 1)
                e.Appearance.DrawString(e.Cache, e.DisplayText, e.Bounds)
                e.Handled = True
            End If

        End If
    End Sub

End Class
