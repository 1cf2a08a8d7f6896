' Toolbar handlers for the plan control that act on the focused or selected rows of the
' DPlanModule grid: merging rows into a module, adding, hiding and showing module control rows,
' converting rows to header or discipline, navigating, and setting per-row modes through
' myRUP.ModulPlan. Most handlers follow one sequence: read the focused row, stop if
' ПланыСтрокиЗапрет holds a matching lock for its ID, detach grid handlers with
' RemoveHandler_Grid, change the data, reattach with AddHandler_Grid using the returned string,
' then recompute group and footer summaries. Hiding and showing control rows works by editing a
' view's ActiveFilterString and copying IsCollapse into ПланыСтроки.Свернуть.
Imports SOLBEFEN
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.Utils.Drawing

Imports FastReport


Partial Public Class ucPlan
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Checks the current multi-row selection, works out a column type from it, rejects rows that
    ''' are modules or carry an Elimination lock, then asks DialogNewModul for a module ID and, on
    ''' OK, creates the module and indexes its row.
    ''' </summary>
    Private Sub tsbMergeInMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbMergeInMod.Click

        Dim rModDisc As DataRow = Nothing

        Dim idModDiscColumn As Long
        Dim ColumnTypeObj As Integer

        Dim HasError As Boolean = False

        ' The three checks each show the same warning and exit, so the first selected row read
        ' just below always exists.
        If DesRUP.DPlanModule.fSelectedRows Is Nothing Then
            MsgBox("Не указаны строки, которые нужно объединить в модуль.", MsgBoxStyle.Exclamation, "Предупреждение")
            Exit Sub
        ElseIf DesRUP.DPlanModule.fSelectedRows.Length = 0 Then
            MsgBox("Не указаны строки, которые нужно объединить в модуль.", MsgBoxStyle.Exclamation, "Предупреждение")
            Exit Sub
        ElseIf DesRUP.DPlanModule.fSelectedRows(0) Is Nothing Then
            MsgBox("Не указаны строки, которые нужно объединить в модуль.", MsgBoxStyle.Exclamation, "Предупреждение")
            Exit Sub
        End If

        ' Starts from the first selected row's TypeObject; the loop below replaces it with the
        ' TypeObject of the first Module_block row, if any, and remembers that row.
        ColumnTypeObj = CInt(Main.GetValueIsDBNull(DesRUP.DPlanModule.fSelectedRows(0).Item("TypeObject")))

        For Each row1 As DataRow In DesRUP.DPlanModule.fSelectedRows
            If row1.Item("TypeObject") = SOLBEFEN.Global.TypeObject.Module_block Then
                rModDisc = row1
                ColumnTypeObj = CInt(Main.GetValueIsDBNull(row1.Item("TypeObject")))
                Exit For
            End If
        Next

        ' The type-name filter adds 'базовая' only when the chosen type is not Module_block.
        myRUP.PlanDS.СправочникТипБлока.Select("Название='вариативная'" & If(ColumnTypeObj <> SOLBEFEN.Global.TypeObject.Module_block, " or Название='базовая'", ""))


        ' For a found block, its children are read through the relation named "Children_" plus its
        ' LevelNum, e.g. "Children_2" for LevelNum 2. ColumnTypeObj ends as the TypeObject of the
        ' last child that is neither a block nor a module object; any exception leaves it at the
        ' block value.
        If ColumnTypeObj = SOLBEFEN.Global.TypeObject.Module_block And Not rModDisc Is Nothing Then

            Dim LevRows As DataRow()
            Dim LevRow As DataRow

            Try
                LevRows = rModDisc.GetChildRows("Children_" & rModDisc.Item("LevelNum"))
                For Each LevRow In LevRows
                    If LevRow.Item("TypeObject") <> SOLBEFEN.Global.TypeObject.Module_block And LevRow.Item("TypeObject") <> SOLBEFEN.Global.TypeObject.Module_object Then
                        ColumnTypeObj = CInt(Main.GetValueIsDBNull(LevRow.Item("TypeObject")))
                    End If
                Next
            Catch ex As Exception

            End Try


        End If

        ' Any selected row that is itself a module, or has an Elimination lock, ends the whole
        ' operation here, before handlers are detached or data is touched.
        For Each row As DataRow In DesRUP.DPlanModule.fSelectedRows
            If row.Item("TypeObject") = SOLBEFEN.Global.TypeObject.Module_object Then
                MsgBox("Невозможно объединить в модуль другой модуль.", MsgBoxStyle.Exclamation, "Внимание")
                Exit Sub
            End If

            If Me.myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & row.Item("ID") & " and КодЗапрета=" & SOLBEFEN.Global.LockType.Elimination).Length > 0 Then
                MsgBox("Данная операция недоступна для строки: " & row.Item("Index") & " " & """" & row.Item("Name") & """", MsgBoxStyle.Exclamation, "Сообщение")
                Exit Sub
            End If

            If Main.GetValueIsDBNull(row.Item("TypeObject")) <> SOLBEFEN.Global.TypeObject.Module_block And Main.GetValueIsDBNull(row.Item("TypeObject")) <> ColumnTypeObj Then
            End If
        Next

        ' The returned string must be handed back to AddHandler_Grid; that reattach runs below
        ' whether or not the dialog is accepted.
        Dim strIdHandlerChanged As String = DesRUP.DPlanModule.RemoveHandler_Grid(DesRUP.DPlanModule.MainGrid, False)

        Dim SelectModule As New DialogNewModul(DesRUP, False, False)
        SelectModule.Text = "Объединить в модуль"

        Dim SelectModuleResult As DialogResult = SelectModule.ShowDialog()

        ' IDModule and HasError are copied out before Dispose so they remain usable afterwards.
        idModDiscColumn = SelectModule.IDModule
        HasError = SelectModule.HasError
        SelectModule.Dispose()

        Dim myCursor As System.Windows.Forms.Cursor = Me.Cursor

        ' The module is created only when the dialog returns OK and reports no error;
        ' IsNotUpdateCellStyle stays True for the duration and is reset to False afterwards on
        ' both paths.
        If HasError = False And SelectModuleResult = DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            DesRUP.DPlanModule.IsNotUpdateCellStyle = True
            Form.StatusProgress(20, "Выполняется объединение в модуль...", 1)
            DesRUP.DPlanModule.CreateNewModule(idModDiscColumn, 1)
            ' The new module row is looked up by its ID in ModulPlan(1), the same level 1 that was
            ' passed to CreateNewModule.
            myRUP.ModulPlan.SetIndexRow(myRUP.ModulPlan(1).Rows.Find(idModDiscColumn), True, False)
        End If

        DesRUP.DPlanModule.IsNotUpdateCellStyle = False

        DesRUP.DPlanModule.AddHandler_Grid(DesRUP.DPlanModule.MainGrid, strIdHandlerChanged, False)

        DesRUP.DPlanModule.RefreshGrid(Nothing)

        ' The finished status and the original cursor are restored even when the dialog was
        ' cancelled.
        Form.StatusProgress(100, "Готово", 2)
        Me.Cursor = myCursor

    End Sub


    ''' <summary>
    ''' Requires the focused row to be a Module_object. After the dialog returns OK, the chosen
    ''' controls in frm.ContrImColl are added under the module, object numbers are recomputed, and
    ''' column visibility and summaries are refreshed.
    ''' </summary>
    Private Sub tsbAddControlMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAddControlMod.Click

        Dim rowModule As DataRow = TryCast(DesRUP.DPlanModule.MainGrid.GridControl.FocusedView, Grid.GridView).GetFocusedDataRow()

        If rowModule Is Nothing OrElse rowModule.Item("TypeObject") <> SOLBEFEN.Global.TypeObject.Module_object Then
            MsgBox("Чтобы добавить контроль по модулю, перейдите в строку модуля.", MsgBoxStyle.Exclamation, "Внимание")
            Exit Sub
        End If

        Dim frm As New DialogAddControlMod(rowModule, myRUP.ModulPlan, False)
        If frm.ShowDialog() = DialogResult.OK Then

            ' Handlers are detached only after OK, so a cancelled dialog leaves the grid as it
            ' was.
            Dim strIdHandlerChanged As String = DesRUP.DPlanModule.RemoveHandler_Grid(DesRUP.DPlanModule.MainGrid, False)

            myRUP.ModulPlan.AddControlMod(rowModule, frm.ContrImColl)
            myRUP.ModulPlan.UpdatePNumberObject()

            DesRUP.DPlanModule.ChangeVisibleCtrlColumns(False)
            DesRUP.DPlanModule.ChangeVisibleColumnsInGrid("", True)
            DesRUP.DPlanModule.AddHandler_Grid(DesRUP.DPlanModule.MainGrid, strIdHandlerChanged, False)

            DesRUP.DPlanModule.MainGrid.UpdateGroupSummary()
            DesRUP.DPlanModule.MainGridFooter.UpdateTotalSummary()

        End If

    End Sub

    ''' <summary>
    ''' Hides one control row by excluding its ID in the focused view's filter. The row must be a
    ''' Control_object with zero ZETExp, ZETFact and HPlanItogo, and its VidObject must not be
    ''' ControlX or PracticeX.
    ''' </summary>
    Private Sub tsbHideControlMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbHideControlMod.Click

        Dim mainView As Grid.GridView = TryCast(DesRUP.DPlanModule.MainGrid.GridControl.FocusedView, Grid.GridView)
        Dim rDisc As DataRow = mainView.GetFocusedDataRow

        If Not rDisc Is Nothing Then
            If rDisc("TypeObject") <> SOLBEFEN.Global.TypeObject.Control_object Then
                MsgBox("Перейдите в строку контроля по модулю, который хотите скрыть.", MsgBoxStyle.Exclamation, "Внимание")
                Exit Sub
            End If

            If Main.GetValueIsDBNull(rDisc("ZETExp")) <> 0 Or Main.GetValueIsDBNull(rDisc("ZETFact")) <> 0 Or Main.GetValueIsDBNull(rDisc("HPlanItogo")) <> 0 Then
                MsgBox("Невозможно скрыть по модулю контроль ненулевой трудоемкости.", MsgBoxStyle.Exclamation, "Внимание")
                Exit Sub
            End If

            If rDisc("VidObject") = SOLBEFEN.Global.VidObject.ControlX Or rDisc("VidObject") = SOLBEFEN.Global.VidObject.PracticeX Then
                MsgBox("Невозможно скрыть контроль в выборном блоке.", MsgBoxStyle.Exclamation, "Внимание")
                Exit Sub
            End If

            Dim strFilter As String = mainView.ActiveFilterString
            ' Wraps a non-empty filter in parentheses only when it does not end with ")" and
            ' contains no "and", then appends the ID exclusion. Example: filter "[A]=1" and ID 57
            ' give "([A]=1) and [ID]<>57"; an empty filter gives "[ID]<>57".
            strFilter = If(strFilter <> "" And Microsoft.VisualBasic.Right(strFilter, 1) <> ")" And InStrRev(strFilter, "and") = 0, "(", "") & strFilter & If(strFilter <> "" And Microsoft.VisualBasic.Right(strFilter, 1) <> ")" And InStrRev(strFilter, "and") = 0, ")", "") & If(strFilter = "", "", " and ") & "[ID]<>" & rDisc("ID")
            mainView.ActiveFilterString = strFilter
            ' The collapse flag goes to the grid row and, when ПланыСтроки has a row whose Код
            ' equals this ID, to its Свернуть as well, so both tables agree.
            rDisc("IsCollapse") = True

            If Not Me.myRUP.PlanDS.ПланыСтроки.FindByКод(rDisc("ID")) Is Nothing Then
                myRUP.PlanDS.ПланыСтроки.FindByКод(rDisc("ID")).Свернуть = rDisc("IsCollapse")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reverses the hiding for every control row under the focused module. These rows are taken
    ''' from ModulPlan at LevelNum + 1 by IDParent, and the filter edited is the child view in
    ''' GridColl at the focused view's Tag + 1.
    ''' </summary>
    Private Sub tsbShowControlMod_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbShowControlMod.Click

        Dim mainView As Grid.GridView = TryCast(DesRUP.DPlanModule.MainGrid.GridControl.FocusedView, Grid.GridView)
        Dim rMod As DataRow = mainView.GetFocusedDataRow

        If rMod Is Nothing OrElse rMod.Item("TypeObject") <> SOLBEFEN.Global.TypeObject.Module_object Then
            MsgBox("Чтобы показать контроль по модулю, перейдите в строку модуля.", MsgBoxStyle.Exclamation, "Внимание")
            Exit Sub
        End If

        Dim CloneRows() As DataRow = Me.myRUP.ModulPlan(CInt(rMod.Item("LevelNum") + 1)).Select("IDParent=" & rMod.Item("ID") & " and TypeObject=" & SOLBEFEN.Global.TypeObject.Control_object)
        Dim CloneView As GridView = DesRUP.DPlanModule.GridColl(mainView.Tag + 1)
        Dim strCloneFilter As String = CloneView.ActiveFilterString

        For Each cloneRow As DataRow In CloneRows
            ' A clause at the very start is removed, the rest is trimmed and a leading "And " is
            ' dropped. Otherwise " And [ID] <> id" is removed. Example with id 5: "[ID] <> 5 And
            ' [ID] <> 9" becomes "And [ID] <> 9" and then "[ID] <> 9".
            If InStr(strCloneFilter, "[ID] <> " & cloneRow.Item("ID")) = 1 Then
                strCloneFilter = Replace(strCloneFilter, "[ID] <> " & cloneRow.Item("ID"), "")
                strCloneFilter = Trim(strCloneFilter)
                If InStr(strCloneFilter, "And") = 1 Then
                    strCloneFilter = Replace(strCloneFilter, "And ", "", 1, 1)
                End If
            Else
                strCloneFilter = Replace(strCloneFilter, " And [ID] <> " & cloneRow.Item("ID"), "")
            End If

            ' Every control row of the module is marked expanded and copied to Свернуть, including
            ' rows whose clause was not in the filter.
            cloneRow.Item("IsCollapse") = False

            If Not Me.myRUP.PlanDS.ПланыСтроки.FindByКод(cloneRow.Item("ID")) Is Nothing Then
                myRUP.PlanDS.ПланыСтроки.FindByКод(cloneRow.Item("ID")).Свернуть = cloneRow.Item("IsCollapse")
            End If
        Next

        ' The edited filter is applied once, after all clauses have been removed.
        CloneView.ActiveFilterString = strCloneFilter

    End Sub

    ''' <summary>
    ''' Unlike the other handlers, this one refuses the row if any lock exists for it, whatever the
    ''' lock type. Me.Update repaints the status and the tslProcess indicator before
    ''' ConvertToMainDisc runs.
    ''' </summary>
    Private Sub tsbПреобразоватьВЗаголовок_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbПреобразоватьВЗаголовок.Click, tsbtПреобразоватьВЗаголовок.Click

        Dim rModDisc As DataRow = DirectCast(DesRUP.DPlanModule.MainGridControl.FocusedView, Grid.GridView).GetFocusedDataRow()

        If Not rModDisc Is Nothing Then

            If Me.myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & rModDisc.Item("ID")).Length > 0 Then
                MsgBox("Данная операция недоступна для выбранной строки.", MsgBoxStyle.Exclamation, "Сообщение")
                Exit Sub
            End If

            Dim myCursor As System.Windows.Forms.Cursor = Me.Cursor

            Me.Cursor = Cursors.WaitCursor
            Form.tsStatus.Text = "Выполняется преобразование в заголовок..."

            Me.tslProcess.Visible = True
            Me.Update()
            DesRUP.DPlanModule.ConvertToMainDisc()

            Form.tsStatus.Text = "Готово"

            Me.Cursor = myCursor
            Me.tslProcess.Visible = False
            Me.Update()

        End If

    End Sub

    ''' <summary>
    ''' Uses the same any-lock check as the header conversion, but shows no tslProcess indicator
    ''' around ConvertToDisc.
    ''' </summary>
    Private Sub tsbПреобразоватьВДисциплину_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbПреобразоватьВДисциплину.Click, tsbtПреобразоватьВДисциплину.Click

        Dim rModDisc As DataRow = DirectCast(DesRUP.DPlanModule.MainGridControl.FocusedView, Grid.GridView).GetFocusedDataRow()
        If Not rModDisc Is Nothing Then

            If Me.myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & rModDisc.Item("ID")).Length > 0 Then
                MsgBox("Данная операция недоступна для выбранной строки.", MsgBoxStyle.Exclamation, "Сообщение")
                Exit Sub
            End If

            Dim myCursor As System.Windows.Forms.Cursor = Me.Cursor

            Me.Cursor = Cursors.WaitCursor
            Form.tsStatus.Text = "Выполняется преобразование в обычную дисциплину..."
            Me.Update()
            DesRUP.DPlanModule.ConvertToDisc()
            Form.tsStatus.Text = "Готово"
            Me.Cursor = myCursor
        End If

    End Sub

    ''' <summary>
    ''' Each navigation and insert handler forwards directly to DPlanModule; the tsb and tsbt
    ''' buttons share one handler.
    ''' </summary>
    Private Sub tsbPlanNavUPDisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPlanNavUPDisc.Click, tsbtPlanNavUPDisc.Click
        DesRUP.DPlanModule.NavUpDisc()
    End Sub

    Private Sub tsbPlanNavDownDisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPlanNavDownDisc.Click, tsbtPlanNavDownDisc.Click
        DesRUP.DPlanModule.NavDownDisc()
    End Sub

    Private Sub tsbPlanInsertNewRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPlanInsertNewRow.Click
        Me.DesRUP.DPlanModule.InsertRow()
    End Sub

    ''' <summary>
    ''' Only an Editing lock blocks this. After ConvertToWithoutZET, the grid columns are rebuilt
    ''' only when ChangeVisibleItogoColumns returns True.
    ''' </summary>
    Private Sub tsbtWithoutZET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbWithoutZET.Click, tsbtWithoutZET.Click

        Dim rDiscBDis As DataRow
        rDiscBDis = TryCast(DesRUP.DPlanModule.MainGrid.GridControl.FocusedView, Grid.GridView).GetFocusedDataRow
        If rDiscBDis Is Nothing Then Exit Sub

        If Me.myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & rDiscBDis.Item("ID") & " and КодЗапрета=" & SOLBEFEN.Global.LockType.Editing).Length > 0 Then
            MsgBox("Данная операция недоступна для выбранной строки.", MsgBoxStyle.Exclamation, "Сообщение")
            Exit Sub
        End If

        Dim myCursor As System.Windows.Forms.Cursor = Me.Cursor

        Me.Cursor = Cursors.WaitCursor
        Form.tsStatus.Text = "Выполняется процесс..."


        Dim strIdHandlerChanged As String = DesRUP.DPlanModule.RemoveHandler_Grid(DesRUP.DPlanModule.MainGrid, False)

        myRUP.ModulPlan.ConvertToWithoutZET(rDiscBDis)

        If DesRUP.DPlanModule.ChangeVisibleItogoColumns() Then
            DesRUP.DPlanModule.ChangeVisibleColumnsInGrid("", True)
        End If

        DesRUP.DPlanModule.AddHandler_Grid(DesRUP.DPlanModule.MainGrid, strIdHandlerChanged, False)

        DesRUP.DPlanModule.MainGrid.UpdateGroupSummary()
        DesRUP.DPlanModule.MainGridFooter.UpdateTotalSummary()

        Form.tsStatus.Text = "Готово"
        Me.Cursor = myCursor
    End Sub

    ''' <summary>
    ''' Follows the same Editing-lock and handler detach/reattach sequence as the ZET handler, but
    ''' changes no columns and shows no wait cursor.
    ''' </summary>
    Private Sub tsbtAdaptation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtAdaptation.Click

        Dim rDiscBDis As DataRow
        rDiscBDis = TryCast(DesRUP.DPlanModule.MainGrid.GridControl.FocusedView, Grid.GridView).GetFocusedDataRow
        If rDiscBDis Is Nothing Then Exit Sub

        If Me.myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & rDiscBDis.Item("ID") & " and КодЗапрета=" & SOLBEFEN.Global.LockType.Editing).Length > 0 Then
            MsgBox("Данная операция недоступна для выбранной строки.", MsgBoxStyle.Exclamation, "Сообщение")
            Exit Sub
        End If

        Dim strIdHandlerChanged As String = DesRUP.DPlanModule.RemoveHandler_Grid(DesRUP.DPlanModule.MainGrid, False)

        Me.myRUP.ModulPlan.SetAdaptation(rDiscBDis)

        DesRUP.DPlanModule.AddHandler_Grid(DesRUP.DPlanModule.MainGrid, strIdHandlerChanged, False)

        DesRUP.DPlanModule.MainGrid.UpdateGroupSummary()
        DesRUP.DPlanModule.MainGridFooter.UpdateTotalSummary()

    End Sub


    Private Sub tsbIzPhizkult_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbIzPhizkult.Click, tsbtIzPhizkult.Click
        Dim rDisc As DataRow = TryCast(DesRUP.DPlanModule.MainGrid.GridControl.FocusedView, Grid.GridView).GetFocusedDataRow

        ' Refreshes the grid without changing any data.
        DesRUP.DPlanModule.RefreshGrid(Nothing)
    End Sub

    ''' <summary>
    ''' After SetDifPr, summary captions in both MainGrid and MainGridFooter are renamed only when
    ''' EduSPO_NPO is True. This happens while handlers are still detached and before the summaries
    ''' are recomputed.
    ''' </summary>
    Private Sub tsbPractDiff_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtPractDiff.Click

        Dim rDisc As DataRow = TryCast(DesRUP.DPlanModule.MainGrid.GridControl.FocusedView, Grid.GridView).GetFocusedDataRow
        If rDisc Is Nothing Then Exit Sub

        If Me.myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & rDisc.Item("ID") & " and КодЗапрета=" & SOLBEFEN.Global.LockType.Editing).Length > 0 Then
            MsgBox("Данная операция недоступна для выбранной строки.", MsgBoxStyle.Exclamation, "Сообщение")
            Exit Sub
        End If

        Dim strIdHandlerChanged As String = DesRUP.DPlanModule.RemoveHandler_Grid(DesRUP.DPlanModule.MainGrid, False)

        Me.myRUP.ModulPlan.SetDifPr(rDisc)

        If myRUP.EduSPO_NPO = True Then

            DesRUP.DPlanModule.UpdateSummaryName(DesRUP.DPlanModule.MainGrid)
            DesRUP.DPlanModule.UpdateSummaryName(DesRUP.DPlanModule.MainGridFooter)

        End If
        DesRUP.DPlanModule.AddHandler_Grid(DesRUP.DPlanModule.MainGrid, strIdHandlerChanged, False)

        DesRUP.DPlanModule.MainGrid.UpdateGroupSummary()
        DesRUP.DPlanModule.MainGridFooter.UpdateTotalSummary()

    End Sub

    ''' <summary>
    ''' Passes the focused row straight to ChangeDistributeHours, with no lock check and no handler
    ''' detachment.
    ''' </summary>
    Private Sub tsbParamPr_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtParamPr.Click

        Dim rDisc As DataRow = TryCast(DesRUP.DPlanModule.MainGrid.GridControl.FocusedView, Grid.GridView).GetFocusedDataRow
        If rDisc Is Nothing Then Exit Sub

        DesRUP.DPlanModule.ChangeDistributeHours(rDisc)

    End Sub

End Class
