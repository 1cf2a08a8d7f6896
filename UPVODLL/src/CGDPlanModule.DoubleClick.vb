' Routes a double-click on the main plan grid or any of its three child grids to an editing
' action, chosen by the focused column and by the row's object type and kind. The focused row is
' read from the grid control's focused view, while the column checks use the view that raised the
' event. The actions are control-mode changes, per-session control changes, a competence check and
' hour distribution. Every path after the row checks requires a non-empty discipline name.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraPrintingLinks
Imports DevExpress.XtraPrinting
Imports SOLBEFEN
Imports System.Windows.Forms

Partial Public Class CGDPlanModule

    Private Sub FGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FMainGrid.DoubleClick, FGridChild1.DoubleClick, FGridChild2.DoubleClick, FGridChild3.DoubleClick
        EndEdit()
        Dim vView As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)


        ' Negative row handles, such as group rows, are ignored, so only real data rows reach the
        ' actions below.
        If CType(CType(vView, DevExpress.XtraGrid.Views.Base.ColumnView).GridControl.FocusedView, DevExpress.XtraGrid.Views.Base.ColumnView).FocusedRowHandle >= 0 Then
            Dim r_o As DataRow = CType(CType(vView, DevExpress.XtraGrid.Views.Base.ColumnView).GridControl.FocusedView, DevExpress.XtraGrid.Views.Base.ColumnView).GetFocusedDataRow

            If CType(vView, DevExpress.XtraGrid.Views.Base.ColumnView).FocusedColumn.AbsoluteIndex = CType(vView, DevExpress.XtraGrid.Views.Base.ColumnView).Columns("IsSelect").AbsoluteIndex Then
                'иначе при сохранении в базу при выходе детальный объект будет переведен в базовый
            Else
                ' Any action other than a click on IsSelect first needs the row to have a name; an
                ' empty name shows a warning and stops.
                If r_o("Name").ToString = "" Then
                    MsgBox("Отсутствует наименование дисциплины!", MsgBoxStyle.Exclamation, "Учебные планы ВО")
                    Exit Sub
                End If

                ' Only columns strictly between Subject and ZETExp count here, and only on
                ' Simulation rows; the group summary is refreshed because the control mode can
                ' change totals.
                If CType(vView, DevExpress.XtraGrid.Views.Base.ColumnView).FocusedColumn.AbsoluteIndex > CType(vView, DevExpress.XtraGrid.Views.Base.ColumnView).Columns("Subject").AbsoluteIndex AndAlso CType(vView, DevExpress.XtraGrid.Views.Base.ColumnView).FocusedColumn.AbsoluteIndex < CType(vView, DevExpress.XtraGrid.Views.Base.ColumnView).Columns("ZETExp").AbsoluteIndex AndAlso r_o("TypeObject") = SOLBEFEN.Global.TypeObject.Simulation Then
                    'только ПП для Simulation
                    ChangeControlMod(r_o)
                    MainGrid.UpdateGroupSummary()
                    Exit Sub
                ElseIf InStr(CType(vView, DevExpress.XtraGrid.Views.Base.ColumnView).FocusedColumn.FieldName, "Control_S") > 0 AndAlso r_o("TypeObject") <> SOLBEFEN.Global.TypeObject.Special AndAlso r_o("TypeObject") <> SOLBEFEN.Global.TypeObject.Practice Then
                    ' A grouping row with none of these conditions set takes no action: equal
                    ' controls not disabled in the plan parameters, not multiselect, and
                    ' PlanMod.IsDVnotEquals false.
                    If r_o("VidObject") = SOLBEFEN.Global.VidObject.Groupping AndAlso Not (fRUP.PlanParamRow.IsNotEqualsCtrl) AndAlso Not PlanMod.IsMultiselect(r_o) AndAlso Not PlanMod.IsDVnotEquals(r_o) Then
                    Else
                        Dim ind As Integer = 0
                        ind = Replace(CType(vView, DevExpress.XtraGrid.Views.Base.ColumnView).FocusedColumn.FieldName, "Control_S", "")
                        ' Turns the column number into a session number, with CountS columns per
                        ' session; for example "Control_S7" with CountS = 3 gives (7 - 1) \ 3 + 1
                        ' = 3.
                        ind = (ind - 1) \ fModPlan.CountS + 1
                        If ind > 0 Then
                            ChangeControlSes(r_o, ind)
                        End If
                    End If
                ElseIf CType(vView, DevExpress.XtraGrid.Views.Base.ColumnView).FocusedColumn.AbsoluteIndex = CType(vView, DevExpress.XtraGrid.Views.Base.ColumnView).Columns("Cmpt").AbsoluteIndex Then
                    If r_o("TypeObject") = SOLBEFEN.Global.TypeObject.Special OrElse (r_o("TypeObject") = SOLBEFEN.Global.TypeObject.Practice AndAlso GetValueIsDBNull(fRUP.PlanParamRow.Item("FlagCmptParentByChilds"))) Then
                        'где этот расчет работает - финальный рассчет проверют по справочникам
                    Else
                        fModPlan.CheckedCmpt(r_o)
                    End If
                Else
                    ' The scroll position and focused row are saved because ChangeDistributeHours
                    ' can move the scrollbar.
                    Dim ind As Integer = Me.FVScrollBar.Value

                    Dim indr As Integer = CType(vView, DevExpress.XtraGrid.Views.Base.ColumnView).FocusedRowHandle

                    ChangeDistributeHours(r_o)

                    Dim ind2 As Integer = Me.FVScrollBar.Value
                    ' If the scroll moved, it is put back and the grid control is shifted up by
                    ' the scroll value so the rows line up with the bar again, then focus and the
                    ' row are restored.
                    If ind <> ind2 Then
                        Me.FVScrollBar.Value = ind
                        FMainGridControl.Location = New System.Drawing.Point(FMainGridControl.Location.X, -1 * FVScrollBar.Value)
                        vView.Focus()
                        CType(vView, DevExpress.XtraGrid.Views.Base.ColumnView).FocusedRowHandle = indr
                    End If
                End If
            End If
        End If
    End Sub

End Class
