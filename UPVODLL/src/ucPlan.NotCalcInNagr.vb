' Handles toolbar and menu actions and a grid tooltip for a plan editor control whose main grid
' shows modules, blocks and their components. Each action handler reads the focused GridView of
' the main grid and checks the row's TypeObject. Where needed it asks the user to confirm, then
' passes the DataRow to myRUP.ModulPlan or DesRUP.DPlanModule, which make the actual change. The
' tooltip handler sums the child rows of a module for the numeric cell under the mouse.
Imports SOLBEFEN.Global
Imports UPVODLL.MyXtraGrid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraGrid.Views.Base


Partial Public Class ucPlan
    Inherits System.Windows.Forms.UserControl


#Region "Создание интерфейса"

    Private Sub tsbtNotCalcInNagr_Click(sender As Object, e As EventArgs) Handles tsbtNotCalcInNagr.Click

        Dim dv As GridView = TryCast(DesRUP.DPlanModule.MainGrid.GridControl.FocusedView, GridView)
        ' The batch path is taken only when more than one row is selected; a single selection
        ' falls through to the focused-row path, which also looks at the row's current flag value.
        If Not dv.GetSelectedRows() Is Nothing AndAlso dv.GetSelectedRows().Length > 1 Then
            If MsgBox("Вы действительно хотите изменить признак 'Не включать в расчет нагрузки' для выделенных строк?",
                                            MsgBoxStyle.YesNo, "Предупреждение") <> MsgBoxResult.Yes Then
                Exit Sub
            End If

            For Each r As Integer In dv.GetSelectedRows()
                Dim dr As DataRow = dv.GetDataRow(r)
                If Not dr Is Nothing Then
                    ' Modules and blocks are skipped silently here, while the single-row path
                    ' refuses them with a message; every other selected row goes to the same
                    ' SetNotCalcInNagr call.
                    If dr("TypeObject") <> SOLBEFEN.Global.TypeObject.Modul AndAlso dr("TypeObject") <> SOLBEFEN.Global.TypeObject.Blok Then
                        myRUP.ModulPlan.SetNotCalcInNagr(dr)
                    End If
                End If
            Next

        Else
            Dim CurRow As DataRow = dv.GetFocusedDataRow()

            If Not CurRow Is Nothing Then
                ' A module or block is stopped only when NotCalcInNagr is false, so the flag can
                ' still be cleared on such a row but never set.
                If (CurRow("TypeObject") = SOLBEFEN.Global.TypeObject.Modul OrElse CurRow("TypeObject") = SOLBEFEN.Global.TypeObject.Blok) AndAlso Not CurRow("NotCalcInNagr") Then
                    MsgBox("Нельзя установить признак 'Не включать в расчет нагрузки' для модуля/блока", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If

                ' The prompt wording follows the current value: true asks to remove the flag,
                ' false asks to set it.
                If MsgBox("Вы действительно хотите " & If(CurRow("NotCalcInNagr"), "снять", "установить") & " признак 'Не включать в расчет нагрузки'?",
                        MsgBoxStyle.YesNo, "Предупреждение") <> MsgBoxResult.Yes Then
                    Exit Sub
                End If

                myRUP.ModulPlan.SetNotCalcInNagr(CurRow)
            End If
        End If

    End Sub

    Private Sub tsbtUseOnlineCourse_Click(sender As Object, e As EventArgs) Handles tsbtUseOnlineCourse.Click
        Dim dv As GridView = TryCast(DesRUP.DPlanModule.MainGrid.GridControl.FocusedView, GridView)
        Dim CurRow As DataRow = dv.GetFocusedDataRow()
        If CurRow Is Nothing Then
            Exit Sub
        End If

        ' A row with an UpdateLine lock in ПланыСтрокиЗапрет is refused; the filter is built from
        ' the row ID, e.g. ID 15 gives "КодСтроки=15 and КодЗапрета=" followed by the lock value.
        If myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & CurRow("ID") & " and КодЗапрета=" & LockType.UpdateLine).Length > 0 Then
            MsgBox("Данная операция недоступна для выбранной строки.", MsgBoxStyle.Exclamation, "Сообщение")
            Exit Sub
        End If

        ' Grid handlers are detached while SetUseOnlineCourse edits the row, and the returned
        ' string must be handed back to AddHandler_Grid to restore them.
        Dim recoverX As String = DesRUP.DPlanModule.RemoveHandler_Grid(DesRUP.DPlanModule.MainGrid, False)
        myRUP.ModulPlan.SetUseOnlineCourse(CurRow)
        DesRUP.DPlanModule.AddHandler_Grid(DesRUP.DPlanModule.MainGrid, recoverX, False)

        ' Group and footer totals are refreshed explicitly after the change, since the handlers
        ' were off while it was made.
        DesRUP.DPlanModule.MainGrid.UpdateGroupSummary()
        DesRUP.DPlanModule.MainGridFooter.UpdateTotalSummary()

    End Sub

    Private Sub ttInfo_GetActiveObjectInfo(sender As Object, e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ttInfo.GetActiveObjectInfo
        If myRUP Is Nothing Then
            Exit Sub
        End If

        ' Tooltips are produced only for plans where EduSPO_NPO is true.
        If Not myRUP.EduSPO_NPO Then
            Exit Sub
        End If

        If Not (TypeOf e.SelectedControl Is MyGridControl) Then Exit Sub
        Dim grid As MyGridControl = e.SelectedControl

        If Not grid Is Nothing Then
            Dim view As GridView = grid.GetViewAt(e.ControlMousePosition)
            If Not view Is Nothing Then
                Dim info As GridHitInfo = view.CalcHitInfo(e.ControlMousePosition)
                If info.InDataRow AndAlso info.InRowCell Then
                    Dim dr As DataRow = view.GetDataRow(info.RowHandle)
                    If Not dr Is Nothing Then
                        If Not dr.Table.Columns("TypeObject") Is Nothing AndAlso dr("TypeObject") = SOLBEFEN.Global.TypeObject.Modul Then
                            ' Only Single or Decimal columns get a sum tooltip; other cells keep
                            ' the default.
                            If info.Column.ColumnType Is GetType(Single) OrElse info.Column.ColumnType Is GetType(Decimal) Then
                                ' Children are read from the table one level down; a missing or
                                ' non-positive Level counts as 1, so a level-1 module reads
                                ' ModulPlan(2) and a level-3 module reads ModulPlan(4).
                                Dim LevelIndex As Integer = GetValueIsDBNull(dr("Level"))
                                If LevelIndex <= 0 Then
                                    LevelIndex = 1
                                End If
                                Dim dtComp As DataTable = myRUP.ModulPlan(LevelIndex + 1)
                                If Not dtComp Is Nothing Then

                                    Dim discSum As Decimal = 0
                                    Dim prSum As Decimal = 0

                                    ' Praktika children go to prSum and all others to discSum;
                                    ' children holding 10 (discipline), 4 (practice) and 6
                                    ' (discipline) in the hovered column give 16 and 4.
                                    For Each prow As DataRow In dtComp.Select("IdParent = " & dr("Id"))
                                        If GetValueIsDBNull(prow("TypeObject")) <> SOLBEFEN.Global.TypeObject.Praktika Then
                                            discSum += GetValueIsDBNull(prow(info.Column.FieldName))
                                        Else
                                            prSum += GetValueIsDBNull(prow(info.Column.FieldName))
                                        End If
                                    Next

                                    ' The tooltip key joins field name and row handle, so each
                                    ' cell gets its own tooltip instead of reusing the previous
                                    ' one.
                                    Dim disctocnt As Object = info.Column.FieldName & info.RowHandle.ToString
                                    Dim disctocntinf As String = "Сумма по МДК и контролю: " & discSum & vbNewLine & "Сумма по практикам: " & prSum
                                    e.Info = New ToolTipControlInfo(disctocnt, disctocntinf)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub tsmiUpdateIndexOfChilds_Click(sender As Object, e As EventArgs) Handles tsmiUpdateIndexOfChilds.Click
        Dim dv As GridView = TryCast(DesRUP.DPlanModule.MainGrid.GridControl.FocusedView, GridView)
        Dim CurRow As DataRow = dv.GetFocusedDataRow()
        If CurRow Is Nothing Then
            Exit Sub
        End If

        ' Child indexes are recalculated only from a module row; the user is told to move there
        ' otherwise.
        If CurRow("TypeObject") <> SOLBEFEN.Global.TypeObject.Modul Then
            MsgBox("Перейдите в строку модуля, в котором требуется пересчитать индексы компонентов", MsgBoxStyle.Exclamation, "Внимание")
            Exit Sub
        End If
        DesRUP.DPlanModule.UpdateIndexChilds(CurRow)
    End Sub

#End Region

End Class
