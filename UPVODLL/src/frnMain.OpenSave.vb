' Saves the open plan to a file or to the database, and configures the schedule-tab controls from
' the loaded plan. The New, Open and Load-from-DB commands each set a file_name marker and then
' show a fresh frnMain. Save routes through InitSave, which commits pending grid edits and checks
' the academic year before choosing among SaveAs, SaveToDB and SaveToFile. SaveAs shows
' DialogSaveFile and then branches to SaveAsToDB or SaveToFile. SaveAsToDB prepares the plan row
' as a copy, then calls SaveToDB, which writes through MyWS.SaveToDB and marks the dependent views
' for rebuilding.
Imports System.IO

Imports MMISSharedTypes
Imports MMISTeacherPlans
Imports FastReport
Imports FastReport.Data
Imports SOLBEFEN.Global
Imports SOLBEFEN.Constants
Imports SOLBEFEN.clsWorkSpace
Imports DRANOLOR.Global
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils.Localization
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraGrid.Views.Base.ViewInfo
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports System.Linq
Imports System.Windows.Forms

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

    Private Sub SignSorting()
        ' ClearAndAddRange replaces any user sort with three levels: clPrint ascending, then clOrg
        ' ascending, then clApprove descending.
        GridSigns.SortInfo.ClearAndAddRange(New GridColumnSortInfo() {New GridColumnSortInfo(clPrint, DevExpress.Data.ColumnSortOrder.Ascending), New GridColumnSortInfo(clOrg, DevExpress.Data.ColumnSortOrder.Ascending), New GridColumnSortInfo(clApprove, DevExpress.Data.ColumnSortOrder.Descending)})
    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first and makes every ToolStrip at any nesting depth visible.
    ''' It also recurses into a ToolStrip's own child controls.
    ''' </summary>
    Private Sub ShowToolStrip(ByVal control As Control)
        For Each childControl As Control In control.Controls
            If TypeOf childControl Is ToolStrip Then
                childControl.Visible = True
            End If
            Me.ShowToolStrip(childControl)
        Next
    End Sub

    Public Sub ShowMessage(ByVal caption As String, ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon)
        ' The parameter order differs from MessageBox.Show, which takes the text before the
        ' caption.
        MessageBox.Show(text, caption, buttons, icon)
    End Sub

    Private Sub SetGYPControls()
        txtEduType.Text = (If(myRUP.EduSPO_NPO, "", "по программе ")) + myRUP.Title.EduType(False, False)

        If Not myRUP.EduAsp Then
            ' Exactly one of the two edu-type boxes is shown. A TypeNameEduType of 0 shows the
            ' composed text, and 1 shows the EduTypeName stored on the plan row. The new box is
            ' moved onto the old one's position so they share a slot.
            txtEduType.Visible = GetValueIsDBNull(myRUP.PlanParamRow.item("TypeNameEduType")) = 0
            txtEduTypeNew.Visible = GetValueIsDBNull(myRUP.PlanParamRow.item("TypeNameEduType")) = 1
            txtEduTypeNew.Text = GetStrValueIsDBNull(myRUP.MyPlanRow.item("EduTypeName"))
            txtEduTypeNew.Location = txtEduType.Location
        Else
            txtEduTypeNew.Visible = False
        End If

        lblNMestr.Visible = True
        cboNMestr.Visible = True
        GroupBox7.Visible = True

        ' A plan with a single period per course (CountI = 1) relabels the group and hides the
        ' period selector, because there is nothing to choose.
        Select Case myRUP.CountI
            Case 1
                GroupBoxIMestersBegins.Text = "Начала курсов"
                lblNMestr.Visible = False
                cboNMestr.Visible = False
                GroupBox7.Visible = False
            Case Else
                lblNMestr.Text = myRUP.Settings.PeriodName
        End Select

        lblQualifName.Text = "Квалификация"
        ' The label gets the "(Степень)" suffix when either check passes. For example, EduAsp with
        ' OST 3 passes the first check. EduAsp with OST exactly 3.5 fails both checks and keeps
        ' the plain label.
        If myRUP.EduAsp AndAlso myRUP.OST < 3.5F Then
            lblQualifName.Text = "Квалификация (Степень)"
        End If
        If (myRUP.EduOrd_Int AndAlso myRUP.OST = 3D) OrElse (myRUP.EduAsp AndAlso myRUP.OST <> 3.5F) Then
            lblQualifName.Text = "Квалификация (Степень)"
        End If

        ' When PlanParamRow is missing, 0 is passed to OSTName as the type.
        GroupBoxOST.Text = myRUP.OSTName(If(myRUP.PlanParamRow IsNot Nothing, GetValueIsDBNull(myRUP.PlanParamRow.item("TypeOST")), 0))

        cboCourse.Items.Clear()
        ' The course items are added through DesRUP.Form rather than through Me, while the Clear
        ' calls act on Me's controls.
        For i As Integer = 1 To myRUP.CountC
            DesRUP.Form.cboCourse.Items.Add(i)
        Next
        cboNMestr.Items.Clear()
        For i As Integer = 1 To myRUP.CountI
            cboNMestr.Items.Add(i)
        Next
        cmbVisibleCourseGYP.Items.Clear()
        For i As Integer = 1 To myRUP.CountC
            DesRUP.Form.cmbVisibleCourseGYP.Items.Add(i)
        Next
        ' Selecting index 0 needs at least one item, so CountC and CountI must each be at least 1
        ' here.
        cboCourse.SelectedIndex = 0
        cboNMestr.SelectedIndex = 0
        cboCourse.Text = CStr(1)
        cmbVisibleCourseGYP.SelectedIndex = 0

        rbGYPmaxi.Checked = True

        ' The DO checkbox is offered only when at least one schedule cell row has IsDist set to
        ' true.
        chkVisibleDO.Visible = myRUP.PlanDS.ПланыГрафикиЯчейки.Select("IsDist=true").Length > 0
        chkVisibleDO.Checked = GetValueIsDBNull(myRUP.PlanParamRow.item("FlagVisibleDOinGYP"))

        lblWeeksAndDays.Visible = myRUP.EduVPO OrElse myRUP.EduDPO
        grbGYPWeeksOrDays.Visible = myRUP.EduVPO OrElse myRUP.EduDPO
        rbGYPDays.Checked = myRUP.TypeViewGYPPivot = 1

        chkIsSevenDaysInLastW.Visible = Not myRUP.IsNewGYP AndAlso myRUP.TypeViewGYPPivot = 1
        chkIsSevenDaysInLastW.Checked = GetValueIsDBNull(myRUP.PlanParamRow.item("IsSevenDaysInLastWeekGYP"))
        btnExportParamSevenDaysInWeek.Visible = Not myRUP.IsNewGYP AndAlso myRUP.TypeViewGYPPivot = 1

        chkOnlyGinGYP.Visible = myRUP.EduSPO3pp OrElse myRUP.EduSPO4 OrElse myRUP.EduSPO4p
        chkOnlyGinGYP.Checked = GetValueIsDBNull(myRUP.PlanParamRow.item("OnlyGinGYP"))

        ' The exam-days option applies only to plans with OZF or ZaochF, CountS = 0, and the day
        ' view (TypeViewGYPPivot = 1).
        chkExDaysInGYP.Visible = (myRUP.OZF OrElse myRUP.ZaochF) AndAlso myRUP.CountS = 0 AndAlso myRUP.TypeViewGYPPivot = 1
        chkExDaysInGYP.Checked = GetValueIsDBNull(myRUP.PlanParamRow.item("FlagExDaysInGYP"))

        tsbUpdateNPD.Visible = myRUP.IsNewGYP AndAlso Not myRUP.EduSPO_NPO
        tsbRedactorNPD.Visible = myRUP.IsNewGYP AndAlso Not myRUP.EduSPO_NPO
        tsbHelpGYP.Visible = myRUP.IsNewGYP
        tsmiUpdateDateGYP.Visible = myRUP.IsNewGYP

        ' A new-style schedule with CountS > 0 gets a wider split of 280.
        If myRUP.IsNewGYP And myRUP.CountS > 0 Then
            SplitContainerGYP.SplitterDistance = 280
        End If
    End Sub

    Private Sub NewFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bbiMainNew.ItemClick, bbMainNew.ItemClick
        ' The marker is set before the new form is constructed and shown.
        file_name = "&new"

        ' When a plan is loaded, its works are captured into ImportedWorks before the new window
        ' opens.
        If myRUP IsNot Nothing AndAlso myRUP.Plan IsNot Nothing Then
            ImportedWorks = New WorksInfo(myRUP)
        End If
        Dim fr As frnMain = New frnMain()
        If fr IsNot Nothing Then
            fr.Show()
        End If

        collSelVZ = Nothing
    End Sub

    Private Sub OpenFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bbiMainOpen.ItemClick, bbMainOpen.ItemClick
        file_name = "&open"
        collSelVZ = Nothing
        Dim fr As frnMain = New frnMain()
        If fr IsNot Nothing Then
            fr.Show()
        End If

        collSelVZ = Nothing
    End Sub

    Private Sub bbiLoadFromDB_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbiLoadFromDB.ItemClick
        ' When offline, the command warns and exits before file_name or collSelVZ change.
        If OfflineDB Then
            MessageBox.Show("Загрузка планов из базы данных недоступна, т.к. отсутствует подключение, проверьте корректность настроек (Сервис - Настройки подключения)", "Не доступно", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        file_name = "&loadDB"
        collSelVZ = Nothing
        Dim fr As frnMain = New frnMain()
        If fr IsNot Nothing Then
            fr.Show()
        End If

        collSelVZ = Nothing
    End Sub

    ''' <summary>
    ''' Commits any open cell edit so the row values reach the data source before saving. The
    ''' department grid is committed only when flagMELRADEX is set.
    ''' </summary>
    Private Sub EndEdit()
        GridSigns.CloseEditor()
        GridSigns.UpdateCurrentRow()

        ' DKaf is committed only when flagMELRADEX is set, which matches the condition Save uses
        ' before refreshing the department grid.
        If myRUP.flagMELRADEX Then
            DesRUP.DKaf.EndEdit()
        End If
    End Sub

    Private Sub Save() Handles bbiMainSave.ItemClick, bbMainSave.ItemClick

        ' The result of InitSave is ignored, so the tab refreshes below run whether or not the
        ' save succeeded.
        InitSave()

        If TabMain.SelectedTab.Name = "tpPerezachet" AndAlso Not OfflineDB Then
            DesRUP.DReduceNew.FillData(True)
        End If

        If TabMain.SelectedTab.Name = tpKaf.Name AndAlso myRUP.flagMELRADEX Then
            DesRUP.DKaf.RefreshGrid()
        End If
    End Sub

    Private Function InitSave() As Boolean
        If myRUP Is Nothing Then
            Return False
        End If

        If NotLegalMsg(myRUP.IsLegal, "Сохранение недоступно.") Then
            Return False
        End If

        If DesRUP Is Nothing OrElse DesRUP.DPlanModule Is Nothing Then
            Return False
        End If

        ' Pending edits in the plan module and the local grids are committed first, so the year
        ' check and the save both see the current values.
        DesRUP.DPlanModule.EndEdit()
        EndEdit()

        If myRUP.MyPlanRow.IsУчебныйГодNull Then
            MsgBox("Не заполнено поле 'Учебный год'", MsgBoxStyle.Exclamation, "АС 'Учебные планы'")
            If TabMain.SelectedTab.Name <> "tpTitle" Then
                TabMain.SelectedTab = tpTitle
            End If
            txtUchYearEdit.Focus()
            Return False
        End If

        ' The status change happens only after every guard has passed, so a rejected save leaves
        ' the status untouched.
        myRUP.ChangeStatusBeforeSave()

        Dim flag As Boolean = False

        ' The target is chosen from the stored name. An empty name goes to Save As. A directory of
        ' "[DB]", "\" or "" is treated as a database plan: "[DB]\plan.plx" gives "[DB]", and a
        ' bare "plan.plx" gives "". Any other path is saved as a file only if its extension is
        ' .PLX, compared case-insensitively through UCase; otherwise it goes through Save As.
        If myRUP.FileName = "" Then
            flag = SaveAs(Not OfflineDB)

        ElseIf Path.GetDirectoryName(myRUP.FullFileName) = "[DB]" Or Path.GetDirectoryName(myRUP.FullFileName) = "\" Or Path.GetDirectoryName(myRUP.FullFileName) = "" Then
            ' The progress callback is attached only for the duration of SaveToDB and cleared
            ' afterwards.
            myRUP.Progress = New CRUP.ProgressUpd(AddressOf UpdateProgress)

            StartProgress("Сохранение плана...")

            flag = SaveToDB(False)

            myRUP.Progress = Nothing

            FinishProgress()

        Else
            If UCase(Path.GetExtension(myRUP.FileName)) <> ".PLX" Then
                flag = SaveAs(Not OfflineDB)
            Else
                flag = SaveToFile(myRUP, myRUP.FullFileName)
            End If
        End If

        ' The header is refreshed on every path that passed the year check, whether the save
        ' succeeded or not.
        SetHeaderText()

        Return flag
    End Function

    Private Sub SaveAsClick() Handles bbiMainSaveAs.ItemClick
        SaveAs(Not OfflineDB)

        If TabMain.SelectedTab.Name = "tpPerezachet" AndAlso Not OfflineDB Then
            DesRUP.DReduceNew.FillData(True)
        End If
    End Sub

    ''' <summary>
    ''' db is passed through to DialogSaveFile, and callers supply Not OfflineDB. The guard chain
    ''' repeats InitSave's guards because Save As can also be reached directly from its menu item.
    ''' </summary>
    Private Function SaveAs(ByVal db As Boolean) As Boolean

        If myRUP Is Nothing Then
            Return False
        End If

        If NotLegalMsg(myRUP.IsLegal, "Сохранение недоступно.") Then
            Return False
        End If

        If DesRUP Is Nothing OrElse DesRUP.DPlanModule Is Nothing Then
            Return False
        End If

        DesRUP.DPlanModule.EndEdit()
        EndEdit()

        If myRUP.MyPlanRow.IsУчебныйГодNull Then
            MsgBox("Не заполнено поле 'Учебный год'", MsgBoxStyle.Exclamation, "АС 'Учебные планы'")
            If TabMain.SelectedTab.Name <> "tpTitle" Then
                TabMain.SelectedTab = tpTitle
            End If
            txtUchYearEdit.Focus()
            Return False
        End If

        Dim rez As Boolean = False

        Dim d As DialogSaveFile = New DialogSaveFile(myRUP, db)
        Dim newRupFlag As Boolean = False
        Dim newname As String = "new_rup"
        If d.ShowDialog() = DialogResult.OK Then
            ' The P-number update runs only after the user confirms the dialog, so cancelling
            ' changes nothing.
            If myRUP.needToUpdatePNumber Then
                Call myRUP.ModulPlan.UpdatePNumberObject()
            End If
            newname = d.FullFileName
            d.Dispose()

            If newRupFlag Then
                Dim myCursor As Cursor
                myCursor = Me.Cursor
                Me.Cursor = Cursors.WaitCursor

                myRUP.InitNewPlanRow(myRUP.EduForm, myRUP.FormType, myRUP.OST, myRUP.CountC, myRUP.CountI, 0, False)

                If newname <> "" Then
                    rez = SaveToFile(myRUP, newname)
                End If

                CloseWithoutQuest = True
                Me.Cursor = myCursor
                If rez Then
                    Call Me.Close()
                End If
            ElseIf newname <> "" Then
                ' A chosen path of "[DB]" routes to the database; any other path saves the plan as
                ' a file under the new name.
                If d.SelectedPath = "[DB]" Then
                    rez = SaveAsToDB(False, newname)
                Else
                    rez = SaveToFile(myRUP, newname)
                End If
            End If

            SetHeaderText()

            Return rez
        Else
            d.Dispose()
            Return False
        End If
    End Function

    Private Function SaveAsToDB(ByVal expert As Boolean, ByVal newname As String) As Boolean
        If myRUP Is Nothing Then
            Return False
        End If
        If myRUP.PlanDS Is Nothing Then
            Return False
        End If
        If myRUP.MyPlanRow Is Nothing Then
            Return False
        End If
        ' A deleted or detached plan row cannot be saved, so the method returns False without a
        ' message.
        If myRUP.MyPlanRow.RowState = DataRowState.Deleted Or myRUP.MyPlanRow.RowState = DataRowState.Detached Then
            Return False
        End If

        ' Unlike InitSave, this check also rejects a year that contains only whitespace.
        If myRUP.MyPlanRow.IsУчебныйГодNull OrElse myRUP.MyPlanRow.УчебныйГод.Trim() = "" Then
            MessageBox.Show("Не заполнено поле 'Учебный год'", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If TabMain.SelectedTab.Name <> "tpTitle" Then
                TabMain.SelectedTab = tpTitle
            End If
            txtUchYearEdit.Focus()
            Return False
        End If

        myRUP.Progress = New CRUP.ProgressUpd(AddressOf UpdateProgress)

        ' The string returned here must be handed back to AllGridEndUpdates on every exit path,
        ' including the error path below.
        Dim s As String = DesRUP.DPlanModule.AllGridBeginUpdates()

        StartProgress("Сохранение плана...")

        Try
            If myRUP.needToUpdatePNumber Then
                Call myRUP.ModulPlan.UpdatePNumberObject()
            End If
            ' The row takes only the file-name part of the path, while FullFileName keeps the
            ' whole path. The user name is cleared and TrustMode is reset, so the saved copy
            ' starts without the earlier trust state.
            myRUP.MyPlanRow.ИмяФайла = Path.GetFileName(newname)
            myRUP.FullFileName = newname
            myRUP.MyPlanRow.ИмяПользователя = ""
            myRUP.TrustMode = False

            ' AsCopy is skipped only for a freshly added row whose Код is 0 or below. Rows that
            ' already exist, or that carry a positive Код, are turned into a copy so the original
            ' database plan is not overwritten.
            If myRUP.MyPlanRow.RowState <> DataRowState.Added OrElse myRUP.MyPlanRow.Код > 0 Then
                myRUP.MyWS.AsCopy(myRUP.ModulPlan.MinIDTbl)
            End If

            StatusProgress(20, "", 0)

        Catch ex As Exception
            ' A failure during preparation undoes the grid suspension and the progress setup
            ' itself, then returns False before anything is written.
            MessageBox.Show("Во время подготовки плана к сохранению произошла ошибка:" + vbCrLf + ex.Message + vbCrLf + "Сохранение прервано.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DesRUP.DPlanModule.AllGridEndUpdates(s, True)
            myRUP.Progress = Nothing
            FinishProgress()
            Return False
        End Try

        Dim result As Boolean = SaveToDB(expert)

        myRUP.Progress = Nothing

        DesRUP.DPlanModule.AllGridEndUpdates(s, True)

        FinishProgress()

        Return result
    End Function

    Private Function SaveToDB(ByVal expert As Boolean) As Boolean
        ' When the user cancels the pending change prompt on the transfer tab, the method returns
        ' True even though nothing was saved.
        If TabMain.SelectedTab.Name = tpPerezachet.Name AndAlso HasReduceChange(0) = DialogResult.Cancel Then
            Return True
        End If

        If PreSaveToDB(expert) = False Then
            Return False
        End If

        Dim result As Boolean = False
        Dim flag As Boolean = False
        ' This is captured before saving: any plan row whose parent code is negative means the
        ' detail view must be refreshed after the save.
        flag = myRUP.PlanDS.ПланыСтроки.Select("КодРодителя < 0").Length > 0

        With myRUP
            .DeleteEmptyInfo()

            .ModulPlan.UpdateHoursOstIzuchAll()
            .MyWS.CorrectionPeriodGIA()

            ' Each database save stamps the row with the application version, name and user
            ' number.
            .MyPlanRow.НомерВерсииПриложения = MyApplicationVersionNum
            .MyPlanRow.ДатаВерсииПриложения = MyApplicationVersionDate
            .MyPlanRow.ИмяПриложения = MyApplicationName
            .MyPlanRow.НомерПользователя = UserNum

            myRUP.MyWS.Upd = New SOLBEFEN.clsWorkSpace.Update(AddressOf AddProgressAfter50)

            Dim msg As String = ""

            ' Grid handlers are detached while the workspace writes, and the returned list is used
            ' to reattach exactly those handlers afterwards.
            Dim h_list As System.Collections.Generic.SortedDictionary(Of String, String) = DesRUP.DPlanModule.RemoveAllHandler_Grid(False)

            Select Case .MyWS.SaveToDB(Not expert, msg, myRUP.TrustMode)
                Case SOLBEFEN.Global.SaveStatus.Ok
                    MsgBox("План успешно сохранен в базу данных.", vbOKOnly + vbInformation, "Учебные планы ВО")
                    myRUP.TrustMode = True
                    result = True

                    StatusProgress(89, "Сохранение резервной копии...", 0)

                    ' The reserve copy name is the row's file name, or DefNewPlanName when that is
                    ' null, followed by "_db". For example, "plan.plx" gives "plan.plx_db".
                    myRUP.ReserveSave((If(.MyPlanRow.IsИмяФайлаNull, myRUP.DefNewPlanName, .MyPlanRow.ИмяФайла)) & "_db")

                Case SOLBEFEN.Global.SaveStatus.NewVersion
                    Dim lst As List(Of System.Data.DataTable) = .MyWS.HandbooksForSync(False)
                    Dim s As String = ""
                    For Each t As System.Data.DataTable In lst
                        ' The table names are joined with ", ", with no separator before the first
                        ' name.
                        s &= If(s = "", "", ", ") & t.TableName
                    Next
                    MsgBox("Не удалось сохранить план в базу данных! Требуется синхронизация данных в следующих таблицах: " & s, vbOKOnly + vbInformation, "Учебные планы ВО")
                    result = False

                Case SOLBEFEN.Global.SaveStatus.Err
                    MsgBox(msg, vbOKOnly + vbInformation, "Учебные планы ВО")
                    result = False
            End Select

            DesRUP.DPlanModule.AddAllHandler_Grid(h_list)

            .MyWS.Upd = Nothing

            StatusProgress(90, "Обновление структуры плана. Пожалуйста, подождите...", 0)

            ' All three flags are raised so the views rebuild lazily. Only the view on the current
            ' tab is rebuilt at once, and its flag is then cleared.
            .needToUpdateTitleVD = True
            .needToUpdateDistPractice = True
            .needToUpdateDistKP = True

            If TabMain.SelectedTab.Name = tpTitle.Name Then
                .ModulPlan.FillVDforPlan()
                .needToUpdateTitleVD = False
            ElseIf TabMain.SelectedTab.Name = tpKP.Name Then
                .ModulPlan.InitEmpyRazd(True, False)
                .needToUpdateDistKP = False
            ElseIf TabMain.SelectedTab.Name = tpPractices.Name Then
                .ModulPlan.InitEmpyRazd(False, True)
                .needToUpdateDistPractice = False
            End If

        End With

        If flag Then
            DesRUP.DPlanModule.RefreshDetailView()
        End If

        Return result
    End Function

    Private Function CheckDBTable(ByVal show_mess As Integer) As Boolean
        Dim myCursor As Cursor = Nothing
        ' The Integer show_mess is used as a Boolean: any nonzero value shows the wait cursor and
        ' is also passed through to the library check.
        If show_mess Then
            myCursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
        End If

        Dim rr As Boolean = DRANOLOR.Global.CheckDBTable(show_mess, False)

        If show_mess Then
            Me.Cursor = myCursor
        End If

        Return rr
    End Function
End Class
