' Event handlers for the main form cover several jobs: switching the database connection and
' syncing handbooks, forwarding toolbar clicks to parts of DesRUP, styling tree and grid cells,
' showing tooltips, rebuilding plan columns and norms, checking status changes, zooming grid fonts
' and editing the schedule's start and end dates. Most handlers share two objects: myRUP holds the
' loaded plan's data and DesRUP draws it. Most of them do nothing when these are Nothing. The
' flags OfflineDB and myRUP.needToUpdateGYP carry state between handlers. The column and norm
' handlers pick their helper object from the value of GetIndividualNumber.
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports SOLBEFEN

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

    Private Sub bbiConnect_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiConnect.ItemClick

        ' The whole handler runs only when a plan is loaded. With no plan, nothing happens, and
        ' the status and OfflineDB are not refreshed either.
        If myRUP IsNot Nothing Then
            ' The connection cannot be switched while more than one form is open in this process.
            If OpenForms().Count > 1 Then
                MessageBox.Show("В текущем процессе открыто несколько планов, смена подключения недоступна, т.к. это может привести к ошибкам на этапе сохранения планов! Для смены подключения запустите новый экземпляр программы", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim PathMyRup As String = ""
            ' A plan counts as loaded from the database when the folder part of its full name is
            ' "[DB]", empty or a bare backslash. For example, "[DB]\name" gives "[DB]". A plan
            ' with an empty FileName never counts as one.
            If myRUP.FileName <> "" Then PathMyRup = IO.Path.GetDirectoryName(myRUP.FullFileName)
            If myRUP.FileName <> "" And (PathMyRup = "[DB]" Or PathMyRup = "" Or PathMyRup = "\") Then
                MessageBox.Show("В текущем сеансе загружен план из базы данных, смена подключения недоступна, т.к. это может привести к ошибкам на этапе сохранения плана! Для смены подключения запустите новый экземпляр программы", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim frm As New DRANOLOR.Login.ConString
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' noDBFound is cleared before the user is checked, so a failed check below still
                ' leaves it False while OfflineDB is set True.
                noDBFound = False
                If Not DRANOLOR.classes.Login.DeterminUser(0) Then
                    MessageBox.Show("Ошибка авторизации пользователя. Попробуйте сменить параметры подключения или способ аутентификации", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    OfflineDB = True
                    SetStatusInfo()
                    Exit Sub
                End If

                ' The answer picks one of three paths. Yes pulls every handbook table listed by
                ' HandbooksForSync from the new connection. No opens the manual sync form on the
                ' plan's workspace. Cancel changes nothing.
                Dim answ1 As DialogResult = MessageBox.Show("Подключение к базе данных было изменено. Справочники в плане и базе могут отличаться." & vbCrLf & _
                                           "Если хотите их синхронизировать в автоматическом режиме, нажмите Да (рекомендуется)?" & vbCrLf & _
                                           "Для синхронизации в ручном режиме нажмите Нет (для опытных пользователей)." & vbCrLf & _
                                           "Нажмите Отмена, если не хотите выполнять синхронизацию (может привести к проблемам на этапе сохранения).", "Запрос", _
                                           MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If answ1 = DialogResult.Yes Then
                    Dim poins As Cursor = Cursor
                    Cursor = Cursors.WaitCursor

                    For Each table In myRUP.MyWS.HandbooksForSync(False)
                        UseHandbookFromDB(table, cnn)
                    Next

                    ' The cursor is restored only if the loop finishes without an exception.
                    Cursor = poins
                ElseIf answ1 = DialogResult.No Then
                    Dim frm1 As New DRANOLOR.Sync.frmSync(myRUP.MyWS, Nothing, False)
                    frm1.ShowDialog()
                End If
            End If
            ' This runs whether the connection dialog was confirmed or cancelled, so OfflineDB
            ' always reflects a fresh ChkConnect result.
            OfflineDB = Not ChkConnect()
            SetStatusInfo()
        End If

    End Sub

    Private Sub bAddCmptFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bAddCmptFilter.Click
        DesRUP.DDiagramm.CmptList(True)
    End Sub

    Private Sub bClearCmptFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bClearCmptFilter.Click
        DesRUP.DDiagramm.CmptList(False)
    End Sub

    Private Sub tListPS_NodeCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs) Handles tListPS.NodeCellStyle
        ' Nodes tagged "[note]" are left-aligned. Level-0 nodes get one background colour and all
        ' deeper nodes get a lighter one.
        If e.Node.Tag?.ToString = "[note]" Then e.Appearance.TextOptions.HAlignment = HorzAlignment.Near
        If e.Node.Level = 0 Then e.Appearance.BackColor = Color.FromArgb(221, 231, 234) Else e.Appearance.BackColor = Color.FromArgb(242, 244, 236)
    End Sub

    Private Sub tListPS_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tListPS.Resize
        ' Column 1 takes the width left after column 0 and whichever of columns 2 to 4 are
        ' visible, less one pixel. For example, width 800, column 0 at 200, column 2 visible at
        ' 100, column 3 hidden and column 4 visible at 80 gives 800-200-100-0-80-1 = 419.
        tListPS.Columns(1).Width = tListPS.Width - tListPS.Columns(0).Width - If(tListPS.Columns(2).Visible, tListPS.Columns(2).Width, 0) - If(tListPS.Columns(3).Visible, tListPS.Columns(3).Width, 0) - If(tListPS.Columns(4).Visible, tListPS.Columns(4).Width, 0) - 1
    End Sub

    Private Sub tsbAddComplexFK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbAddComplexFK.Click
        If DesRUP IsNot Nothing Then DesRUP.DSpec.AddComplexFK()
    End Sub

    Private Sub tsbEditSpecCtrl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbEditSpecCtrl.Click
        If DesRUP IsNot Nothing Then DesRUP.DSpec.EditComplexFK()
    End Sub

    Private Sub tsbShowComis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbShowComis.Click
        SplitSpec.Panel2Collapsed = Not SplitSpec.Panel2Collapsed
    End Sub

    Private Sub tsbAddSpecComis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAddSpecComis.Click
        If DesRUP IsNot Nothing Then DesRUP.DSpec.AddSpecComis()
    End Sub

    Private Sub tsbEditSpecComis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEditSpecComis.Click
        If DesRUP IsNot Nothing Then DesRUP.DSpec.EditSpecComis()
    End Sub

    Private Sub tsbDelSpecComis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelSpecComis.Click
        If DesRUP IsNot Nothing Then DesRUP.DSpec.DelSpecComis()
    End Sub

    Private Sub tsbAddMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAddMember.Click
        If DesRUP IsNot Nothing Then DesRUP.DSpec.AddComisMember()
    End Sub

    Private Sub ttNote_GetActiveObjectInfo(ByVal sender As Object, ByVal e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ttNote.GetActiveObjectInfo
        If myRUP Is Nothing Then Exit Sub
        ' A tooltip is built only when none has been set yet and the pointer is over gcSpecComis.
        If e.Info Is Nothing And e.SelectedControl.Equals(gcSpecComis) Then
            Dim View As GridView = TryCast(gcSpecComis.FocusedView, GridView)
            Dim hi As GridHitInfo = View.CalcHitInfo(e.ControlMousePosition)
            ' Only cells in the КодВидаРабот column get a tooltip. It shows the name found for
            ' that code in the work-type handbook.
            If hi.InRowCell AndAlso hi.Column.FieldName = "КодВидаРабот" Then
                Dim row = View.GetDataRow(hi.RowHandle)
                If row IsNot Nothing Then
                    ' When no handbook row matches the code, the null-conditional index yields
                    ' Nothing, so the tooltip text is empty.
                    Dim NameVR As String = myRUP.PlanDS.СправочникВидыРабот.FindByКод(CType(row("КодВидаРабот"), Integer))?("Название")
                    ' The key joins the row handle and the column text, for example "3 - " plus
                    ' the column. This makes each cell a separate tooltip object, so the tip
                    ' refreshes when the pointer moves between cells.
                    Dim Key = hi.RowHandle.ToString & " - " & hi.Column.ToString
                    e.Info = New DevExpress.Utils.ToolTipControlInfo(Key, NameVR)
                End If
            End If
        End If
    End Sub


    Private Sub GridSigns_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridSigns.CustomDrawCell
        ' Empty or DBNull cells in these two columns show a grey placeholder prompt instead of
        ' blank text.
        If e.Column.Name = "GridColumn16" Or e.Column.Name = "GridColumn17" Then
            If e.CellValue Is Nothing OrElse IsDBNull(e.CellValue) Then
                e.DisplayText = "[Добавить]"
                e.Appearance.ForeColor = Color.Gray
            End If
        End If
    End Sub

    Private Sub chkShowTrud_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkShowTrud.CheckedChanged
        If DesRUP IsNot Nothing Then DesRUP.DPractice.ShowTrud(chkShowTrud.Checked)
    End Sub

    Private Sub bbiCreateMatrixCmpt_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCreateMatrixCmpt.ItemClick
        Dim objCALTANIX As New clCALTANIX(DesRUP, myRUP)
        objCALTANIX.CreateMatrixCmpt(PathForCALTANIX)
    End Sub

    Private Sub ДисциплиныToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ДисциплиныToolStripMenuItem.Click
        Dim DialogObjec As New DialogObjects(myRUP, Nothing)
        DialogObjec.ShowDialog()
    End Sub

    Private Sub txtKontRItogo_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtKontRItogo.EditValueChanged
        If myRUP Is Nothing OrElse myRUP.MyPlanRow Is Nothing Then Exit Sub
        ' Empty text is stored as 0. Any other text is converted to the field's type on
        ' assignment.
        myRUP.MyPlanRow.ИзученоКонтЧасов = If(txtKontRItogo.Text = "", 0, txtKontRItogo.Text)
        ' The reduce grid's total is refreshed at once so that it includes the new contact-hour
        ' value.
        DesRUP.DReduceNew.Grid.UpdateTotalSummary()
    End Sub

    Private Sub bbiCreateCmptMINOTIX_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCreateCmptMINOTIX.ItemClick
        Dim objMINOTIX As New clMINOTIX(DesRUP, myRUP)
        objMINOTIX.CreateTableCmpt(PathForMINOTIX)
    End Sub

    Private Sub tsbtAddColumnELNENO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtAddColumnELNENO.Click
        ' And binds tighter than Or here. The handler stops when a flag is set but its matching
        ' helper object is Nothing.
        If myRUP.flagForELNENO And myRUP.ClELNENO Is Nothing Or myRUP.flagForZALVEREN And myRUP.ClZALVEREN Is Nothing Then Exit Sub

        ' The value returned here must be passed back to AllGridEndUpdates below, so the two calls
        ' stay paired.
        Dim SumsName = DesRUP.DPlanModule.AllGridBeginUpdates()

        ' For each known value, the helper first deletes its existing columns and then adds them
        ' again, so repeated clicks do not duplicate columns. Any other value skips this step.
        Select Case GetIndividualNumber()
            Case "3498"
                myRUP.ClELNENO.DeleteColumnELNENO()
                myRUP.ClELNENO.AddVZColumnELNENO()
            Case "3003"
                myRUP.ClZALVEREN.DeleteColumnZALVEREN()
                myRUP.ClZALVEREN.AddVZColumnZALVEREN()
            Case "2681"
                myRUP.ClAlteDex.DeleteColumnTORVIDOR()
                myRUP.ClAlteDex.AddVZColumnTORVIDOR()
            Case "5005"
                myRUP.ClFENNOTO.DeleteColumnFENNOTO()
                myRUP.ClFENNOTO.AddVZColumnFENNOTO()
        End Select

        Dim oldcur As Cursor = Cursor
        Cursor = Cursors.WaitCursor
        tsStatus.Text = "Выполняется процесс..."
        Me.Update()

        ' The three plan grids are unbound before AddColumnVZ changes the plan's columns. Rebuild,
        ' FilterData and the course rebuild then run in this order before updates end.
        DesRUP.DPlanModule.MainGrid.GridControl.DataSource = Nothing
        DesRUP.DPlanModule.MainGridHeader.GridControl.DataSource = Nothing
        DesRUP.DPlanModule.MainGridFooter.GridControl.DataSource = Nothing

        myRUP.AddColumnVZ()
        DesRUP.DPlanModule.Rebuild()
        ' Data is filtered by the plan row's КодАктивногоООП value.
        DesRUP.DPlanModule.FilterData(GetValueIsDBNull(myRUP.MyPlanRow("КодАктивногоООП")))
        DesRUP.DCourse.Rebuild()
        DesRUP.DPlanModule.AllGridEndUpdates(SumsName, False)
        DesRUP.DPlanModule.UpdateGridHeight(-1, 100000, False)
        DesRUP.DPlanModule.MainGrid.UpdateGroupSummary()
        DesRUP.DPlanModule.MainGridFooter.UpdateTotalSummary()

        ' The norms grid is unbound and then rebuilt from the helper's freshly filled norms table,
        ' sorted by Number ascending. If GetIndividualNumber matches no case, ViewNormy stays
        ' Nothing and the grid is left empty.
        GridControlVZAtt.DataSource = Nothing
        Dim ViewNormy As DataView = Nothing
        Select Case GetIndividualNumber()
            Case "3498"
                myRUP.ClELNENO.InitDataTableNormyELNENO()
                myRUP.ClELNENO.AddNormyInTable()
                ViewNormy = New DataView(myRUP.ClELNENO.dtNormyELNENO, "", "Number ASC", DataViewRowState.CurrentRows)
            Case "3003"
                myRUP.ClZALVEREN.InitDataTableNormyZALVEREN()
                myRUP.ClZALVEREN.AddNormyInTable()
                ViewNormy = New DataView(myRUP.ClZALVEREN.dtNormyZALVEREN, "", "Number ASC", DataViewRowState.CurrentRows)
            Case "2681"
                myRUP.ClAlteDex.InitDataTableNormyTORVIDOR()
                myRUP.ClAlteDex.AddNormyInTable()
                ViewNormy = New DataView(myRUP.ClAlteDex.dtNormyTORVIDOR, "", "Number ASC", DataViewRowState.CurrentRows)
            Case "5005"
                myRUP.ClFENNOTO.InitDataTableNormyFENNOTO()
                myRUP.ClFENNOTO.AddNormyInTable()
                ViewNormy = New DataView(myRUP.ClFENNOTO.dtNormyFENNOTO, "", "Number ASC", DataViewRowState.CurrentRows)
        End Select
        GridControlVZAtt.DataSource = ViewNormy
        DesRUP.DNorm.UpdateGridSize(GridVZAtt)

        tsStatus.Text = "Готово"
        ' The cursor and status are restored only when every step above completes without an
        ' exception.
        Cursor = oldcur
    End Sub

   
    Private Sub tsbtOK_ELNENO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtOK_ELNENO.Click
        ' This check also stops the handler for the value "5005" when ClFENNOTO is Nothing. The
        ' same And-before-Or precedence applies.
        If myRUP.flagForELNENO And myRUP.ClELNENO Is Nothing Or myRUP.flagForZALVEREN And myRUP.ClZALVEREN Is Nothing Or GetIndividualNumber() = "5005" And myRUP.ClFENNOTO Is Nothing Then Exit Sub
        Dim SumsName = ""
        Dim oldcur As Cursor = Cursor
        Cursor = Cursors.WaitCursor
        tsStatus.Text = "Выполняется процесс..."
        Me.Update()

        ' The footer's BeginDataUpdate is opened on its own, before AllGridBeginUpdates, and is
        ' closed last by EndDataUpdate.
        DesRUP.DPlanModule.MainGridFooter.BeginDataUpdate()
        SumsName = DesRUP.DPlanModule.AllGridBeginUpdates()
        Dim DistrKH As New clDistrKontactHours(myRUP, GetIndividualNumber, myRUP.PlanDS)
        ' Contact hours are cleared first, then the norms change, and only then are hours
        ' distributed again. The distribution therefore works from the updated norms.
        DistrKH.ClearKontactHours()

        Select Case GetIndividualNumber()
            Case "3498"
                myRUP.ClELNENO.ChangeNormy()
            Case "3003"
                myRUP.ClZALVEREN.ChangeNormy()
            Case "2681"
                myRUP.ClAlteDex.ChangeNormy()
            Case "5005"
                myRUP.ClFENNOTO.ChangeNormy()
        End Select

        DistrKH.DistributeKontactHours()

        ' Only when the ZALVEREN flag is set are the SR hours exported.
        If myRUP.flagForZALVEREN Then
            myRUP.ClZALVEREN.ExportSRShoursIntoIFR()
        End If

        ' Module tables are reimported and parent rows refilled before the grids leave update
        ' mode, so the summaries are recalculated on current data.
        myRUP.ModulPlan.ImportInfoInMyTables(False, False, False)
        myRUP.ModulPlan.FillParentRows(True, False)

        DesRUP.DPlanModule.AllGridEndUpdates(SumsName, False)
        DesRUP.DPlanModule.MainGrid.UpdateGroupSummary()
        DesRUP.DPlanModule.MainGridFooter.EndDataUpdate()
        ' The user is switched to the new-plan tab to see the result.
        TabMain.SelectedTab = tpNewPlan

        tsStatus.Text = "Готово"
        Cursor = oldcur
    End Sub

    Private Sub imcmbStatus_EditValueChanging(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles imcmbStatus.EditValueChanging
        ' Status changes are refused when no plan or plan row is loaded, or when working offline.
        If myRUP Is Nothing OrElse myRUP.MyPlanRow Is Nothing OrElse OfflineDB Then
            e.Cancel = True
            Exit Sub
        End If

        ' A non-empty code from SpecCheckCode checks the whole workspace and returns a table of
        ' problems. Any row cancels the change and opens them in a log form.
        Dim code = SpecCheckCode()
        If code <> "" Then
            Dim TblChk As DataTable = ChangeStatus(myRUP.MyWS, code, e.NewValue, Nothing, False)
            If TblChk.Rows.Count > 0 Then
                e.Cancel = True
                Dim FormLog As New DRANOLOR.frmLog(TblChk, "Результаты проверки заполненности планов", False)
                FormLog.ShowDialog()
                Exit Sub
            End If
        Else
            ' Without such a code, only this plan is checked. A non-empty message cancels the
            ' change and is shown to the user.
            Dim Mess As String = ChangeStatus(myRUP.MyPlanRow, e.NewValue, Nothing, False)
            If Mess <> "" Then
                e.Cancel = True
                MessageBox.Show(Mess, "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub


    ''' <summary>
    ''' One handler serves both grids. Ctrl plus wheel zooms in on a positive delta and zooms out
    ''' otherwise, including a zero delta. Any exception thrown while zooming is ignored.
    ''' </summary>
    Private Sub GridCompetence_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridCompetence.MouseWheel, GridObject.MouseWheel
        Try
            With My.Computer.Keyboard
                If .CtrlKeyDown Then
                    If e.Delta > 0 Then
                        ZoomFontInGridViewByStep(GridCompetence, True, GridObject, Nothing, Nothing, True, True, True)
                    Else
                        ZoomFontInGridViewByStep(GridCompetence, False, GridObject, Nothing, Nothing, True, True, True)
                    End If

                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub bbiCreateCardCmpt_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCreateCardCmpt.ItemClick
        If myRUP IsNot Nothing Then
            myRUP.CreateCardCmptVELVALIO()
        End If
    End Sub

    Private Sub bbiCreateOPOP_RENTENOR_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCreateOPOP_RENTENOR.ItemClick
        If myRUP IsNot Nothing Then
            ' OST above 3.5 picks the pp variant. For example, 4 calls CreateOPOPpp_RENTENOR and 3
            ' calls CreateOPOPp_RENTENOR.
            If myRUP.OST > 3.5 Then
                myRUP.CreateOPOPpp_RENTENOR()
            Else
                myRUP.CreateOPOPp_RENTENOR()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Five date editors share this handler, but only StartImDateEdit's value is examined,
    ''' whichever one raised the event.
    ''' </summary>
    Private Sub StartImDateEdit_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DateEdit1.EditValueChanged, DateEdit4.EditValueChanged, DateEdit3.EditValueChanged, StartImDateEdit.EditValueChanged, DateEdit2.EditValueChanged
        If myRUP IsNot Nothing Then
            If StartImDateEdit.EditValue IsNot Nothing AndAlso Not IsDBNull(StartImDateEdit.EditValue) Then
                ' Nothing is recalculated unless the new start differs from the active period's
                ' stored first date. Any difference sets needToUpdateGYP.
                If myRUP.GYP.FirstDate(myRUP.GYP.ActiveCourse, myRUP.GYP.ActiveImestr) <> StartImDateEdit.EditValue Then
                    myRUP.needToUpdateGYP = True
                    ' For the first period of course 1, the schedule is regenerated only in three
                    ' cases. The first is when the start year changes. The second is when there is
                    ' more than one period and the new start reaches the next period's start. The
                    ' third is when there is a single course and the new start reaches the last
                    ' date. Other changes only set the redraw flag.
                    If myRUP.GYP.ActiveCourse = 1 And myRUP.GYP.ActiveImestr = 1 Then
                        If DatePart(DateInterval.Year, StartImDateEdit.EditValue) <> DatePart(DateInterval.Year, myRUP.GYP.FirstDate(myRUP.GYP.ActiveCourse, myRUP.GYP.ActiveImestr)) Or (myRUP.CountI > 1 AndAlso StartImDateEdit.EditValue >= myRUP.GYP.FirstDate(myRUP.GYP.ActiveCourse, myRUP.GYP.ActiveImestr + 1)) Or (myRUP.CountC = 1 AndAlso StartImDateEdit.EditValue >= myRUP.GYP.LastDate(myRUP.GYP.ActiveCourse, myRUP.GYP.CountI)) Then
                            myRUP.GYP.UpdateFirstDateGYP(myRUP.GYP.ActiveCourse, myRUP.GYP.ActiveImestr, StartImDateEdit.EditValue)
                            ' The schedule is converted to calendar form and its data read again
                            ' before the end date is looked up.
                            myRUP.ConvertToCalendarGYP(False, False)
                            myRUP.Read_GYP_DS()
                            If myRUP.CountC = 1 Then
                                ' The latest DateElementGYP among cells of this plan's schedule in
                                ' the last course becomes the end date. For example, КодГрафика 12
                                ' and CountC 1 give the filter "КодГрафика=12 and Курс=1". It is
                                ' applied only when the result is later than Date.MinValue.
                                Dim EndImDate = GetValueIsDBNull(myRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(DateElementGYP)", "КодГрафика=" & myRUP.MyPlanRow.КодГрафика & " and Курс=" & myRUP.CountC))
                                If EndImDate > Date.MinValue Then
                                    myRUP.GYP.UpdateEndDateGYP(myRUP.GYP.ActiveCourse, myRUP.GYP.ActiveImestr, EndImDate)
                                End If
                            End If
                        End If
                    Else
                        ' Later periods shift the first date in place and then update the course's
                        ' parent totals without regenerating the whole schedule.
                        myRUP.GYP.ChangeFirstDate(StartImDateEdit.EditValue)
                        myRUP.GYP.UpdateFirstDateGYP(myRUP.GYP.ActiveCourse, myRUP.GYP.ActiveImestr, StartImDateEdit.EditValue)
                        myRUP.GYP.UpdateSymParent(myRUP.GYP.ActiveCourse, False)
                    End If
                End If
            End If

            ' The flag is read but not cleared here, so a value left set by an earlier change also
            ' triggers the redraw.
            If myRUP.needToUpdateGYP Then
                ' The label shows the course's first year and last year in parentheses, separated
                ' by a hyphen.
                lblUchYears.Text = "(" & DatePart(DateInterval.Year, myRUP.GYP.FirstDate(myRUP.GYP.ActiveCourse, 1)) & "-" & DatePart(DateInterval.Year, myRUP.GYP.LastDate(myRUP.GYP.ActiveCourse, 0)) & ")"
                DesRUP.DGYP.RunDesignerNew(gridGYP, 0, 0, False, 0)
                DesRUP.DGYP.FillData()
                DesRUP.DGYP.UpdateDateInPivotTable()
            End If

            ' For a single-course plan with EduDPO set, the end editor is reset to the active
            ' period's last date. Its minimum becomes the day after the start, and its maximum the
            ' largest date value. Setting its value may raise EndImDateEdit_EditValueChanged.
            If myRUP.EduDPO AndAlso myRUP.CountC = 1 Then
                EndImDateEdit.EditValue = myRUP.GYP.LastDate(myRUP.GYP.ActiveCourse, myRUP.GYP.ActiveImestr)
                EndImDateEdit.Properties.MinValue = DateAdd(DateInterval.Day, 1, StartImDateEdit.EditValue)
                EndImDateEdit.Properties.MaxValue = #12/31/9999#
            End If
        End If
    End Sub

    Private Sub EndImDateEdit_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles EndImDateEdit.EditValueChanged
        If myRUP IsNot Nothing Then
            ' The new end is applied only when it differs from the stored last date. The schedule
            ' data is then read again before the redraw below.
            If myRUP.GYP.LastDate(myRUP.GYP.ActiveCourse, myRUP.GYP.ActiveImestr) <> EndImDateEdit.EditValue Then
                myRUP.needToUpdateGYP = True
                myRUP.GYP.ChangeLastDate(EndImDateEdit.EditValue)
                myRUP.GYP.UpdateEndDateGYP(myRUP.GYP.ActiveCourse, myRUP.GYP.ActiveImestr, EndImDateEdit.EditValue)
                myRUP.Read_GYP_DS()
            End If

            If myRUP.needToUpdateGYP Then
                lblUchYears.Text = "(" & DatePart(DateInterval.Year, myRUP.GYP.FirstDate(myRUP.GYP.ActiveCourse, 1)) & "-" & DatePart(DateInterval.Year, myRUP.GYP.LastDate(myRUP.GYP.ActiveCourse, 0)) & ")"
                DesRUP.DGYP.RunDesignerNew(gridGYP, 0, 0, False, 0)
                DesRUP.DGYP.FillData()
                DesRUP.DGYP.UpdateDateInPivotTable()
            End If
        End If
    End Sub
End Class
