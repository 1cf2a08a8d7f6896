' Event handlers of the main form refresh each tab page when it is entered and drive the
' competence list: importing competences, opening a competence card, showing or hiding entries,
' and switching how indicators are worked with and displayed. Work is delegated to the designer
' objects under DesRUP and to plan logic on myRUP, and the two share state through the
' needToUpdate… flags on myRUP. A handler that rebuilds a view clears its flag, while actions that
' change data only set flags, so the costly refill happens on the next tab entry. The indicator
' work mode (TypeWorkIndicator 0, 1 or 2) decides whether the competence list is a grid or a tree,
' and it decides which toolbar items are shown.
Imports System.Runtime.InteropServices
Imports FastReport
Imports FastReport.Export.Pdf
Imports System.Runtime.Serialization.Formatters.Binary
Imports SOLBEFEN
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.Utils.Menu
Imports DevExpress.DocumentView
Imports SOLBEFEN.DS_ELTARIOTableAdapters
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Data
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraSpreadsheet.Services.Implementation
Imports DevExpress.XtraSpreadsheet.Layout.Engine
Imports DevExpress.Utils.Win

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing while myRUP or DesRUP is Nothing. TypeViewGYPPivot is set to 1 before the
    ''' visibility checks, so their "= 1" terms are true here and only the other conditions decide
    ''' the result. The pivot is then refilled in the new view.
    ''' </summary>
    Private Sub rbGYPDays_CheckedChanged(sender As Object, e As EventArgs) Handles rbGYPDays.CheckedChanged
        If Not myRUP Is Nothing AndAlso Not DesRUP Is Nothing Then
            myRUP.TypeViewGYPPivot = 1
            chkIsSevenDaysInLastW.Visible = Not myRUP.IsNewGYP AndAlso myRUP.TypeViewGYPPivot = 1
            btnExportParamSevenDaysInWeek.Visible = Not myRUP.IsNewGYP AndAlso myRUP.TypeViewGYPPivot = 1
            chkExDaysInGYP.Visible = (myRUP.OZF OrElse myRUP.ZaochF) AndAlso myRUP.CountS = 0 AndAlso myRUP.TypeViewGYPPivot = 1
            DesRUP.DGYP.FillPivotTable()
        End If
    End Sub

    Private Sub tpGYP_Enter(sender As Object, e As EventArgs) Handles tpGYP.Enter
        ' True only for a new-style schedule with exactly one CountC and EduForm 13 or 105. It
        ' enlarges both date group boxes and shows the end-date editor.
        Dim flagServiceBorder As Boolean = (myRUP.IsNewGYP AndAlso (myRUP.EduForm = 13 OrElse myRUP.EduForm = 105) AndAlso myRUP.CountC = 1)

        ' Exactly one of the two import controls is visible: the single button when OfflineDB is
        ' set, the dropdown otherwise.
        tsbImportGYP.Visible = OfflineDB
        tsddbImportGYP.Visible = Not OfflineDB

        ' The hide and show buttons for RассредПрактика rows appear only when at least one plan
        ' row has that flag set.
        tsbHideDifPr.Visible = myRUP.PlanDS.ПланыСтроки.Select("РассредПрактика=true").Length > 0
        tsbShowDifPr.Visible = myRUP.PlanDS.ПланыСтроки.Select("РассредПрактика=true").Length > 0
        chkVisibleDO.Visible = myRUP.PlanDS.ПланыГрафикиЯчейки.Select("IsDist=true").Length > 0
        If myRUP.EduDPO Then lblWeeksAndDays.Text = "Расчет продолжительности"

        ' The old and new schedule layouts exclude each other: semester navigation and date or
        ' month views belong to the old layout, while the date boxes, course visibility and
        ' long-week options belong to the new one.
        groupPultSem.Visible = Not myRUP.IsNewGYP
        tsGYPNav.Visible = Not myRUP.IsNewGYP
        GroupBoxDateGYP.Visible = myRUP.IsNewGYP
        GroupBoxDateGYP.Height = If(flagServiceBorder, 65, 38)
        GroupBoxIMestersBegins.Height = If(flagServiceBorder, 130, 108)
        EndImDateEdit.Visible = flagServiceBorder

        GroupBoxVisibleCourseGYP.Visible = myRUP.IsNewGYP

        tsmiGYPViewDate.Visible = Not myRUP.IsNewGYP
        tsmiGYPViewMonth.Visible = Not myRUP.IsNewGYP
        tsmiSesViewOption.Visible = Not myRUP.IsNewGYP
        tsmiLongFirstWeek.Visible = myRUP.IsNewGYP
        tsmiLongLastWeek.Visible = myRUP.IsNewGYP

        ' NPD update and editor buttons need a new-style schedule and are hidden whenever
        ' EduSPO_NPO is set.
        tsbUpdateNPD.Visible = myRUP.IsNewGYP AndAlso Not myRUP.EduSPO_NPO
        tsbRedactorNPD.Visible = myRUP.IsNewGYP AndAlso Not myRUP.EduSPO_NPO
        tsbHelpGYP.Visible = myRUP.IsNewGYP

        ' For the new schedule, the editors show the first date of semester 1 and the last date of
        ' the active semester of the active course. With EduDPO and one CountC, the earliest
        ' allowed end is the start date plus one day, and the latest is left open.
        If myRUP.IsNewGYP Then
            StartImDateEdit.EditValue = myRUP.GYP.FirstDate(myRUP.GYP.ActiveCourse, 1)
            EndImDateEdit.EditValue = myRUP.GYP.LastDate(myRUP.GYP.ActiveCourse, myRUP.GYP.ActiveImestr)
            If myRUP.EduDPO AndAlso myRUP.CountC = 1 Then
                EndImDateEdit.Properties.MinValue = DateAdd(DateInterval.Day, 1, CDate(StartImDateEdit.EditValue))
                EndImDateEdit.Properties.MaxValue = #12/31/9999#
            End If
        End If

        ' The rebuild has to run before the fills below so that they read the rebuilt data.
        If myRUP.needToUpdateGYP Then DesRUP.DGYP.Rebuild()

        ' The order matters: courses and sessions are filled first, sessions are hidden when
        ' CountS > 0, then the pivot designer runs before the pivot is filled. DOView applies the
        ' FlagVisibleDOinGYP plan setting, read through GetValueIsDBNull, and the pivot is filled
        ' a second time after that call.
        DesRUP.DGYP.FillCoursesWithUpdate()
        DesRUP.DGYP.FillSession()
        If myRUP.IsNewGYP AndAlso myRUP.CountS > 0 Then
            DesRUP.DGYP.ChangeVisibleSession()
        End If
        DesRUP.DGYP.RunDesignerForPivotTable()
        DesRUP.DGYP.FillPivotTable()
        DesRUP.DGYP.DOView(CBool(Main.GetValueIsDBNull(myRUP.PlanParamRow("FlagVisibleDOinGYP"))))
        DesRUP.DGYP.FillPivotTable()

        InvisibleCaptionSumm()
    End Sub

    Private Sub tpPerezachet_Enter(sender As Object, e As EventArgs) Handles tpPerezachet.Enter
        ' The report-type dropdown and the new re-attestation button appear only when TypeReduce
        ' is 2.
        tsddbTypeReport.Visible = myRUP.TypeReduce = 2
        tsbPereattNew.Visible = myRUP.TypeReduce = 2

        ' BeginDataUpdate and EndDataUpdate around the renumbering stop the module grid from
        ' refreshing once for each changed object.
        If myRUP.needToUpdatePNumber Then
            DesRUP.DPlanModule.MainGrid.BeginDataUpdate()
            myRUP.ModulPlan.UpdatePNumberObject()
            DesRUP.DPlanModule.MainGrid.EndDataUpdate()
        End If

        ' Control columns are adjusted only when TypeReduce is 1. The ZET columns and summary
        ' names are updated every time, and then the data is reloaded.
        If myRUP.TypeReduce = 1 Then DesRUP.DReduceNew.ChangeVisibleCtrlColumns()
        DesRUP.DReduceNew.ChangeVisibleZETColumns()
        DesRUP.DReduceNew.UpdateSummaryName()
        DesRUP.DReduceNew.FillData(True)
    End Sub

    Private Sub tpPivotTbl_Enter(sender As Object, e As EventArgs) Handles tpPivotTbl.Enter
        DesRUP.DPivotTbl.FillData()
        VisibleCaptionSumm()
    End Sub

    Private Sub tpPractices_Enter(sender As Object, e As EventArgs) Handles tpPractices.Enter
        DesRUP.DPractice.FillData(False)
        DesRUP.DPractice.ShowDatePr()
        VisibleCaptionSumm()
    End Sub

    Private Sub tpCourse_Enter(sender As Object, e As EventArgs) Handles tpCourse.Enter
        UcPlanCourse1.SetCourse()
    End Sub

    Private Sub tpCompetence_Enter(sender As Object, e As EventArgs) Handles tpCompetence.Enter
        ' Refreshes only the sub-tab now selected. Indexes 0 to 2 reload only when their dirty
        ' flag is set and clear it afterwards. Indexes 3 to 5 reload on every entry. Index 1
        ' without a pending change only collapses the detail rows. Any other index only hides the
        ' summary caption.
        If tabCmpt.SelectedIndex = 0 Then
            If myRUP.needToUpdateCmpt_ListCmpt Then
                SetTextVisibleCmpt()
                DesRUP.DCmpt.FillDataForList(myRUP.ShowAllCmpt)
                myRUP.needToUpdateCmpt_ListCmpt = False
            End If
        ElseIf tabCmpt.SelectedIndex = 1 Then
            If myRUP.needToUpdateCmpt_DistrCmpt Then
                DesRUP.DCmpt.FillDataForDisc()
                myRUP.needToUpdateCmpt_DistrCmpt = False
            Else
                DesRUP.DCmpt.CollapseDVB()
            End If
        ElseIf tabCmpt.SelectedIndex = 2 Then
            If myRUP.needToUpdateCmpt_CmptPS Then
                DesRUP.DCmpt.FillDataCmptPS(False)
                myRUP.needToUpdateCmpt_CmptPS = False
            End If
        ElseIf tabCmpt.SelectedIndex = 3 Then
            DesRUP.DCmpt.FillDataForPSCmpt(myRUP.ShowAllCmpt)
        ElseIf tabCmpt.SelectedIndex = 4 Then
            DesRUP.DCmpt.FillDataOrgRequirenments(Not myRUP.HideAllOrgRequirenments)
        ElseIf tabCmpt.SelectedIndex = 5 Then
            DesRUP.DCmpt.FillDataWishesOfGraduates(Not myRUP.HideAllWishesOfGraduates)
        End If
        InvisibleCaptionSumm()
    End Sub

    Private Sub tabpCmptMng_Enter(sender As Object, e As EventArgs) Handles tabpCmptMng.Enter
        ' Rebuilds the list only when it is marked dirty. Otherwise the existing rows are just
        ' filtered again by discipline.
        If myRUP.needToUpdateCmpt_ListCmpt Then
            DesRUP.DCmpt.FillDataForList(myRUP.ShowAllCmpt)
            myRUP.needToUpdateCmpt_ListCmpt = False
        Else
            DesRUP.DCmpt.ApplyDiscFilter()
        End If
    End Sub

    Private Sub tabpCmptDisc_Enter(sender As Object, e As EventArgs) Handles tabpCmptDisc.Enter
        ' FillProfilCmpt runs only when needToFillCmpt is also set, and before FillDataForDisc so
        ' that the distribution is built from filled profiles. Both flags are cleared once the
        ' fill is done.
        If myRUP.needToUpdateCmpt_DistrCmpt Then
            If myRUP.needToFillCmpt Then myRUP.ModulPlan.FillProfilCmpt()
            DesRUP.DCmpt.FillDataForDisc()
            myRUP.needToUpdateCmpt_DistrCmpt = False
            myRUP.needToFillCmpt = False
        End If
    End Sub

    Private Sub tabpCmptPS_Enter(sender As Object, e As EventArgs) Handles tabpCmptPS.Enter
        Dim flag As Boolean = False
        ' Professional-standard data is imported when groups or standards exist but
        ' псОбобщенныеФункции is empty. The source is the local database when OfflineDB is set and
        ' the server database otherwise. A wait cursor is shown during the import, and the
        ' previous cursor is restored afterwards.
        If (myRUP.PlanDS.псГруппы.Count > 0 Or myRUP.PlanDS.псСтандарты.Count > 0) And
           myRUP.PlanDS.псОбобщенныеФункции.Count = 0 Then
            Dim cur As Cursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
            If OfflineDB Then
                SOLBEFEN.Global.ImportPSFromMDB_Diff(myRUP.PlanDS, "", 0)
            Else
                SOLBEFEN.Global.ImportPSFromDB_Diff(myRUP.PlanDS)
            End If
            flag = True
            Me.Cursor = cur
        End If
        ' The local flag forces a refill after an import even when the dirty flag is clear.
        If myRUP.needToUpdateCmpt_CmptPS Or flag Then
            DesRUP.DCmpt.FillDataCmptPS(False)
            myRUP.needToUpdateCmpt_CmptPS = False
        End If
    End Sub

    Private Sub tabpPSCmpt_Enter(sender As Object, e As EventArgs) Handles tabpPSCmpt.Enter
        DesRUP.DCmpt.FillDataForPSCmpt(myRUP.ShowAllCmpt)
    End Sub

    Private Sub tabpOrgRequire_Enter(sender As Object, e As EventArgs) Handles tabpOrgRequire.Enter
        DesRUP.DCmpt.FillDataOrgRequirenments(Not myRUP.HideAllOrgRequirenments)
    End Sub

    Private Sub tabpWishesOfGraduates_Enter(sender As Object, e As EventArgs) Handles tabpWishesOfGraduates.Enter
        DesRUP.DCmpt.FillDataWishesOfGraduates(Not myRUP.HideAllWishesOfGraduates)
    End Sub

    Private Sub CmptListLoadFromDB() Handles tsmiCmptLoadFromDB.Click
        ' Importing needs the КодООП of the title row. Without it the user is warned and nothing
        ' changes.
        If myRUP.MyPlanRow.IsКодООПNull Then
            MessageBox.Show("На Титуле не указан код направления/специальности! Импорт компетенций недоступен.", "Центр Пример", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' A plan with no competence rows under its Код gets a full import. Otherwise the existing
        ' set is initialised, and the indicator combo is brought in line with TypeWorkIndicator.
        If myRUP.PlanDS.ПланыКомпетенции.Select("КодПлана=" & myRUP.MyPlanRow.Код).Length = 0 Then
            DesRUP.DCmpt.ImportCmpt(True)
        Else
            myRUP.InitOOPKompetence()
            If tscmbTypeWorkIndicator.SelectedIndex <> myRUP.TypeWorkIndicator Then
                ' flagAddNewIndicator is cleared while the combo index is set. The
                ' SelectedIndexChanged handler then skips asking for an indicator count and skips
                ' adding or converting indicators, and only redoes the layout.
                myRUP.flagAddNewIndicator = False
                tscmbTypeWorkIndicator.SelectedIndex = myRUP.TypeWorkIndicator
                myRUP.flagAddNewIndicator = True
            End If
        End If
        ' After either path, competences are renumbered, the show-all caption is refreshed and the
        ' list is rebuilt.
        DesRUP.DCmpt.ResetNumCmpt(False)
        SetTextVisibleCmpt()
        DesRUP.DCmpt.FillDataForList(myRUP.ShowAllCmpt)
    End Sub

    Private Sub CmptListLoadFromFile() Handles tsbtCmptLoadFromFile.Click
        ' Imports from a file without links. The overload below checks the plan code first.
        CmptListLoadFromFile(False)
    End Sub

    Private Sub CmptListLoadFromFileWithLink() Handles tsbtCmptLoadFromFileWithLink.Click
        ' The same file import, but with_link is passed as True to the import dialog.
        CmptListLoadFromFile(True)
    End Sub

    Private Sub CmptListLoadFromFile(with_link As Boolean)
        If myRUP.MyPlanRow.IsКодООПNull Then
            MessageBox.Show("На Титуле не указан код направления/специальности! Импорт компетенций недоступен.", "Центр Пример", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The dialog gets the work context, the link option and the offline mode. Nothing below
        ' runs unless it returns OK.
        Dim frm As New DRANOLOR.dlgImportCmpt(myRUP.MyWS, with_link, OfflineDB)
        If frm.ShowDialog() = DialogResult.OK Then
            Dim cur As Cursor = DesRUP.Form.Cursor
            DesRUP.Form.Cursor = Cursors.WaitCursor
            ' DoEvents lets the wait cursor and status text paint before the long processing that
            ' follows.
            DesRUP.Form.tsStatus.Text = "Выполняется процесс... Пожалуйста, подождите..."
            Application.DoEvents()
            SOLBEFEN.Global.CorrectNumForCmpt(myRUP.PlanDS.ПланыКомпетенции)

            ' The Integer mode is used as a Boolean here, so indicators are recomputed for modes 1
            ' and 2 and skipped for mode 0.
            If myRUP.TypeWorkIndicator Then
                myRUP.ModulPlan.UpdateIndicatorForCmpt(myRUP.PlanDS, False)
            End If
            ' Unlike the database load, flagAddNewIndicator is not cleared here. If this
            ' assignment changes the index, the full SelectedIndexChanged logic runs.
            tscmbTypeWorkIndicator.SelectedIndex = myRUP.TypeWorkIndicator
            tsddIndicatorMode.Image = IndicatorImage(myRUP.IndicatorMode)

            DesRUP.DCmpt.FillDataForList(myRUP.ShowAllCmpt)

            ' For each plan row matching the КодООП filter, a nested row (УровеньВложения above 1)
            ' first updates its parent's competences from its children, but only when the
            ' FlagCmptParentByChilds plan setting is on. The row's own competence list is then
            ' filled.
            For Each editrows In myRUP.PlanDS.ПланыСтроки.Select(myRUP.DefFilterOOPCode("КодООП", 0))
                If Not editrows.RowState = DataRowState.Deleted Then
                    If editrows.Item("УровеньВложения") > 1 And
                            Main.GetValueIsDBNull(myRUP.PlanParamRow("FlagCmptParentByChilds")) Then
                        myRUP.ModulPlan.UpdateInfoCmptForParentStructureByChildsContent(editrows.Item("КодРодителя"))
                    End If
                    myRUP.ModulPlan.FillCmptList(editrows.Item("Код"), editrows.Item("УровеньВложения"), True)
                End If
            Next

            DesRUP.DCmpt.FillDataForDisc()
            ' The PS competence tab is marked dirty when the dialog imported PS data; a flag
            ' already set stays set.
            myRUP.needToUpdateCmpt_CmptPS = myRUP.needToUpdateCmpt_CmptPS Or frm.isImportPS
            DesRUP.Form.Cursor = cur
            DesRUP.Form.tsStatus.Text = "Готово"
            Application.DoEvents()
        End If
    End Sub

    Private Sub CmptCard() Handles tsbCmptCard.Click, tsmiCmptCard.Click
        ' Mode 0 works on the grid. A row focused in the master list passes its Код and its cipher
        ' plus name, while a row in a detail view passes КодКомпетенции and the cipher only.
        If myRUP.TypeWorkIndicator = 0 Then
            Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(DesRUP.DCmpt.GridList.GridControl.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView)
            Dim row As DataRow = view.GetFocusedDataRow()

            If Not row Is Nothing Then
                ' The row handle is taken before the card opens. After RefreshData, the same
                ' master row can then be expanded again.
                Dim idx_row = view.GetRowHandle(view.GetFocusedDataSourceRowIndex())
                If view.Equals(DesRUP.DCmpt.GridList) Then
                    DesRUP.DCmpt.CmptCard(row.Item("Код"), row.Item("ШифрКомпетенции") & " " & Main.GetStrValueIsDBNull(row.Item("Наименование")))
                Else
                    DesRUP.DCmpt.CmptCard(row.Item("КодКомпетенции"), row.Item("ШифрКомпетенции"))
                End If
                If myRUP.needToUpdateCmpt_DistrCmpt Then
                    GridCompetence.RefreshData()
                    view.ExpandMasterRow(idx_row)
                End If
            End If
        Else
            ' Indicator modes work on the tree, and the node Tag gives the node kind. A competence
            ' node in mode 1 or an indicator node in mode 2 uses its own ID. Any other node uses
            ' its parent's ID: for example, an indicator node in mode 1 opens its parent
            ' competence.
            Dim nd As DevExpress.XtraTreeList.Nodes.TreeListNode = DesRUP.DCmpt.TlCmpt.FocusedNode
            If nd Is Nothing Then Exit Sub
            Dim Vid_nd As String = Main.GetStrValueIsDBNull(nd.Tag)
            Dim row As DataRow = Nothing
            If (Vid_nd = "{Cmpt}" And myRUP.TypeWorkIndicator = 1) Or
                (Vid_nd = "{Indicator}" And myRUP.TypeWorkIndicator = 2) Then
                row = myRUP.PlanDS.ПланыКомпетенции.FindByКод(nd("ID"))
            ElseIf Not nd.ParentNode Is Nothing Then
                row = myRUP.PlanDS.ПланыКомпетенции.FindByКод(nd.ParentNode("ID"))
            End If
            ' Mode 2 accepts only indicator nodes, even when a row was found.
            If Vid_nd <> "{Indicator}" And myRUP.TypeWorkIndicator = 2 Then
                MessageBox.Show("В данном режиме возможно закрепление только за индикаторами", "Центр Пример", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If row Is Nothing Then
                MessageBox.Show("Перейдите в строку " & If(myRUP.TypeWorkIndicator = 1, "компетенции", "индикатора"), "Центр Пример", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            DesRUP.DCmpt.CmptCard(row.Item("Код"), row.Item("ШифрКомпетенции") & " " & Main.GetStrValueIsDBNull(row.Item("Наименование")))
            ' After the card closes, the tree is rebuilt when the distribution is dirty. Focus
            ' then goes back to the node with the row's Код and the kind chosen from the original
            ' tag.
            If myRUP.needToUpdateCmpt_DistrCmpt Then
                DesRUP.DCmpt.FillDataForTreeList(myRUP.ShowAllCmpt, True)
            End If
            DesRUP.DCmpt.TlCmpt.FocusedNode = DesRUP.DCmpt.FindNode(DesRUP.DCmpt.TlCmpt, "ID", row.Item("Код"), If(Vid_nd = "{Indicator}", "{Indicator}", "{Cmpt}"))
        End If
    End Sub

    Private Sub tsbSelByChildsContent_Click(sender As Object, e As EventArgs)
        Dim cur As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        ' Recomputes every parent's competences from its children, marks the plan competence and
        ' list views dirty, then refills the profile and the distribution view.
        myRUP.ModulPlan.UpdateInfoCmptForParentStructureByChildsContent()
        myRUP.needToUpdatePlan_Competence = True
        myRUP.needToUpdateCmpt_ListCmpt = True
        myRUP.ModulPlan.FillProfilCmpt()
        DesRUP.DCmpt.FillDataForDisc()
        Me.Cursor = cur
    End Sub

    Private Sub btnCmptListShowDisc_Click(sender As Object, e As EventArgs) Handles tsbtCmptShowDisc.Click, tsbCmptShowDisc.Click
        ' Argument 1 shows the disciplines under each competence. The hide handler below passes 0.
        DesRUP.DCmpt.ShowCmptDiscList(1)
    End Sub

    Private Sub btnCmptListHideDisc_Click(sender As Object, e As EventArgs) Handles tsbtCmptHideDisc.Click, tsbCmptHideDisc.Click
        DesRUP.DCmpt.ShowCmptDiscList(0)
    End Sub

    Private Sub CmptListRemove() Handles tsbCmptDel.Click, tsmiCmptDel.Click
        DesRUP.DCmpt.ListDeleteItems()
    End Sub

    Private Sub CmptListClear(sender As Object, e As EventArgs) Handles tsmiClearlistCmpt.Click
        DesRUP.DCmpt.CmptListClear()
    End Sub

    Private Sub tsbtVisibleAllCmpt_Click(sender As Object, e As EventArgs) Handles tsbtVisibleAllCmpt.Click, tsbVisibleAllCmpt.Click
        tsbtVisibleAllCmpt.Text = "Отобразить все компетенции"
        ' The setting is toggled before the list is refilled. SetTextVisibleCmpt then replaces the
        ' text assigned just above with the caption for the new state.
        myRUP.ShowAllCmpt = Not myRUP.ShowAllCmpt
        DesRUP.DCmpt.FillDataForList(myRUP.ShowAllCmpt)
        SetTextVisibleCmpt()
    End Sub

    Private Sub SetTextVisibleCmpt()
        ' Both buttons always get the same caption and arrow, chosen from ShowAllCmpt.
        Dim captionText = If(myRUP.ShowAllCmpt, "Скрыть компетенции для невыбранных видов деятельности", "Отобразить все компетенции")
        Dim image As Image = If(myRUP.ShowAllCmpt, My.Resources.uparrow, My.Resources.downarrow)
        tsbtVisibleAllCmpt.Text = captionText
        tsbtVisibleAllCmpt.Image = image
        tsbVisibleAllCmpt.Text = captionText
        tsbVisibleAllCmpt.Image = image
    End Sub

    Public Sub tscmbTypeWorkIndicator_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tscmbTypeWorkIndicator.SelectedIndexChanged
        ' number holds the previous mode for rollback. answer starts as Yes, so it only blocks the
        ' change when the confirmation below is declined.
        Dim number = myRUP.TypeWorkIndicator
        Dim answer As Integer = DialogResult.Yes
        myRUP.TypeWorkIndicator = tscmbTypeWorkIndicator.SelectedIndex
        If myRUP.flagAddNewIndicator Then
            ' Moving to an indicator mode when competences exist but none has a nonzero
            ' КодРодителя means no indicators exist yet. The user is then asked how many to
            ' create, from a minimum of 1 with a default of 3, and the second argument of
            ' AddIndicatorForCmpt is True for mode 2.
            If myRUP.TypeWorkIndicator <> 0 And myRUP.PlanDS.ПланыКомпетенции.Rows.Count > 0 And
               myRUP.PlanDS.ПланыКомпетенции.Select("IsNull(КодРодителя,0)<>0").Length = 0 Then
                Dim frmSetValue As New dlgSetValue()
                frmSetValue.Text = "Количество индикаторов"
                frmSetValue.Height = 140
                frmSetValue.Label1.Visible = True
                frmSetValue.NumericUpDown1.Minimum = 1
                frmSetValue.NumericUpDown1.Value = 3
                If frmSetValue.ShowDialog() = DialogResult.OK Then
                    myRUP.Norms.MaxCountIndicators = CInt(frmSetValue.NumericUpDown1.Value)
                    myRUP.ModulPlan.AddIndicatorForCmpt(myRUP.PlanDS, myRUP.TypeWorkIndicator = 2)
                Else
                    ' On cancel, the old mode is restored. Assigning the combo index raises this
                    ' handler again with the old value, which redoes the layout for that mode.
                    myRUP.TypeWorkIndicator = number
                    tscmbTypeWorkIndicator.SelectedIndex = number
                End If
            Else
                ' Only a move from an indicator mode to mode 0 needs confirmation, since
                ' indicators are removed. ChangeObjCmpt runs for any change that reaches this
                ' branch unless the user answered No.
                If myRUP.TypeWorkIndicator = 0 And number <> myRUP.TypeWorkIndicator Then
                    answer = MessageBox.Show("Вы действительно хотите переключиться в режим работы без индикаторов (при этом все индикаторы будут удалены)? ", "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                End If

                If answer = DialogResult.Yes Then myRUP.ModulPlan.ChangeObjCmpt(myRUP.PlanDS)
            End If
        End If
        If myRUP.TypeWorkIndicator = 0 Then
            If answer = DialogResult.Yes Then
                DesRUP.DCmpt.GridList.GridControl.Visible = True
                DesRUP.DCmpt.GridList.GridControl.Dock = DockStyle.Fill
                DesRUP.DCmpt.TlCmpt.Visible = False
            Else
                ' A declined switch to mode 0 rolls back the same way as a cancelled count dialog:
                ' the handler is raised again with the previous index.
                myRUP.TypeWorkIndicator = number
                tscmbTypeWorkIndicator.SelectedIndex = number
            End If
        Else
            DesRUP.DCmpt.TlCmpt.Visible = True
            DesRUP.DCmpt.TlCmpt.Dock = DockStyle.Fill
            DesRUP.DCmpt.GridList.GridControl.Visible = False
            ' Leaving mode 2 for mode 1 marks the distribution dirty.
            If number = 2 Then myRUP.needToUpdateCmpt_DistrCmpt = True
        End If
        ' And binds tighter than Or, so this is true for any change into or out of mode 2. For
        ' example, 1 to 2 and 2 to 0 both mark three views dirty, while 0 to 1 does not.
        If myRUP.TypeWorkIndicator = 2 And myRUP.TypeWorkIndicator <> number Or number = 2 And myRUP.TypeWorkIndicator <> number Then
            myRUP.needToUpdatePlan_Competence = True
            myRUP.needToUpdateCmpt_DistrCmpt = True
            myRUP.needToUpdateCmpt_CmptPS = True
        End If
        ' Mode 0 shows the plain add buttons. Modes 1 and 2 show the add dropdown and the
        ' indicator-mode picker instead.
        tsbAddCmpt.Visible = myRUP.TypeWorkIndicator = 0
        tsmiAddCmpt.Visible = myRUP.TypeWorkIndicator = 0
        tsddAddCmpt.Visible = myRUP.TypeWorkIndicator <> 0
        tsddIndicatorMode.Visible = myRUP.TypeWorkIndicator <> 0
        ' The distribution GUI, the list, the notes and the special indicators are refreshed for
        ' the new mode, and focus then goes to the grid or the tree.
        DesRUP.DCmpt.CmptDist.GUI_Tuning()
        DesRUP.DCmpt.FillDataForList(myRUP.ShowAllCmpt)
        DesRUP.DCmpt.ShowHideCmptNote()
        DesRUP.DCmpt.ShowSpecIndicator()
        If myRUP.TypeWorkIndicator = 0 Then
            DesRUP.DCmpt.GridList.Focus()
        Else
            tlCmptList.Select()
        End If
    End Sub

    Public Sub ChangeIndicatorMode(Mode As Integer)
        myRUP.IndicatorMode = Mode
        ' The cipher column is reset to the memo editor on every call, and only mode 1 replaces it
        ' with the rich-text editor.
        Me.tlCmptList.Columns("ШифрКомпетенции").ColumnEdit = RepositoryItemMemoEdit10
        ' Mode 5 is the editable-index mode named in the prompts below. Unless flagForMINOTIX is
        ' set, it only repaints and leaves the current indexes as they are.
        If Mode = 5 And Not myRUP.flagForMINOTIX Then
            Me.tlCmptList.Refresh()
        Else
            If Mode = 1 Then
                Me.tlCmptList.Columns("ШифрКомпетенции").ColumnEdit = RepositoryItemRichTextEdit2
                ' Mode 1 also switches the cipher column of the professional-standard tree to the
                ' rich-text editor.
                UcPSCmpt1.tlPSCmpt.Columns("ШифрКомпетенции").ColumnEdit = RepositoryItemRichTextEdit2
            End If
            ' Every mode except the case in the comment above recomputes indicators and rebuilds
            ' the list.
            myRUP.ModulPlan.UpdateIndicatorForCmpt(myRUP.PlanDS, False)
            DesRUP.DCmpt.FillDataForList(myRUP.ShowAllCmpt)
        End If
        ' In mode 2 a display change also affects the plan competence and distribution views. The
        ' professional-standard competence view is marked dirty in every mode.
        If myRUP.TypeWorkIndicator = 2 Then
            myRUP.needToUpdatePlan_Competence = True
            myRUP.needToUpdateCmpt_DistrCmpt = True
        End If
        myRUP.needToUpdateCmpt_CmptPS = True
    End Sub

    Private Function IndicatorImage(Mode As Integer) As Bitmap
        Dim image As Bitmap
        ' Modes 0 to 6 each have their own image. Any other value, such as 7 or -1, falls back to
        ' the mode 0 image.
        Select Case Mode
            Case 0
                image = My.Resources.IndWithoutSmallIndex
            Case 1
                image = My.Resources.IndWithSmallIndex
            Case 2
                image = My.Resources.Indicator2
            Case 3
                image = My.Resources.Indicator3
            Case 4
                image = My.Resources.Indicator4
            Case 5
                image = My.Resources.Indicator5
            Case 6
                image = My.Resources.Indicator6
            Case Else
                image = My.Resources.IndWithoutSmallIndex
        End Select
        Return image
    End Function

    Private Sub tsmiIndicatorMode0_Click(sender As Object, e As EventArgs) Handles tsmiIndicatorMode0.Click
        ' OrElse means the question is asked only when leaving mode 5. Only an explicit No cancels
        ' the change, and the toolbar image is updated before the mode is changed.
        If myRUP.IndicatorMode <> 5 OrElse MessageBox.Show("При переходе с режима редактируемого индекса индикаторов текущие индексы будут изменены. Продолжить?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then

            tsddIndicatorMode.Image = IndicatorImage(0)
            ChangeIndicatorMode(0)
        End If
    End Sub

    Private Sub tsmiIndicatorMode1_Click(sender As Object, e As EventArgs) Handles tsmiIndicatorMode1.Click
        ' Same confirmation pattern for mode 1, which also switches both cipher columns to the
        ' rich-text editor.
        If myRUP.IndicatorMode <> 5 OrElse MessageBox.Show("При переходе с режима редактируемого индекса индикаторов текущие индексы будут изменены. Продолжить?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then

            tsddIndicatorMode.Image = IndicatorImage(1)
            ChangeIndicatorMode(1)
        End If
    End Sub

    Private Sub tsmiIndicatorMode2_Click(sender As Object, e As EventArgs) Handles tsmiIndicatorMode2.Click
        ' Same confirmation pattern, selecting mode 2.
        If myRUP.IndicatorMode <> 5 OrElse MessageBox.Show("При переходе с режима редактируемого индекса индикаторов текущие индексы будут изменены. Продолжить?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then

            tsddIndicatorMode.Image = IndicatorImage(2)
            ChangeIndicatorMode(2)
        End If
    End Sub

    Private Sub tsmiIndicatorMode3_Click(sender As Object, e As EventArgs) Handles tsmiIndicatorMode3.Click
        ' Same confirmation pattern, selecting mode 3.
        If myRUP.IndicatorMode <> 5 OrElse MessageBox.Show("При переходе с режима редактируемого индекса индикаторов текущие индексы будут изменены. Продолжить?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then

            tsddIndicatorMode.Image = IndicatorImage(3)
            ChangeIndicatorMode(3)
        End If
    End Sub

    Private Sub tsmiIndicatorMode4_Click(sender As Object, e As EventArgs) Handles tsmiIndicatorMode4.Click
        ' Same confirmation pattern, selecting mode 4.
        If myRUP.IndicatorMode <> 5 OrElse MessageBox.Show("При переходе с режима редактируемого индекса индикаторов текущие индексы будут изменены. Продолжить?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then

            tsddIndicatorMode.Image = IndicatorImage(4)
            ChangeIndicatorMode(4)
        End If
    End Sub

End Class
