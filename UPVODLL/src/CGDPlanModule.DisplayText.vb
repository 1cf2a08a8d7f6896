' Controls how the plan grid shows its group rows, its group-row cell text and its footer
' summaries, by handling the grid's custom-draw and display-text events. Group rows that have
' summaries are painted through CDisplayedSummaryIntoRow. Block-code columns in group rows are
' turned into identifier and cycle labels looked up in the plan's ПланыЦиклы table. Footer summary
' cells are drawn by hand into rectangles that may be wider than the cell or collapsed to nothing.
' Those rectangles depend on shared column counts, on CountSummary and on the plan flags in fRUP.
Imports System
Imports DevExpress.Utils
Imports System.Data
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Band
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraEditors
Imports SOLBEFEN.dsSOLBEFEN
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraPrinting
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports System.Windows.Forms
Imports DevExpress.XtraPrinting.Drawing

Partial Public Class CGDPlanModule

  ''' <summary>
  ''' Bold footer font, cached between footer draws and rebuilt only when the footer's font size
  ''' changes, so a new Font is not created for every cell.
  ''' </summary>
  Private fFooterBoldFont As Font

  Private Sub CustomDrawGroupRow(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs) Handles FMainGrid.CustomDrawGroupRow
    Dim aView As DevExpress.XtraGrid.Views.Grid.GridView
    aView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)

    ' A group row with blank text keeps the grid's default drawing.
    If aView.GetGroupRowDisplayText(e.RowHandle).Trim = "" Then
      Exit Sub
    End If

    Dim DrSum As New CDisplayedSummaryIntoRow()

    Dim itSumm As ArrayList = DrSum.ExtractSummaryItems(aView)

    ' With no summary items to show, the default drawing is also kept.
    If itSumm.Count = 0 Then
      Exit Sub
    End If

    DrSum.DrawBackground(e, aView)

    DrSum.DrawSummaryValues(e, aView, itSumm, PDes)

    ' Marking the event handled stops the grid from painting its own group row over the custom
    ' one.
    e.Handled = True
  End Sub

  Private Sub FMainGrid_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles FMainGrid.CustomColumnDisplayText
    ' Only group rows are relabelled; data rows keep their default text.
    If Not e.IsForGroupRow Then
      Exit Sub
    End If
    Dim aView As GridView = TryCast(sender, GridView)

    If e.Column.Name = "IDPPBlock" Or e.Column.Name = "IDParentBlk" Or e.Column.Name = "IDBlock" Or _
             e.Column.Name = "SIDPart" Then
      ' The first data row of the group supplies the parent and child block codes, which are
      ' compared below.
      Dim aRow As System.Data.DataRow = FMainGrid.GetDataRow(FMainGrid.GetDataRowHandleByGroupRowHandle(e.GroupRowHandle))
      If aRow Is Nothing Then
        Exit Sub
      End If
      'вывод пустых ячеек в групповых строках
      If (fRUP.EduSPO_NPO) AndAlso fRUP.OST < 4 AndAlso aView.Columns.Item("IDPPBlock").GroupIndex >= 0 Then
        If e.Column.Name = "IDParentBlk" Then
          If aRow.Item("IDBlock").ToString = aRow.Item("IDParentBlk").ToString AndAlso _
           aRow.Item("IDBlock").ToString = aRow.Item("IDPPBlock").ToString Then
            e.DisplayText = ""
            Exit Sub
          End If
        ElseIf e.Column.Name = "IDBlock" Then
          If aRow.Item("IDBlock").ToString = aRow.Item("IDParentBlk").ToString Then
            e.DisplayText = ""
            Exit Sub
          End If
        End If
      ElseIf (e.Column.Name = "IDParentBlk" AndAlso aRow.Item("IDParentBlk").ToString = aRow.Item("IDPPBlock").ToString _
            AndAlso Not aView.Columns.Item("IDPPBlock").GroupIndex < 0) Or _
          (e.Column.Name = "IDBlock" AndAlso aRow.Item("IDParentBlk").ToString = aRow.Item("IDBlock").ToString _
            AndAlso Not aView.Columns.Item("IDParentBlk").GroupIndex < 0) Or _
          (e.Column.Name = "SIDPart" AndAlso aRow.Item("SIDPart").ToString = aRow.Item("IDBlock").ToString) Then
        e.DisplayText = ""
        Exit Sub
      End If

      Dim ARowBlock As ПланыЦиклыRow = Nothing
      If e.Value Is Nothing OrElse e.Value.ToString = "" Then
        e.DisplayText = "-"
        Exit Sub
      End If
      ' The group value is taken as the Код of a ПланыЦиклы row, and a missing row shows "-".
      ARowBlock = PlanMod.RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(e.Value))
      If ARowBlock Is Nothing Then
        e.DisplayText = "-"
        Exit Sub
      End If
      If e.Column.Name = "IDPPBlock" Or e.Column.Name = "IDParentBlk" Or _
      e.Column.Name = "IDBlock" Then
        If PlanMod.RUP.OST > 3 Then
          ' For OST above 3 the identifier goes through GetGosIndexBlock. The dot is added only
          ' when the identifier is not empty, so identifier X and cycle Y give "X.Y", while an
          ' empty identifier gives just "Y".
          e.DisplayText = Main.GetGosIndexBlock(CStr(ARowBlock.Item("Идентификатор"))) + _
              If(ARowBlock.Item("Идентификатор") <> "", ".", "") & ARowBlock.Item("Цикл")
        Else
          e.DisplayText = ARowBlock.Item("Идентификатор") & If(ARowBlock.Item("Идентификатор") <> "", ".", "") & ARowBlock.Item("Цикл")
        End If
      ElseIf e.Column.Name = "SIDPart" Then
        Dim Tip As Integer = CInt(ARowBlock.Item("ТипБлока"))
        ' Block types 1 and 4 show nothing in the SIDPart column.
        If Tip <> 1 AndAlso Tip <> 4 Then
          Dim flProdMod As Boolean = False
          If Not ARowBlock.IsКодРодителяNull Then
            ' flProdMod is set when the block's parent has more than one child of type 2, or more
            ' than one child of type 3. A block without a parent never sets it.
            If PlanMod.RUP.PlanDS.ПланыЦиклы.Select("КодРодителя = " & ARowBlock.КодРодителя & " AND " & _
                  "ТипБлока = " & 2).Length > 1 Then
              flProdMod = True
            End If
            If PlanMod.RUP.PlanDS.ПланыЦиклы.Select("КодРодителя = " & ARowBlock.КодРодителя & " AND " & _
                          "ТипБлока = " & 3).Length > 1 Then
              flProdMod = True
            End If
          End If
          ' In a new plan with modules, a block with no such siblings shows only its cycle;
          ' otherwise it shows identifier and cycle joined by a dot.
          If PlanMod.RUP.flagNewPlanWithMod AndAlso Not flProdMod Then
            e.DisplayText = CStr(ARowBlock.Item("Цикл"))
          Else
            e.DisplayText = ARowBlock.Item("Идентификатор") & "." & ARowBlock.Item("Цикл")
          End If
        Else
          e.DisplayText = ""
        End If

      End If
    End If
  End Sub

  Private Sub FGridChild_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) _
    Handles FMainGrid.CustomColumnDisplayText, FGridChild1.CustomColumnDisplayText, _
    FGridChild2.CustomColumnDisplayText, FGridChild3.CustomColumnDisplayText
    If e.Value IsNot Nothing Then
      ' Only the displayed text loses its spaces. The cell value keeps them, so sorting still uses
      ' the spaced value.
      If e.Column.Name = "ColIndex" And e.Value.ToString().Contains(" ") Then
        'удаляются пробелы для цикла сортировки
        e.DisplayText = e.Value.ToString().Replace(" ", "")
      End If
    End If
  End Sub

  Private Sub FMainGridFooter_CustomDrawFooterCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.FooterCellCustomDrawEventArgs) Handles FMainGridFooter.CustomDrawFooterCell
    Dim hadditional As Integer
    Dim a1 As Rectangle
    ' wid is the width added to the Name footer cell so that it spans the visible control columns.
    Dim wid As Integer = ClContrWidth * CountVisibleCtrlCol
    ' widVz counts the visible VZ columns. It drops one when the plan is without ZE and has no
    ' sessions, and adds one under flagUGU.
    Dim widVz As Integer = ClContrWidth * (CountVisibleVZCol - If(fRUP.IsWithoutZE AndAlso fRUP.CountS = 0, 1, 0) + If(fRUP.flagUGU, 1, 0))
    ' widIt and widIt1 also drop one or two columns when VZ column 108 is visible, there are no
    ' sessions and the plan is not old SPO.
    Dim widIt As Integer = ClContrWidth * (CountVisibleVZCol - If(fRUP.IsWithoutZE AndAlso fRUP.CountS = 0, 1, 0) - If(fModPlan.ColumnsVZColl(108) Is Nothing, 0, If(fModPlan.ColumnsVZColl(108).IsVisible AndAlso fRUP.CountS = 0 AndAlso Not fRUP.asOldSPO, 1, 0)) + If(fRUP.flagUGU, 1, 0))
    Dim widIt1 As Integer = ClContrWidth * (CountVisibleVZCol - If(fRUP.IsWithoutZE AndAlso fRUP.CountS = 0, 1, 0) - If(fModPlan.ColumnsVZColl(108) Is Nothing, 0, If(fModPlan.ColumnsVZColl(108).IsVisible AndAlso fRUP.CountS = 0 AndAlso Not fRUP.asOldSPO, 2, 0)) + If(fRUP.flagUGU, 1, 0))
    If fRUP.asZaochF Then
      ' In extramural plans the first visible session control column widens widVz and widIt once.
      ' Exit For keeps the increase to a single column.
      For i As Integer = 1 To fRUP.CountS
        If ColumnsColl("Control_S" & i).IsVisible Then
          widVz += ClContrWidth
          widIt += ClContrWidth
          Exit For
        End If
      Next
    End If
    Dim i1, j As Integer, str As String, str1 As String
    Dim wSumm As Integer = 0
    Dim ij As Integer = If(fModPlan.CountI > 1, 5, 10)
    Const j0 As Integer = 5
    ' Footer items are staggered upward by their index. With CountSummary 3, item 0 is offset 15
    ' pixels and item 2 is offset 5.
    j = j0 * (CountSummary - e.Info.SummaryItem.Index)
    str = e.Info.SummaryItem.FieldName
    str1 = e.Column.FieldName
    ' On the Name column only item 0 is kept when course info is shown; otherwise a ZETCourse item
    ' at index 0 is removed. CountSummary is reduced to match, so later offsets stay consistent.
    If e.Column.AbsoluteIndex = FMainGrid.Columns.Item("Name").AbsoluteIndex Then
      If VisInfoOnCourses And e.Info.SummaryItem.Index <> 0 Then
        e.Column.Summary.Remove(e.Info.SummaryItem)
        CountSummary -= 1
      ElseIf Not VisInfoOnCourses And str = "ZETCourse" And e.Info.SummaryItem.Index = 0 Then
        e.Column.Summary.Remove(e.Info.SummaryItem)
        CountSummary -= 1
      End If
    End If

    If Not str.Contains("Z_") Then
      e.Info.Appearance.BackColor = cColorGroupRow
      e.Info.Appearance.BackColor2 = cColorGroupRow2
      e.Info.Appearance.GradientMode = LinearGradientMode.Vertical
    End If
    ' Summaries tagged with one of these markers get a LightSalmon background.
    If e.Info.SummaryItem.Tag = "{<>ZETExp}" Or e.Info.SummaryItem.Tag = "{<>HoursItogo}" Or _
      e.Info.SummaryItem.Tag = "{>54}" Or e.Info.SummaryItem.Tag = "{<>60}" Or e.Info.SummaryItem.Tag = "{<0}" Or e.Info.SummaryItem.Tag = "{Inf}" Then
      e.Appearance.BackColor = Color.LightSalmon
      e.Appearance.BackColor2 = Color.LightSalmon
    End If
    If fFooterBoldFont Is Nothing OrElse fFooterBoldFont.Size <> e.Info.Appearance.Font.Size Then
      fFooterBoldFont = New Font("Arial", e.Info.Appearance.Font.Size, FontStyle.Bold)
    End If
    e.Info.Appearance.Font = fFooterBoldFont
    e.Info.Appearance.TextOptions.VAlignment = VertAlignment.Center

    ' AndAlso binds tighter than OrElse here. These branches are ZET_ (other than ZET_C), HinW,
    ' Aud under a ZET column, and, for plans without ZE, the control and practice prefixes under a
    ' ЧасовИтого column.
    If str.Contains("ZET_") And Not (str.Contains("ZET_C")) _
      OrElse str.Contains("HinW") OrElse str.Contains("Aud") AndAlso str1.Contains("ZET") OrElse _
      fRUP.IsWithoutZE AndAlso (str.StartsWith("FooCtrl") OrElse str.StartsWith("Pr") OrElse str.StartsWith("SPO3pp") OrElse str.StartsWith("PAtt")) AndAlso (
      (Not str.Contains("Itog") AndAlso str1.Contains("ЧасовИтого") AndAlso Not str1.Contains("ЧасовИтого_C")) OrElse
      str1.Contains("ЧасовИтого") AndAlso Not str1.Contains("ЧасовИтого_") AndAlso Not str.Contains("ЧасовИтого")) Then
      hadditional = 1
      ' The column name with its prefix removed is a running number, and this maps it to a course
      ' number. For example, with CountI 2, ZET3 gives (3-1)\2+1 = 2.
      i1 = CInt((Replace(str1, If(fRUP.IsWithoutZE, "ЧасовИтого", "ZET"), "")))
      i1 = (i1 - 1) \ fRUP.CountI + 1
      If fRUP.asZaochF Then
        ' In extramural plans the span multiplier becomes the number of visible sessions of that
        ' course.
        hadditional = CountVisibleSession(i1)
      End If
      If Not str.Contains("ZET_") AndAlso Not (fRUP.ZaochF AndAlso fRUP.CountS = 0 AndAlso str.Contains("Aud")) Then
        ' The cell is stretched by wSumm times hadditional. For example, with width 40, widVz 60
        ' and hadditional 2, the cell is 160 wide.
        wSumm = If(str.Contains("HinW") AndAlso Not IsHoursInW, If(fRUP.flagUGU, widIt1, widIt), widVz)
        e.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Center
        If e.Column.Summary.ActiveCount = CountSummary Then
          ' When all summaries are active, the last item uses the smaller ij offset instead of j.
          a1 = New Rectangle(e.Info.Bounds.Left, e.Info.Bounds.Top + If(e.Info.SummaryItem.Index = (e.Column.Summary.ActiveCount - 1), ij, j), e.Info.Bounds.Width + wSumm * hadditional, e.Info.Bounds.Height - 5)
        Else
          a1 = New Rectangle(e.Info.Bounds.Left, e.Info.Bounds.Top + j, e.Info.Bounds.Width + wSumm * hadditional, e.Info.Bounds.Height - 5)
        End If
      Else
        e.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Center
        ' ZET_ summaries span every interval of the course: the widened width is multiplied by
        ' CountI, plus 2.
        a1 = New Rectangle(e.Info.Bounds.Left, e.Info.Bounds.Top + If(e.Info.SummaryItem.Index = (e.Column.Summary.ActiveCount - 1), ij, j), (e.Info.Bounds.Width + widVz * hadditional) * fRUP.CountI + 2, e.Info.Bounds.Height - 5)
      End If

    ElseIf str.Contains("Rezerv_S") Then
      e.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Center
      If fRUP.asZaochF Then
        i1 = CInt((Replace(str1, "ЧасовИтого_S", "")))
        i1 = (i1 - 1) \ fRUP.CountS + 1
        ' Extramural plans push the reserve row down by 23 pixels for each summary beyond two.
        a1 = New Rectangle(e.Info.Bounds.Left, e.Info.Bounds.Top + j + If(fRUP.asZaochF, (CountSummary - 2) * 23, 0), widVz, e.Info.Bounds.Height - 5)
      Else
        a1 = New Rectangle(e.Info.Bounds.Left, e.Info.Bounds.Top + j + If(fRUP.asZaochF, (CountSummary - 2) * 23, 0), widVz, e.Info.Bounds.Height - 5)
      End If
    ElseIf str.Contains("HinEx") Then
      e.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Center
      If fRUP.asOldSPO Then
        ' For old SPO plans the hours-in-exam cell collapses to zero size, so nothing visible is
        ' drawn.
        a1 = New Rectangle(e.Info.Bounds.Left, e.Info.Bounds.Top + j, 0, 0)
      Else
        a1 = New Rectangle(e.Info.Bounds.Left, e.Info.Bounds.Top + j, e.Info.Bounds.Width, e.Info.Bounds.Height - 5)
      End If
    ElseIf (str.StartsWith("FooCtrl") OrElse str.StartsWith("Pr") OrElse str.StartsWith("SPO3pp") OrElse str.StartsWith("PAtt")) AndAlso (Not str1.Contains("Itog")) Then
      ' Control and practice summaries outside the total columns are collapsed to zero size.
      a1 = New Rectangle(e.Info.Bounds.Left, e.Info.Bounds.Top + j, 0, 0)
    ElseIf (str.StartsWith("FooCtrl") OrElse str.StartsWith("Pr") OrElse str.StartsWith("SPO3pp") OrElse str.StartsWith("PAtt")) AndAlso str1.Contains("Itog") Then
      Dim bgSumm As DevExpress.XtraGrid.Views.BandedGrid.ViewInfo.BandedGridViewInfo = CType(FMainGrid.GetViewInfo(), DevExpress.XtraGrid.Views.BandedGrid.ViewInfo.BandedGridViewInfo), RightH As Integer = 0
      ' The total cell is widened to the right edge of gridHoursBand whenever that edge lies
      ' beyond the cell.
      If bgSumm IsNot Nothing AndAlso MainGrid.Bands("gridHoursBand") IsNot Nothing Then
        Dim afv As DevExpress.XtraGrid.Drawing.GridBandInfoArgs = bgSumm.BandsInfo(MainGrid.Bands("gridHoursBand"))
        If afv IsNot Nothing Then RightH = afv.Bounds.Right
      End If

      e.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Center
      a1 = New Rectangle(e.Info.Bounds.Left, e.Info.Bounds.Top + j, If(RightH <= e.Info.Bounds.Right, e.Info.Bounds.Width, RightH - e.Info.Bounds.Left), e.Info.Bounds.Height - 5)
    Else
      e.Info.Appearance.TextOptions.HAlignment = If(str1.Contains("Name"), HorzAlignment.Near, HorzAlignment.Center)
      ' The Name cell is left-aligned and widened by wid; other cells stay centered at their own
      ' width.
      a1 = New Rectangle(e.Info.Bounds.Left, e.Info.Bounds.Top + j, e.Info.Bounds.Width + If(str1 = "Name", wid, 0), e.Info.Bounds.Height - 5)
    End If
    ' Background, dark gray border and text are all drawn into a1, and Handled stops the default
    ' footer paint.
    e.Info.BackAppearance.DrawBackground(e.Cache, a1)
    ControlPaint.DrawBorder(e.Graphics, a1, Color.DarkGray, ButtonBorderStyle.Solid)
    e.Info.BackAppearance.DrawString(e.Cache, e.Info.DisplayText, a1)
    e.Handled = True
  End Sub
End Class
