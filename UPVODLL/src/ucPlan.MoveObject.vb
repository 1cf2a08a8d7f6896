' Toolbar handlers for the plan control. The main handler moves or copies the selected plan rows
' under a target row chosen in a dialog. It then renumbers both the source and the target,
' rebuilds indexes, refocuses the result and syncs the ZET flags of sibling rows. The other
' handlers switch display modes held in DesRUP.DPlanModule: totals, interim, distance and
' preparation hours, detail rows, course or semester view, and total or per-week hours. Some of
' those modes are also written to myRUP.PlanParamRow when Settings.SaveParam is set. Handlers that
' change columns call ZoomGridViews(0) again whenever curFontSize is not 1, so the current zoom
' survives the rebuild.
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Windows.Forms
Imports SOLBEFEN
Imports SOLBEFEN.Global

Partial Public Class ucPlan
    Inherits System.Windows.Forms.UserControl

    Private Sub tsbMoveObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbMoveObject.Click
        'Переместить выбранный объект (выбранные объекты СЕССИЯ->ПРЕДМЕТ, только один предмет)
        Dim MainGridView As GridView = TryCast(DesRUP.DPlanModule.MainGrid.GridControl.FocusedView, GridView)
        Dim SelectedRow As DataRow = Nothing
        Dim SelectedRows As DataRow() = Nothing
        ' colRow collects the rows that will be processed. ReDim colRow(0) leaves one empty slot,
        ' so if no selected row qualifies, colRow(0) stays Nothing and the method ends quietly at
        ' the Nothing check.
        Dim colRow As DataRow()
        Dim j As Integer = 0
        Dim isModifyIndex As Boolean = False

        ReDim colRow(j)
        Dim IdParent As Integer 'Код объекта из которого переносят строки
        Dim IDChild As Integer 'Код строки из которой переносят в другую строку
        ' Object2ID and Object2LevelID are the ID and level of the target row checked in the
        ' dialog. Both sides of the move are renumbered from them and from IdParent/IDChild.
        Dim Object2ID As Integer
        Dim Object2LevelID As Integer

        ' This is the level of the first collected row before the move. If the moved rows end up
        ' on a different level, this old level is reindexed as well.
        Dim upRowLevel As Integer

        If MainGridView.GetSelectedRows Is Nothing Then Exit Sub
        If MainGridView.GetSelectedRows.Length = 0 Then
            MsgBox("В плане не выбрана ни одна строка.", MsgBoxStyle.Exclamation, "Сообщение")
            Exit Sub
        ElseIf MainGridView.GetSelectedRows.Length = 1 And myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & MainGridView.GetDataRow(MainGridView.GetSelectedRows(0))("ID") & " and КодЗапрета=" & LockType.lPDobUPR).Length > 0 Then
            MsgBox("Данная операция недоступна для выбранной строки.", MsgBoxStyle.Exclamation, "Сообщение")
            Exit Sub
        Else
            For Each CurSelectRows As Integer In MainGridView.GetSelectedRows
                ' A row is kept only when its IsNotEmpty is true and it has no lPDobUPR lock in
                ' ПланыСтрокиЗапрет. j counts the kept rows, and each ReDim Preserve grows the
                ' array by one slot.
                If MainGridView.GetDataRow(CurSelectRows)("IsNotEmpty") AndAlso myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & MainGridView.GetDataRow(CurSelectRows)("ID") & " and КодЗапрета=" & LockType.lPDobUPR).Length <= 0 Then
                    ReDim Preserve colRow(j)
                    colRow(j) = MainGridView.GetDataRow(CurSelectRows)
                    j += 1
                End If
            Next
            ' The first kept row is the reference row. Its level, parent and part drive the
            ' dialog, the type filter and the renumbering of the source.
            SelectedRow = colRow(0)
            If Not SelectedRow Is Nothing Then

                upRowLevel = SelectedRow("LevelNum")
                IdParent = GetValueIsDBNull(SelectedRow("IDParent"))
                IDChild = GetValueIsDBNull(SelectedRow("IDPart"))
                ' The dialog receives the reference row and every collected row, and exposes the
                ' checked target node and the copy checkbox.
                Dim frm As New DialogMoveObject(myRUP.ModulPlan, SelectedRow, colRow)
                ' The string returned here must be passed back to AllGridEndUpdates once the edits
                ' are done. Grid updates stay suspended through the dialog and every change that
                ' follows.
                Dim saveRegim As String = DesRUP.DPlanModule.AllGridBeginUpdates()
                Dim gridC As GridView
                ' Every level's grid is collapsed to its root rows before the structure changes
                ' under them.
                For Each gridC In DesRUP.DPlanModule.GridColl 'Схлопываем все grid до корневого уровня
                    gridC.CollapseAllDetails()
                Next
                Dim oldCursor As System.Windows.Forms.Cursor = Cursor
                With frm
                    .TreeListMoveObj.FocusedColumn = .TreeListMoveObj.Columns("Index")
                    If .TreeListMoveObj.Nodes.Count > 0 Then
                        .TreeListMoveObj.SetFocusedNode(.TreeListMoveObj.Nodes.FirstNode)
                    End If
                    .ShowDialog()
                    If .DialogResult = System.Windows.Forms.DialogResult.OK Then
                        ' A checked chkCopyAllInfo switches the operation from moving to copying.
                        ' isModifyIndex therefore means "copy" from here on.
                        isModifyIndex = .chkCopyAllInfo.Checked
                        Cursor = Cursors.WaitCursor
                        ' Cell-style updates are switched off while rows change and are switched
                        ' back on after the dialog closes.
                        DesRUP.DPlanModule.IsNotUpdateCellStyle = True
                        Form.StatusProgress(20, "Выполняется " & If(isModifyIndex, "копирование...", "перемещение..."), 1)
                        ' If the dialog returns OK with no node checked, no data changes, but the
                        ' cleanup below still runs.
                        If Not .CheckedNode Is Nothing Then
                            Object2ID = .CheckedNode("ID")
                            Object2LevelID = .CheckedNode("LevelNum")
                            Dim TypeObjBase As Integer
                            ' TypeObjBase is the ТипОбъекта of the reference row's cycle. It stays
                            ' 0 when that cycle is not found in ПланыЦиклы.
                            If Not myRUP.PlanDS.ПланыЦиклы.Rows.Find(SelectedRow("IDPart")) Is Nothing Then
                                TypeObjBase = myRUP.PlanDS.ПланыЦиклы.Rows.Find(SelectedRow("IDPart"))("ТипОбъекта")
                            End If

                            'Сбрасываем оперативный массив полученных строк
                            j = 0
                            ReDim SelectedRows(j)

                            For Each rowDestination As DataRow In colRow
                                'Если определенного обозначения не найдено, то пропускаем
                                Dim TypeObjCur As Integer
                                Dim rowCurBase As dsSOLBEFEN.ПланыЦиклыRow = myRUP.PlanDS.ПланыЦиклы.Rows.Find(rowDestination("IDPart"))
                                If Not rowCurBase Is Nothing Then
                                    TypeObjCur = rowCurBase("ТипОбъекта")
                                End If
                                ' A row is processed unless one of three cases applies. First, its
                                ' cycle's ТипОбъекта differs from the reference one. Second, it is
                                ' a cycle or discipline whose ID equals the target's ID while the
                                ' target level is above 0. Third, it is a cycle inside a ТипБлока
                                ' 2 cycle while the plan's ElectDiscInBasePart parameter is
                                ' nonzero. For example, a selected row from a cycle with another
                                ' ТипОбъекта is simply skipped.
                                If Not (Not TypeObjBase = TypeObjCur Or (rowDestination("ID") = .CheckedNode("ID") And Object2LevelID > 0 And (rowDestination("TypeObject") = SOLBEFEN.Global.TypeObject.ПланыЦиклы Or rowDestination("TypeObject") = SOLBEFEN.Global.TypeObject.ПланыДисциплины)) Or (Not rowCurBase Is Nothing AndAlso rowCurBase("ТипБлока") = 2 And rowDestination("TypeObject") = SOLBEFEN.Global.TypeObject.ПланыЦиклы And Not GetValueIsDBNull(myRUP.PlanParamRow("ElectDiscInBasePart")))) Then
                                    If isModifyIndex Then
                                        ' CopyObject returns the new row, so the copy replaces the
                                        ' original in all later steps. Copied cycles and
                                        ' disciplines also get their row info refilled.
                                        rowDestination = myRUP.ModulPlan.CopyObject(rowDestination, .CheckedNode("ID"), .CheckedNode("LevelNum"))
                                        If rowDestination("TypeObject") = SOLBEFEN.Global.TypeObject.ПланыЦиклы OrElse rowDestination("TypeObject") = SOLBEFEN.Global.TypeObject.ПланыДисциплины Then
                                            myRUP.ModulPlan.FillRowInfo(rowDestination("ID"), rowDestination("LevelNum"), False)
                                        End If
                                    Else
                                        ' ChangeParent returns the moved row, which then stands in
                                        ' for the original in the renumbering and focusing below.
                                        rowDestination = myRUP.ModulPlan.ChangeParent(rowDestination, .CheckedNode("ID"), .CheckedNode("LevelNum"))

                                    End If

                                    ' The first row that is actually processed becomes the new
                                    ' reference. If none is processed, SelectedRow stays the
                                    ' original first row.
                                    If j = 0 Then
                                        SelectedRow = rowDestination
                                    End If
                                    'Перестраиваем колекцию объектов
                                    ReDim Preserve SelectedRows(j)
                                    ' SelectedRows collects the resulting rows for the ZET sync
                                    ' below. If no row qualified, its single slot stays Nothing.
                                    SelectedRows(j) = rowDestination
                                    j += 1
                                End If
                            Next
                            ' On the target side, a result above level 1 refreshes the target's
                            ' info and renumbers its children. A level-1 result renumbers the
                            ' block instead.
                            If SelectedRow("LevelNum") > 1 Then
                                myRUP.ModulPlan.FillRowInfo(Object2ID, Object2LevelID, False)
                                myRUP.ModulPlan.UpdateNumberChildObject(myRUP.PlanDS.ПланыСтроки.FindByКод(Object2ID), Nothing)
                            Else
                                myRUP.ModulPlan.UpdateNumberBlockObject(Object2ID, True, False, False, Nothing)
                            End If

                            ' On the source side, a nonzero IdParent (the row had a parent object)
                            ' renumbers that parent's children. Otherwise the old cycle's block,
                            ' IDChild, is renumbered. Copy mode renumbers the source as well.
                            If IdParent Then
                                myRUP.ModulPlan.UpdateNumberChildObject(myRUP.PlanDS.ПланыСтроки.FindByКод(IdParent), Nothing)
                            Else
                                myRUP.ModulPlan.UpdateNumberBlockObject(IDChild, True, False, False, Nothing)
                            End If

                            ' Indexes are rebuilt on the new level, and also on the old level when
                            ' the rows changed level.
                            myRUP.ModulPlan.SetIndex(SelectedRow("LevelNum"), False)
                            If upRowLevel <> SelectedRow("LevelNum") Then
                                'Для части индексов делаем перенумерацию
                                myRUP.ModulPlan.SetIndex(upRowLevel, False)
                            End If

                            myRUP.needToUpdateCmpt_DistrCmpt = True
                            myRUP.needToUpdatePNumber = True

                        End If
                    End If
                    ' The dialog is closed and disposed whatever its result.
                    .Close()
                    .Dispose()
                End With
                ' isModifyIndex stays False when the dialog is cancelled. So the old parent's info
                ' at the level above is refilled after a cancel as well as after a move, but never
                ' after a copy.
                If upRowLevel > 1 AndAlso Not isModifyIndex Then
                    myRUP.ModulPlan.FillRowInfo(IdParent, upRowLevel - 1, False)
                End If
                DesRUP.DPlanModule.IsNotUpdateCellStyle = False
                DesRUP.DPlanModule.ExpandVisibleRows(DesRUP.DPlanModule.MainGrid)
                ' This restores grid updates with the string saved before the dialog and expands
                ' the visible rows first.
                DesRUP.DPlanModule.AllGridEndUpdates(saveRegim, True)
                Dim oldSelectedRow As DataRow
                For I As Integer = 1 To SelectedRow("LevelNum") - 1
                    oldSelectedRow = SelectedRow
                    For Levelp As Integer = SelectedRow("LevelNum") - 1 To I Step -1
                        If Not oldSelectedRow Is Nothing Then
                            If Not IsDBNull(oldSelectedRow("IDParent")) Then
                                oldSelectedRow = myRUP.ModulPlan.Item(Levelp).Rows.Find(oldSelectedRow("IDParent"))
                            End If
                        End If
                    Next
                    Try
                        DesRUP.DPlanModule.FocusAndExpend(oldSelectedRow("ID"), oldSelectedRow("LevelNum"))
                    Catch ex As Exception

                    End Try
                Next

                ' For each resulting row below level 1 that is not УчебныйПлан, HinZET is cleared
                ' when IsWithoutZET is set. When the parent has exactly one other child, that
                ' sibling takes over IsWithoutZET, IsPhizk and HinZET, and its ПланыСтроки row
                ' takes over СчитатьБезЗЕТ. For example, a parent with two children syncs the
                ' sibling, while a parent with three children changes nothing.
                If Not SelectedRows Is Nothing Then
                    For Each row As DataRow In SelectedRows

                        If Not row Is Nothing Then
                            If row("LevelNum") > 1 Then
                                If row("VidObject") <> VidObject.УчебныйПлан Then
                                    If row("IsWithoutZET") = True Then
                                        row("HinZET") = DBNull.Value
                                    End If
                                    Dim objRows As DataRow() = myRUP.ModulPlan.Item(row("LevelNum")).Select("IDParent=" & row("IDParent") & " And ID<>" & row("ID"))
                                    If objRows.Length = 1 Then
                                        objRows(0)("IsWithoutZET") = row("IsWithoutZET")
                                        objRows(0)("IsPhizk") = row("IsPhizk")
                                        objRows(0)("HinZET") = If(objRows(0)("IsWithoutZET"), DBNull.Value, row("HinZET"))
                                        Try
                                            myRUP.PlanDS.ПланыСтроки.FindByКод(objRows(0)("ID")).СчитатьБезЗЕТ = objRows(0)("IsWithoutZET")

                                        Catch ex As Exception

                                        End Try
                                    End If

                                End If

                            End If
                        End If
                    Next


                End If
                ' The selection is cleared and focus moves to the reference row, which is the
                ' first processed row or the original one. oldCursor was saved before the wait
                ' cursor was set.
                DesRUP.DPlanModule.MainGrid.ClearSelection()
                DesRUP.DPlanModule.FocusAndExpend(SelectedRow("ID"), SelectedRow("LevelNum"))
                DesRUP.DPlanModule.UpdateGridHeight(-1, 100000, False)
                Form.StatusProgress(100, "Готово", 2)
                Me.Cursor = oldCursor
            End If
        End If

    End Sub

    Private Sub tsbAutoZapKontrol_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tsbAutoZapKontrol.CheckedChanged

        If Not DesRUP Is Nothing Then
            ' The setting changes unless both EduSPO_NPO and EduSPO3p are true. The image always
            ' follows the stored setting rather than the button state.
            If myRUP.EduSPO_NPO = False OrElse myRUP.EduSPO3p = False Then
                myRUP.Settings.AutoRaspControlHours = tsbAutoZapKontrol.Checked
                tsbAutoZapKontrol.Image = If(myRUP.Settings.AutoRaspControlHours, My.Resources.autocontrol_on, My.Resources.autocontrol_off)
            End If
        End If
    End Sub

    Private Sub tsiHideShowItogi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiHideShowItogi.Click
        ' isView is read before the toggle, so the text, the image and the refresh below all
        ' follow the old value. When it was True, the zoom is reapplied and the footer totals are
        ' recomputed.
        Dim isView As Boolean = DesRUP.DPlanModule.VisHideItogi
        DesRUP.DPlanModule.VisHideItogi = Not DesRUP.DPlanModule.VisHideItogi
        tsiHideShowItogi.Text = If(isView, "Скрыть итоги", "Показать итоги")
        tsiHideShowItogi.Image = If(isView, My.Resources.itogi_hide, My.Resources.itogi_show)
        If isView Then
            If curFontSize <> 1 Then
                ZoomGridViews(0)
            End If
            DesRUP.DPlanModule.MainGridFooter.UpdateTotalSummary()
        End If
        DesRUP.DPlanModule.UpdateGridHeight(-1, 100000, False)

    End Sub

    Private Sub tsbShowHideItogi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsiShowHideItogiBlock.Click
        DesRUP.DPlanModule.VisHideItogRows = Not DesRUP.DPlanModule.VisHideItogRows
    End Sub

    ''' <summary>
    ''' The interim-hours mode is toggled and stored as ShowHInterIm only when a parameter row
    ''' exists and SaveParam is on. The distance and preparation handlers below follow the same
    ''' pattern with their own columns.
    ''' </summary>
    Private Sub tsbtPlanInterHours_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtPlanInterHours.Click
        Dim oldCursor As System.Windows.Forms.Cursor = Cursor
        Cursor = Cursors.WaitCursor
        DesRUP.DPlanModule.VisInterHours = Not DesRUP.DPlanModule.VisInterHours
        If Not myRUP.PlanParamRow Is Nothing Then
            If myRUP.Settings.SaveParam Then myRUP.PlanParamRow("ShowHInterIm") = DesRUP.DPlanModule.VisInterHours
        End If
        Cursor = oldCursor
        If curFontSize <> 1 Then
            ZoomGridViews(0)
        End If
    End Sub


    Private Sub tsbtPlanDistHours_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtPlanDistHours.Click
        Dim oldCursor As System.Windows.Forms.Cursor = Cursor
        Cursor = Cursors.WaitCursor
        DesRUP.DPlanModule.VisDistHours = Not DesRUP.DPlanModule.VisDistHours
        If Not myRUP.PlanParamRow Is Nothing Then
            If myRUP.Settings.SaveParam Then myRUP.PlanParamRow("ShowHDistIm") = DesRUP.DPlanModule.VisDistHours
        End If
        Cursor = oldCursor
        If curFontSize <> 1 Then
            ZoomGridViews(0)
        End If
    End Sub

    Private Sub tsbtInterElectHours_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtInterElectHours.Click
        Dim frmA As New frmElectInterHours(DesRUP, myRUP)
        frmA.ShowDialog()
    End Sub

    Private Sub tsbtPlanPrPreparingHours_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtPlanPrPreparingHours.Click
        Dim oldCursor As System.Windows.Forms.Cursor = Cursor
        Cursor = Cursors.WaitCursor
        DesRUP.DPlanModule.VisPrPreparingHours = Not DesRUP.DPlanModule.VisPrPreparingHours
        If Not myRUP.PlanParamRow Is Nothing Then
            If myRUP.Settings.SaveParam Then myRUP.PlanParamRow("ShowHPrPreparingIm") = DesRUP.DPlanModule.VisPrPreparingHours
        End If

        Cursor = oldCursor
        If curFontSize <> 1 Then
            ZoomGridViews(0)
        End If


    End Sub

    Private Sub tsbtPrPreparingHours_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtPrPreparingHours.Click
        Dim frmA As New frmPrPreparingHours(DesRUP, myRUP)
        frmA.ShowDialog()
    End Sub

    ''' <summary>
    ''' The process label is shown and DoEvents is called so the label paints before the slow grid
    ''' change. The label is hidden the same way afterwards.
    ''' </summary>
    Private Sub tsbtPlanVisDetailRows_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtPlanVisDetailRows.Click
        Dim oldCursor As System.Windows.Forms.Cursor = Cursor
        Cursor = Cursors.WaitCursor
        tslProcess.Visible = True
        Application.DoEvents()
        DesRUP.DPlanModule.VisDetailRows = Not DesRUP.DPlanModule.VisDetailRows
        DesRUP.DPlanModule.UpdateGridHeight(-1, 100000, False)
        SetDetailRowsButtons()
        Cursor = oldCursor
        tslProcess.Visible = False
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' The image and text describe the next action: while detail rows are visible, the button
    ''' offers to hide them.
    ''' </summary>
    Private Sub SetDetailRowsButtons()
        Dim isView As Boolean = DesRUP.DPlanModule.VisDetailRows
        tsbtPlanVisDetailRows.Image = If(isView, My.Resources.rows_hide, My.Resources.rows_show)
        tsbtPlanVisDetailRows.Text = If(isView, "Скрыть", "Показать") & " все вложенные строки"
    End Sub


    ''' <summary>
    ''' After the footer flag flips, the current course or semester mode is applied again, so the
    ''' footer summaries and heights are rebuilt.
    ''' </summary>
    Private Sub btnFooModeSPO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFooModeSPO.Click
        DesRUP.DPlanModule.showCtrlFooter = Not DesRUP.DPlanModule.showCtrlFooter
        VisiblePlanOnCourse(DesRUP.DPlanModule.VisInfoOnCourses)
    End Sub

    Private Sub tsbtOnImestr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtOnImestr.Click
        VisiblePlanOnCourse(False)
    End Sub

    Private Sub tsbtOnCourse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtOnCourse.Click
        VisiblePlanOnCourse(True)
    End Sub

    ''' <summary>
    ''' view True means the course view and False means the semester or session view. The two
    ''' buttons are kept as opposite states of one choice.
    ''' </summary>
    Private Sub VisiblePlanOnCourse(ByVal view As Boolean)
        Dim oldCursor As System.Windows.Forms.Cursor = Cursor
        Cursor = Cursors.WaitCursor
        tslProcess.Visible = True
        Application.DoEvents()
        Try
            ' The handler is detached while Checked is set, so the change does not call back into
            ' this method. The Try means a failure here still lets the rest of the view switch
            ' run.
            RemoveHandler tsbtOnCourse.CheckedChanged, AddressOf tsbtOnCourse_Click
            tsbtOnCourse.Checked = view
            AddHandler tsbtOnCourse.CheckedChanged, AddressOf tsbtOnCourse_Click
        Catch

        End Try
        Try
            RemoveHandler tsbtOnImestr.CheckedChanged, AddressOf tsbtOnImestr_Click
            tsbtOnImestr.Checked = Not view
            AddHandler tsbtOnImestr.CheckedChanged, AddressOf tsbtOnImestr_Click
        Catch

        End Try
        ' Hours per week cannot be chosen while the course view is active.
        tsbtHoursInW.Enabled = Not view
        tsbtOnCourse.Image = If(view, My.Resources.green_r, My.Resources.grayR)
        tsbtOnImestr.Image = If(Not view, My.Resources.green_r, My.Resources.grayR)

        With DesRUP.DPlanModule
            'Меняем отображение семестра/курса в Footer
            .IsFilterCourse = view
            ' A plan with sessions (CountS > 0) filters the footer by session, and otherwise by
            ' semester.
            If myRUP.CountS > 0 Then
                .IsFilterSession = Not view
            Else
                .IsFilterImestr = Not view
            End If
            .VisInfoOnCourses = view
            'Меняем видимость столбцов семестров / курсов
            .VisibleCourse()

            ' After the course and semester columns change visibility, the footer and main-grid
            ' totals are each recomputed inside one Begin/EndSummaryUpdate pair, so each grid
            ' recalculates once.
            .ChangeVisibleColumnsInGrid("", True)
            'Перерасчитываем итоги с учетом показа итоговой строки в Footer
            DesRUP.DPlanModule.MainGridFooter.BeginSummaryUpdate()
            .ItogSummary(DesRUP.DPlanModule.MainGridFooter)
            .UpdateSummaryName(DesRUP.DPlanModule.MainGridFooter)
            DesRUP.DPlanModule.MainGridFooter.EndSummaryUpdate()
            'Перерасчитываем итоги с учетом показа итоговой строки в Main Grid
            DesRUP.DPlanModule.MainGrid.BeginSummaryUpdate()
            .ItogSummary(DesRUP.DPlanModule.MainGrid)
            .UpdateSummaryName(DesRUP.DPlanModule.MainGrid)
            DesRUP.DPlanModule.MainGrid.EndSummaryUpdate()

            UpdateHeaderHeight()
            .UpdateGridHeight(-1, 100000, True)
        End With
        Cursor = oldCursor
        tslProcess.Visible = False
        If curFontSize <> 1 Then
            ZoomGridViews(0)
        End If
        Application.DoEvents()
    End Sub

    Public Sub UpdateHeaderHeight()
        If Not DesRUP Is Nothing Then
            ' The footer height depends on the course/semester mode and on whether the
            ' re-attestation band is visible. A missing band leaves visMode False.
            Dim cuMode As Boolean = tsbtOnCourse.Checked
            Dim visMode As Boolean = False
            Try

                visMode = DesRUP.DPlanModule.MainGridHeader.Bands("gridPereattBandH").Visible
            Catch ex As Exception

            End Try
            If Not DesRUP.DPlanModule.VisHideItogi Then

                ' The footer height is taken off the container height. It subtracts 44 in course
                ' mode, otherwise 160 for SPO/NPO or 114, then 23 more for SPO/NPO with sessions
                ' and 45 for EduSPO3pp. For example, a height of 600 in semester mode with neither
                ' flag gives 600 − 114 = 486.
                SplitContainer2.SplitterDistance = SplitContainer2.Height - If(cuMode, 44, If(myRUP.EduSPO_NPO, 73 + 87, 114)) - If(myRUP.EduSPO_NPO AndAlso myRUP.CountS > 0, 23, 0) - If(myRUP.EduSPO3pp, 45, 0)
            End If
            ' The header is 63 only in course mode with the band hidden, and 83 otherwise.
            ' flagForELNENO overrides either value with 103.
            SplitContainer1.SplitterDistance = If(cuMode And Not visMode, 63, 83)
            If myRUP.flagForELNENO Then
                SplitContainer1.SplitterDistance = 103
            End If
        End If
    End Sub

    ''' <summary>
    ''' This handler is bound to both Click and CheckedChanged, so setting Checked from code also
    ''' runs it. That is why other code detaches it before syncing the button.
    ''' </summary>
    Private Sub tsbtHours_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtHours.Click, tsbtHours.CheckedChanged
        Dim oldCursor As System.Windows.Forms.Cursor = Cursor
        Cursor = Cursors.WaitCursor
        tslProcess.Visible = True
        Application.DoEvents()
        tsbtPjExport.ToolTipText = "Скорректировать часы СР и на экзамены"
        VisibleHoursPlan(True)
        tsbtPjZETParam.Visible = DesRUP.DPlanModule.IsHoursInW
        ToolStripSeparator13.Visible = DesRUP.DPlanModule.IsHoursInW
        ToolStripSeparator17.Visible = DesRUP.DPlanModule.IsHoursInW
        Cursor = oldCursor
        If curFontSize <> 1 Then
            ZoomGridViews(0)
        End If
        tslProcess.Visible = False
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Grid events are detached while per-week hours are imported, and the returned string is
    ''' passed back to AddHandler_Grid. The prgs delegate routes import progress to the status bar
    ''' and is cleared afterwards.
    ''' </summary>
    Private Sub tsbtHoursInW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtHoursInW.Click
        Dim oldCursor As System.Windows.Forms.Cursor = Cursor
        Cursor = Cursors.WaitCursor
        tslProcess.Visible = True
        DesRUP.DPlanModule.prgs = New CGDPlanModule.ProgressUpd(AddressOf Form.StatusProgress)
        Application.DoEvents()
        tsbtPjExport.ToolTipText = "Сформировать План"
        Dim MainGridID As String = DesRUP.DPlanModule.RemoveHandler_Grid(DesRUP.DPlanModule.MainGrid, False)
        ' When the plan's week distribution is not yet filled, the ZET distribution dialog is
        ' shown first, so the import has weeks to work from.
        If Not myRUP.Plan.isFillWeekTO Then
            Dim frmD As New cDistributeZET(myRUP.GYP, myRUP, True, False)
            frmD.Form.ShowDialog()
        End If
        myRUP.ModulPlan.HinWImportData()
        DesRUP.DPlanModule.AddHandler_Grid(DesRUP.DPlanModule.MainGrid, MainGridID, False)
        VisibleHoursPlan(False)
        DesRUP.DPlanModule.prgs = Nothing
        tsbtPjZETParam.Visible = DesRUP.DPlanModule.IsHoursInW
        ToolStripSeparator13.Visible = DesRUP.DPlanModule.IsHoursInW
        ToolStripSeparator17.Visible = DesRUP.DPlanModule.IsHoursInW
        Cursor = oldCursor
        If curFontSize <> 1 Then
            ZoomGridViews(0)
        End If
        tslProcess.Visible = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' view True selects total hours, so IsHoursInW becomes its opposite. The course button is
    ''' enabled only in total-hours mode.
    ''' </summary>
    Private Sub VisibleHoursPlan(ByVal view As Boolean)
        tsbtOnCourse.Enabled = view
        tsbtHours.Image = If(view, My.Resources.green_r, My.Resources.grayR)
        tsbtHoursInW.Image = If(Not view, My.Resources.green_r, My.Resources.grayR)

        With DesRUP.DPlanModule
            .IsHoursInW = Not view
            .ChangeVisibleZETColumns()
            .ChangeVisibleVZColumns()
            .ChangeVisibleColumnsInGrid("", True)
        End With
        If curFontSize <> 1 Then
            ZoomGridViews(0)
        End If
    End Sub

    ''' <summary>
    ''' Only an OK result marks the competence list and distribution for refresh.
    ''' </summary>
    Private Sub tsmiPlanIGA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiPlanIGA.Click
        Dim frm As New DialogIGA(myRUP)
        If frm.ShowDialog() = DialogResult.OK Then
            myRUP.needToUpdateCmpt_ListCmpt = True
            myRUP.needToUpdateCmpt_DistrCmpt = True
        End If
    End Sub

End Class
