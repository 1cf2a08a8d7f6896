' Code behind the plan form's schedule (GYP) tools switches a plan to calendar-date planning and
' keeps the course, period and start-date controls in step with the active course and period held
' in myRUP.GYP. Course or period changes recompute the start-date bounds through SetMinMaxDate,
' load the start date and rebuild the schedule grid through DesRUP.DGYP. Each programmatic change
' to a linked control detaches that control's change handler first, so handlers do not fire on
' each other. The remaining handlers open plan dialogs, toggle plan flags or reformat grid display
' text.
Imports SOLBEFEN.dsSOLBEFEN
Imports FlexCell
Imports SOLBEFEN
Imports DRANOLOR
Imports DRANOLOR.forms
Imports DevExpress.XtraEditors
Imports FastReport
Imports DevExpress.XtraGrid.Views.Base

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Converts the plan to calendar scheduling and then reshapes the schedule UI for it. The plan
    ''' must be loaded and the user must confirm both the warning and the first-date dialog;
    ''' cancelling either leaves the plan untouched.
    ''' </summary>
    Private Sub bbiCalendarGYP_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCalendarGYP.ItemClick
        If myRUP Is Nothing OrElse myRUP.PlanParamRow Is Nothing Then Return
        If MsgBox("При переходе к календарного типу планирования графика рекомендуется иметь резервную копию файла плана со старым типом планирования.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, "Внимание") = MsgBoxResult.Cancel Then Return
        Dim dlg As dlgFirstDateGYP
        dlg = New dlgFirstDateGYP(myRUP)
        If dlg.ShowDialog() <> DialogResult.OK Then
            Return
        End If
        Dim Cur As Cursor = Cursor
        Cursor = Cursors.WaitCursor
        tsStatus.Text = "Выполняется процесс..."
        Update()
        ' All semester-schedule rows are cleared before the new first date is written and the plan
        ' is converted, so the old-type semester data does not carry over.
        myRUP.ModulPlan.DeleteAllRows(myRUP.PlanDS.ПланыГрафикиСеместры)
        myRUP.GYP.UpdateFirstDateGYP(myRUP.GYP.ActiveCourse, myRUP.GYP.ActiveImestr, dlg.FirstDate)
        ' For DPO plans with a single course, the dialog's end date is also applied to the last
        ' period (CountC, CountI).
        If myRUP.EduDPO AndAlso myRUP.CountC = 1 Then
            myRUP.GYP.UpdateEndDateGYP(myRUP.CountC, myRUP.CountI, dlg.EndDate)
        End If
        myRUP.PlanParamRow.TypeGYP = 1
        myRUP.ConvertToCalendarGYP(False, True)
        myRUP.Read_GYP_DS()
        myRUP.PlanParamRow.SesViewOption = 1
        ' The end-date editor and the taller group boxes (65/130 instead of 38/108) are used only
        ' for new-type schedules of a single course with EduForm 13 or 105.
        Dim EnableDlg As Boolean = myRUP.IsNewGYP AndAlso (myRUP.EduForm = 13 OrElse myRUP.EduForm = 105) AndAlso myRUP.CountC = 1
        bbiCalendarGYP.Visibility = If(myRUP.IsNewGYP, DevExpress.XtraBars.BarItemVisibility.Never, DevExpress.XtraBars.BarItemVisibility.Always)
        tsGYPNav.Visible = Not myRUP.IsNewGYP
        groupPultSem.Visible = Not myRUP.IsNewGYP
        GroupBoxDateGYP.Visible = myRUP.IsNewGYP
        GroupBoxDateGYP.Height = If(EnableDlg, 65, 38)
        GroupBoxIMestersBegins.Height = If(EnableDlg, 130, 108)
        EndImDateEdit.Visible = EnableDlg
        GroupBoxVisibleCourseGYP.Visible = myRUP.IsNewGYP
        ' The seven-days-in-last-week option does not apply to new-type schedules, so it is
        ' cleared both in the plan and on the checkbox.
        If myRUP.IsNewGYP Then
            myRUP.PlanParamRow.IsSevenDaysInLastWeekGYP = False
            chkIsSevenDaysInLastW.Checked = False
        End If
        chkIsSevenDaysInLastW.Visible = Not myRUP.IsNewGYP AndAlso myRUP.TypeViewGYPPivot = 1
        btnExportParamSevenDaysInWeek.Visible = Not myRUP.IsNewGYP AndAlso myRUP.TypeViewGYPPivot = 1
        tsmiGYPViewDate.Visible = Not myRUP.IsNewGYP
        tsmiGYPViewMonth.Visible = Not myRUP.IsNewGYP
        tsmiSesViewOption.Visible = Not myRUP.IsNewGYP
        tsmiUpdateDateGYP.Visible = myRUP.IsNewGYP
        tsmiLongFirstWeek.Visible = myRUP.IsNewGYP
        tsmiLongLastWeek.Visible = myRUP.IsNewGYP
        tsbUpdateNPD.Visible = myRUP.IsNewGYP AndAlso Not myRUP.EduSPO_NPO
        tsbRedactorNPD.Visible = myRUP.IsNewGYP AndAlso Not myRUP.EduSPO_NPO
        tsbHelpGYP.Visible = myRUP.IsNewGYP
        ' The handler is detached while the start date is loaded so that loading it is not treated
        ' as a user edit.
        RemoveHandler StartImDateEdit.EditValueChanged, AddressOf StartImDateEdit_EditValueChanged
        StartImDateEdit.EditValue = myRUP.GYP.FirstDate(myRUP.GYP.ActiveCourse, 1)
        AddHandler StartImDateEdit.EditValueChanged, AddressOf StartImDateEdit_EditValueChanged
        RemoveHandler EndImDateEdit.EditValueChanged, AddressOf EndImDateEdit_EditValueChanged
        EndImDateEdit.EditValue = myRUP.GYP.LastDate(myRUP.GYP.ActiveCourse, myRUP.GYP.ActiveImestr)
        ' For single-course DPO plans the end date must be at least one day after the start date,
        ' with no upper bound.
        If myRUP.EduDPO AndAlso myRUP.CountC = 1 Then
            EndImDateEdit.Properties.MinValue = DateAdd(DateInterval.Day, 1, CType(StartImDateEdit.EditValue, Date))
            EndImDateEdit.Properties.MaxValue = New Date(9999, 12, 31)
        End If
        AddHandler EndImDateEdit.EditValueChanged, AddressOf EndImDateEdit_EditValueChanged
        cboCourse.SelectedIndex = 0
        cboNMestr.SelectedIndex = 0
        RemoveHandler cmbVisibleCourseGYP.SelectedIndexChanged, AddressOf cmbVisibleCourseGYP_SelectedIndexChanged
        cmbVisibleCourseGYP.SelectedIndex = 0
        AddHandler cmbVisibleCourseGYP.SelectedIndexChanged, AddressOf cmbVisibleCourseGYP_SelectedIndexChanged
        ' Shows the year span from the first date of period 1 to LastDate with period 0 of the
        ' active course, e.g. "(2023-2024)".
        lblUchYears.Text = "(" & DatePart(DateInterval.Year, myRUP.GYP.FirstDate(myRUP.GYP.ActiveCourse, 1)) & "-" & DatePart(DateInterval.Year, myRUP.GYP.LastDate(myRUP.GYP.ActiveCourse, 0)) & ")"
        DesRUP.DGYP.RunDesignerNew(gridGYP, 0, 0, False, 0)
        DesRUP.DGYP.RunDesignerForPivotTable()
        DesRUP.DGYP.FillData()
        ' When the plan has sessions, session columns are shown and the splitter is moved 70
        ' pixels to make room for them.
        If (myRUP.CountS > 0) Then
            DesRUP.DGYP.ChangeVisibleSession()
            With SplitContainerGYP
                .SplitterDistance += 70
            End With
        End If
        tsStatus.Text = "Готово"
        Cursor = Cur
        MsgBox("Переход к фактическому календарному типу планирования в графике выполнен успешно!", MsgBoxStyle.Information, "Сообщение")
    End Sub

    ''' <summary>
    ''' Mirrors the visible-course selector onto cboCourse (same index, so both lists must share
    ''' order), resets to the first period and reloads the dates, week flags and grid. It does
    ''' nothing for old-type schedules.
    ''' </summary>
    Private Sub cmbVisibleCourseGYP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVisibleCourseGYP.SelectedIndexChanged
        If (Not myRUP.IsNewGYP) Then Return
        RemoveHandler cboCourse.SelectedIndexChanged, AddressOf cboCourse_SelectedIndexChanged
        cboCourse.SelectedIndex = cmbVisibleCourseGYP.SelectedIndex
        ' The active course is taken from cboCourse's item, not from this combo, because the
        ' course handler is detached and will not set it.
        myRUP.GYP.ActiveCourse = CType(cboCourse.SelectedItem, Integer)
        AddHandler cboCourse.SelectedIndexChanged, AddressOf cboCourse_SelectedIndexChanged
        RemoveHandler cboNMestr.SelectedIndexChanged, AddressOf cboNMestr_SelectedIndexChanged
        cboNMestr.SelectedIndex = 0
        myRUP.GYP.ActiveImestr = CType(cboNMestr.SelectedItem, Integer)
        AddHandler cboNMestr.SelectedIndexChanged, AddressOf cboNMestr_SelectedIndexChanged
        RemoveHandler StartImDateEdit.EditValueChanged, AddressOf StartImDateEdit_EditValueChanged
        ' Bounds are set before the start date is assigned, so the new value is checked against
        ' the limits of the new period rather than the previous one.
        SetMinMaxDate()
        StartImDateEdit.EditValue = myRUP.GYP.FirstDate(myRUP.GYP.ActiveCourse, myRUP.GYP.ActiveImestr)
        AddHandler StartImDateEdit.EditValueChanged, AddressOf StartImDateEdit_EditValueChanged
        Dim MyRows() As ПланыГрафикиСеместрыRow
        ' The long-first-week flag lives on the active course's period 1 row, and the
        ' long-last-week flag on its period CountI row. The icon is green when the flag is set and
        ' gray otherwise; if no row exists the icon is left as it was.
        MyRows = CType(myRUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & CStr(myRUP.MyPlanRow.КодГрафика) & " and Курс=" & CStr(myRUP.GYP.ActiveCourse) & " and Семестр=1"), dsSOLBEFEN.ПланыГрафикиСеместрыRow())
        If MyRows.Length > 0 Then
            tsmiLongFirstWeek.Image = If(MyRows(0)("ДлиннаяПерваяНеделя"), My.Resources.green_r, My.Resources.grayR)
        End If
        MyRows = CType(myRUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & CStr(myRUP.MyPlanRow.КодГрафика) & " and Курс=" & CStr(myRUP.GYP.ActiveCourse) & " and Семестр=" & CStr(myRUP.CountI)), dsSOLBEFEN.ПланыГрафикиСеместрыRow())
        If MyRows.Length > 0 Then
            tsmiLongLastWeek.Image = If(MyRows(0)("ДлиннаяПоследняяНеделя"), My.Resources.green_r, My.Resources.grayR)
        End If
        lblUchYears.Text = "(" & DatePart(DateInterval.Year, myRUP.GYP.FirstDate(myRUP.GYP.ActiveCourse, 1)) & "-" & DatePart(DateInterval.Year, myRUP.GYP.LastDate(myRUP.GYP.ActiveCourse, 0)) & ")"
        DesRUP.DGYP.RunDesignerNew(gridGYP, 0, 0, False, 0)
        DesRUP.DGYP.FillData()
        If (myRUP.CountS > 0) Then
            DesRUP.DGYP.ChangeVisibleSession()
        End If
    End Sub

    ''' <summary>
    ''' Returns when the selection equals the active course, which also stops re-entry when the
    ''' course is set in code, and returns for old-type schedules.
    ''' </summary>
    Private Sub cboCourse_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCourse.SelectedIndexChanged
        If (myRUP.GYP.ActiveCourse = cboCourse.SelectedItem) OrElse Not myRUP.IsNewGYP Then Return
        myRUP.GYP.ActiveCourse = CType(cboCourse.SelectedItem, Integer)
        ' The period combo's handler stays attached here, so resetting its index can run
        ' cboNMestr_SelectedIndexChanged before the lines below set the period and start date.
        cboNMestr.SelectedIndex = 0
        myRUP.GYP.ActiveImestr = CType(cboNMestr.SelectedItem, Integer)
        RemoveHandler StartImDateEdit.EditValueChanged, AddressOf StartImDateEdit_EditValueChanged
        SetMinMaxDate()
        StartImDateEdit.EditValue = myRUP.GYP.FirstDate(myRUP.GYP.ActiveCourse, 1)
        AddHandler StartImDateEdit.EditValueChanged, AddressOf StartImDateEdit_EditValueChanged
        RemoveHandler cmbVisibleCourseGYP.SelectedIndexChanged, AddressOf cmbVisibleCourseGYP_SelectedIndexChanged
        ' The visible-course combo is synchronised with its handler detached so it does not
        ' rebuild the grid a second time.
        cmbVisibleCourseGYP.SelectedIndex = cboCourse.SelectedIndex
        AddHandler cmbVisibleCourseGYP.SelectedIndexChanged, AddressOf cmbVisibleCourseGYP_SelectedIndexChanged
        Dim MyRows() As ПланыГрафикиСеместрыRow
        MyRows = CType(myRUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & CStr(myRUP.MyPlanRow.КодГрафика) & " and Курс=" & CStr(myRUP.GYP.ActiveCourse) & " and Семестр=1"), dsSOLBEFEN.ПланыГрафикиСеместрыRow())
        If MyRows.Length > 0 Then
            tsmiLongFirstWeek.Image = If(MyRows(0)("ДлиннаяПерваяНеделя"), My.Resources.green_r, My.Resources.grayR)
        End If
        MyRows = CType(myRUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & CStr(myRUP.MyPlanRow.КодГрафика) & " and Курс=" & CStr(myRUP.GYP.ActiveCourse) & " and Семестр=" & CStr(myRUP.CountI)), dsSOLBEFEN.ПланыГрафикиСеместрыRow())
        If MyRows.Length > 0 Then
            tsmiLongLastWeek.Image = If(MyRows(0)("ДлиннаяПоследняяНеделя"), My.Resources.green_r, My.Resources.grayR)
        End If
        lblUchYears.Text = "(" & DatePart(DateInterval.Year, myRUP.GYP.FirstDate(myRUP.GYP.ActiveCourse, 1)) & "-" & DatePart(DateInterval.Year, myRUP.GYP.LastDate(myRUP.GYP.ActiveCourse, 0)) & ")"
        DesRUP.DGYP.RunDesignerNew(gridGYP, 0, 0, False, 0)
        DesRUP.DGYP.FillData()
        If (myRUP.CountS > 0) Then
            DesRUP.DGYP.ChangeVisibleSession()
        End If
    End Sub

    ''' <summary>
    ''' Makes the chosen period active, recomputes the start-date bounds and shows that period's
    ''' first date. The grid is not rebuilt here.
    ''' </summary>
    Private Sub cboNMestr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNMestr.SelectedIndexChanged
        If (myRUP.GYP.ActiveImestr = cboNMestr.SelectedItem) OrElse Not myRUP.IsNewGYP Then Return
        RemoveHandler StartImDateEdit.EditValueChanged, AddressOf StartImDateEdit_EditValueChanged
        myRUP.GYP.ActiveImestr = CType(cboNMestr.SelectedItem, Integer)
        SetMinMaxDate()
        StartImDateEdit.EditValue = myRUP.GYP.FirstDate(myRUP.GYP.ActiveCourse, myRUP.GYP.ActiveImestr)
        AddHandler StartImDateEdit.EditValueChanged, AddressOf StartImDateEdit_EditValueChanged
    End Sub

    ''' <summary>
    ''' Limits the start date of the active period to fall strictly between the start of the
    ''' previous period and the start of the next one, skipping Sunday. The neighbour is in the same
    ''' course unless the active period is the first or last of its course, in which case the last
    ''' period of the previous course or the first period of the next course is used. The very first
    ''' period has no lower bound and the very last has none above.
    ''' </summary>
    Private Sub SetMinMaxDate()
        Dim C, I As Integer
        If ((myRUP.GYP.ActiveCourse = 1) And (myRUP.GYP.ActiveImestr > 1)) OrElse (myRUP.GYP.ActiveCourse > 1) Then
            If (myRUP.GYP.ActiveCourse = 1) Or (myRUP.GYP.ActiveImestr > 1) Then
                C = myRUP.GYP.ActiveCourse
                I = myRUP.GYP.ActiveImestr - 1
            Else
                C = myRUP.GYP.ActiveCourse - 1
                I = myRUP.CountI
            End If
            ' Minimum is the day after the previous start, or two days after when the previous
            ' start or the day after it is a Sunday (weekday 7 with Monday first). Example:
            ' previous start Saturday gives a Monday minimum; previous start Wednesday gives
            ' Thursday.
            StartImDateEdit.Properties.MinValue = If((DatePart(DateInterval.Weekday, myRUP.GYP.FirstDate(C, I), FirstDayOfWeek.Monday) = 7) _
                OrElse (DatePart(DateInterval.Weekday, DateAdd(DateInterval.Day, 1, myRUP.GYP.FirstDate(C, I)), FirstDayOfWeek.Monday) = 7), DateAdd(DateInterval.Day, 2, myRUP.GYP.FirstDate(C, I)), DateAdd(DateInterval.Day, 1, myRUP.GYP.FirstDate(C, I)))
        Else
            StartImDateEdit.Properties.MinValue = Date.MinValue
        End If
        ' The next period exists when a later course remains, or when the active course is the
        ' last one (GYP.CountC) and a later period (up to CountI) remains.
        If (myRUP.GYP.ActiveCourse < myRUP.GYP.CountC) OrElse (myRUP.GYP.ActiveCourse = myRUP.GYP.CountC And myRUP.GYP.ActiveImestr < myRUP.CountI) Then
            If (myRUP.GYP.ActiveCourse = myRUP.GYP.CountC) Or (myRUP.GYP.ActiveImestr < myRUP.CountI) Then
                C = myRUP.GYP.ActiveCourse
                I = myRUP.GYP.ActiveImestr + 1
            Else
                C = myRUP.GYP.ActiveCourse + 1
                I = 1
            End If
            ' Maximum is the day before the next start, or two days before when that day or the
            ' next start is a Sunday. Example: next start Monday gives a Saturday maximum; next
            ' start Sunday gives Friday.
            StartImDateEdit.Properties.MaxValue = If((DatePart(DateInterval.Weekday, DateAdd(DateInterval.Day, -1, myRUP.GYP.FirstDate(C, I)), FirstDayOfWeek.Monday) = 7) _
                OrElse (DatePart(DateInterval.Weekday, myRUP.GYP.FirstDate(C, I), FirstDayOfWeek.Monday) = 7), DateAdd(DateInterval.Day, -2, myRUP.GYP.FirstDate(C, I)), DateAdd(DateInterval.Day, -1, myRUP.GYP.FirstDate(C, I)))
        Else
            StartImDateEdit.Properties.MaxValue = New Date(9999, 12, 31)
        End If
    End Sub

    ''' <summary>
    ''' Flips the long-first-week flag on period 1 of the active course, updates its icon and
    ''' recalculates week numbers. Week numbers are recalculated even when no row matched.
    ''' </summary>
    Private Sub tsmiLongFirstWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLongFirstWeek.Click
        Dim MyRows() As ПланыГрафикиСеместрыRow
        MyRows = CType(myRUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & CStr(myRUP.MyPlanRow.КодГрафика) & " and Курс=" & CStr(myRUP.GYP.ActiveCourse) & " and Семестр=1"), ПланыГрафикиСеместрыRow())
        If MyRows.Length > 0 Then
            ' The current value is read through GetValueIsDBNull before it is negated, so the
            ' stored flag is always written back as a plain Boolean.
            MyRows(0)("ДлиннаяПерваяНеделя") = Not GetValueIsDBNull(MyRows(0)("ДлиннаяПерваяНеделя"))
            tsmiLongFirstWeek.Image = If(MyRows(0)("ДлиннаяПерваяНеделя"), My.Resources.green_r, My.Resources.grayR)
        End If
        DesRUP.DGYP.ChangeNumWeeks()
    End Sub

    ''' <summary>
    ''' Same toggle as the first week, applied to the long-last-week flag on the active course's
    ''' last period (Семестр = CountI).
    ''' </summary>
    Private Sub tsmiLongLastWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLongLastWeek.Click
        Dim MyRows() As ПланыГрафикиСеместрыRow
        MyRows = CType(myRUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & CStr(myRUP.MyPlanRow.КодГрафика) & " and Курс=" & CStr(myRUP.GYP.ActiveCourse) & " and Семестр=" & CStr(myRUP.CountI)), ПланыГрафикиСеместрыRow())
        If MyRows.Length > 0 Then
            MyRows(0)("ДлиннаяПоследняяНеделя") = Not GetValueIsDBNull(MyRows(0)("ДлиннаяПоследняяНеделя"))
            tsmiLongLastWeek.Image = If(MyRows(0)("ДлиннаяПоследняяНеделя"), My.Resources.green_r, My.Resources.grayR)
        End If
        DesRUP.DGYP.ChangeNumWeeks()
    End Sub

    ''' <summary>
    ''' Refreshes the NPD entries in the schedule, then reloads the grid so they are shown.
    ''' </summary>
    Private Sub UpdateNPD_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbUpdateNPD.Click
        myRUP.UpdateNPDinGYP()
        DesRUP.DGYP.FillData()
    End Sub

    Private Sub tsbRedactorNPD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRedactorNPD.Click
        ' The editor gets the offline flag and its negation as its two arguments.
        Dim Dlg As New NPD.frmNPDEditor(Constants.OfflineDB, Not Constants.OfflineDB)
        Dlg.ShowDialog()
    End Sub

    Private Sub tsbHelpGYP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbHelpGYP.Click
        RunHelp(5)
    End Sub

    Private Sub bbiCreateOPOP_JALRORIO_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCreateOPOP_JALRORIO.ItemClick
        If myRUP Is Nothing Then Return
        myRUP.CreateOPOPpp_JALRORIO()
    End Sub

    Private Sub bbiCreateOPOP_CALROMEX_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCreateOPOP_CALROMEX.ItemClick
        If myRUP Is Nothing Then Return
        myRUP.CreateOPOP_CALROMEX()
    End Sub

    Private Sub bbiCreateOPOP_TORLATIA_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCreateOPOP_TORLATIA.ItemClick
        If myRUP Is Nothing Then Return
        myRUP.CreateOPOP_MGUTiU()
    End Sub

    ''' <summary>
    ''' Stores the hours-per-day value for reserve days and recalculates days and hours only when it
    ''' differs from the stored value, so setting the same value in code causes no recalculation.
    ''' </summary>
    Private Sub NumericUpDownDay_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDownDay.ValueChanged
        If (DesRUP Is Nothing) OrElse (myRUP Is Nothing) OrElse (myRUP.PlanParamRow Is Nothing) Then Return
        If GetValueIsDBNull(myRUP.PlanParamRow("HoursInDayForRezervZ")) <> NumericUpDownDay.Value Then
            myRUP.PlanParamRow.HoursInDayForRezervZ = Convert.ToInt32(NumericUpDownDay.Value)
            DesRUP.DNorm.UpdateDaysAndHours()
        End If
    End Sub

    ''' <summary>
    ''' Every text edit is copied straight into the title's approver field; there is no separate
    ''' save step.
    ''' </summary>
    Private Sub txtRatif_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRatif.EditValueChanged
        If myRUP Is Nothing Then Return
        myRUP.Title.WhoRatif = txtRatif.Text
    End Sub

    Private Sub bbiReplaceKaf_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiReplaceKaf.ItemClick
        Dim RepKaf As New DialogReplaceKaf(myRUP)
        RepKaf.ShowDialog()
    End Sub

    ''' <summary>
    ''' For nodes tagged with a group row, the name column shows the group name and, when sphere
    ''' display is on, the group's sphere appended after a space.
    ''' </summary>
    Private Sub tListPS_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CustomColumnDisplayTextEventArgs) Handles tListPS.CustomColumnDisplayText
        If (e.Column.FieldName = "Наименование") AndAlso (Not e.Node.Tag Is Nothing) AndAlso (TypeOf e.Node.Tag Is псГруппыRow) Then
            Dim RowPS As псГруппыRow = CType(e.Node.Tag, dsSOLBEFEN.псГруппыRow)
            e.DisplayText = GetStrValueIsDBNull(RowPS("Группа")) & If(myRUP.MyWS.IsShowPSSphere, " " & myRUP.MyWS.GetPSSphere(RowPS.Код, 0), "")
        End If
    End Sub

    ''' <summary>
    ''' The header is written to the plan and the label only on OK and only when a plan with
    ''' parameters is loaded, although the dialog itself opens regardless.
    ''' </summary>
    Private Sub btnChangeRupHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeRupHeader.Click
        Dim RupHeader As New dlgRupHeader(myRUP)
        If RupHeader.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso myRUP IsNot Nothing AndAlso myRUP.PlanParamRow IsNot Nothing Then
            myRUP.PlanParamRow.RUPHeader = RupHeader.RupHeaderText()
            LabelUPNameAsDoc.Text = RupHeader.RupHeaderText()
        End If
    End Sub

    Private Sub bbiChangeHorZE_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiChangeHorZE.ItemClick
        If (myRUP Is Nothing) OrElse (myRUP.PlanParamRow Is Nothing) Then Return
        ' A null flag is first set to False so the toggle below gives True on the first click
        ' instead of failing on DBNull.
        If myRUP.PlanParamRow.IsIsWithoutZENull Then myRUP.PlanParamRow.IsWithoutZE = False
        myRUP.PlanParamRow.IsWithoutZE = Not myRUP.PlanParamRow.IsWithoutZE
    End Sub

    ''' <summary>
    ''' Recalculates the schedule dates, then refills the pivot table so the new dates are shown.
    ''' </summary>
    Private Sub tsmiUpdateDateGYP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiUpdateDateGYP.Click
        If myRUP Is Nothing Then Return
        myRUP.GYP.UpdateDateGYP()
        DesRUP.DGYP.FillPivotTable()
        MsgBox("Процесс выполнен успешно", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Practical-training data is refilled and the merge option reapplied each time the tab is
    ''' entered, so edits made on other tabs are picked up.
    ''' </summary>
    Private Sub tpPrPreparing_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpPrPreparing.Enter
        DesRUP.DPrPreparing.FillData(myRUP.ShowAllPrPrep)
        DesRUP.DPrPreparing.ChangeOptionMergeColumns()
        UcPrPrepHours1.GUI_Tuning()
    End Sub

    Private Sub bbiExportDolgSign_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiExportDolgSign.ItemClick
        Dim dlg As New dlgExportDolgSign(myRUP)
        dlg.ShowDialog()
    End Sub

    Private Sub tsbPreviousEdu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbPreviousEdu.Click
        Dim frmPrevEdu As New frmPreviousEdu(myRUP)
        frmPrevEdu.ShowDialog()
    End Sub

    Private Sub tsbAddCaseForm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbAddCaseForm.Click
        Dim frmCase As New frmCaseForm(myRUP)
        frmCase.ShowDialog()
    End Sub

    ''' <summary>
    ''' The organisation column holds a branch code. A non-zero code is shown as that branch's short
    ''' name, or its full name when the short name is empty; codes with no matching branch keep the
    ''' default text.
    ''' </summary>
    Private Sub GridSigns_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridSigns.CustomColumnDisplayText
        If (e.Column.FieldName = "Организация") AndAlso (GetValueIsDBNull(e.Value) <> 0) AndAlso (myRUP IsNot Nothing) Then
            Dim RowFilial As dsSOLBEFEN.ФилиалыRow = myRUP.PlanDS.Филиалы.FindByКод_филиала(CInt(e.Value))
            If RowFilial IsNot Nothing Then e.DisplayText = If(RowFilial.Краткое_Название = "", RowFilial.Полное_название, RowFilial.Краткое_Название)
        End If
    End Sub

    Private Sub bEditPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bEditPerson.Click
        EditPersons()
    End Sub

End Class
