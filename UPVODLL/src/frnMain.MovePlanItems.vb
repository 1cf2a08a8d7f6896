' Handles menu, toolbar, checkbox and tab-page events of the main form for the plan held in myRUP,
' whose views live in DesRUP. Most handlers flip or copy a flag on myRUP.PlanParamRow, then set
' captions, images or column visibility from that flag and ask a DesRUP part to redraw. Reading
' everything back from the stored flag keeps the saved setting and the screen in step. Longer
' operations wrap grid edits in begin/end update calls and show a wait cursor and status text
' while they run. Moving plan items works on a copy of the plan's dataset and opens the result in
' a second frnMain.
Imports SOLBEFEN
Imports SOLBEFEN.CDBBase
Imports DRANOLOR
Imports DevExpress.XtraGrid.Views.Base
Imports System.Data.SqlClient
Imports DevExpress.XtraCharts
Imports DevExpress.XtraBars

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms

    Private Sub tsmiCalcSrokObuch_Click(sender As System.Object, e As System.EventArgs) Handles tsmiCalcSrokObuch.Click
        ' The order matters: the term is recalculated in the schedule first, then the title page
        ' is refilled from the plan row, and the message reads the new value back from
        ' myRUP.Title.SrokO.
        myRUP.GYP.CalculateSrokObuch()
        DesRUP.DTitle.FillSrokO(myRUP.MyPlanRow)
        MsgBox("Процесс выполнен успешно. Новый срок обучения составляет " & myRUP.Title.SrokO, MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' The individual plan is built only when the re-attestation type is 2; when MyPlanRow is
    ''' Nothing the type check is skipped and the flow goes straight to the pending-change prompt.
    ''' </summary>
    Private Sub tsbtNewIndivPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtNewIndivPlan.Click
        If (myRUP.MyPlanRow IsNot Nothing) Then
            If (myRUP.MyPlanRow.ТипПереаттестации <> 2) Then
                MsgBox("Построение ИУП возможно только для переаттестации с детализацией!", MsgBoxStyle.Exclamation, "Внимание!")
                Exit Sub
            End If
        End If

        ' A Cancel answer to the pending-change prompt stops here, before the dialog opens.
        If HasReduceChange(enumChangeSendGia.IndivPlan) = DialogResult.Cancel Then
            Exit Sub
        End If
        Dim dlg As New dlgCreateIndivPlan(myRUP)
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim beginUpdate As String = ""
            Dim MyCur As Cursor = Me.Cursor
            Cursor = Cursors.WaitCursor
            tsStatus.Text = "Выполняется процесс..."
            Me.Update()

            ' Grid updates are suspended while the plan is built. The string returned by
            ' AllGridBeginUpdates is handed back to AllGridEndUpdates, and the footer's
            ' EndDataUpdate comes last, mirroring the order of the begin calls.
            DesRUP.DPlanModule.MainGridFooter.BeginDataUpdate()
            beginUpdate = DesRUP.DPlanModule.AllGridBeginUpdates()
            DesRUP.DReduceNew.CreateIndivPlan(dlg.chkFixedDiscs.Checked)
            ' Parent rows are refilled after the build so grouped rows include the new children
            ' before the group summary is recalculated.
            myRUP.ModulPlan.FillParentRows(True)
            DesRUP.DPlanModule.AllGridEndUpdates(beginUpdate, False)
            DesRUP.DPlanModule.MainGrid.UpdateGroupSummary()
            DesRUP.DPlanModule.MainGridFooter.EndDataUpdate()

            TabMain.SelectedTab = tpNewPlan
            tsStatus.Text = "Готово"
            ' The cursor and status are restored only on this OK path; on cancel they were never
            ' changed.
            Me.Cursor = MyCur
        End If
    End Sub

    ''' <summary>
    ''' Structure data is refilled on every entry to the page; the null check covers entry before
    ''' any plan is loaded.
    ''' </summary>
    Private Sub tpOPStructure_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpOPStructure.Enter
        If DesRUP IsNot Nothing Then
            DesRUP.DOPStruct.FillData()
        End If
    End Sub

    Private Sub tpNIRAsp_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpNIRAsp.Enter
        If DesRUP IsNot Nothing Then
            DesRUP.DNIRAsp.FillData()
        End If
    End Sub

    Private Sub bbiShowDateUtv_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiShowDateUtv.ItemClick

        ' The stored flag is flipped first, and every line below reads it, so the columns and
        ' caption always follow the saved setting.
        myRUP.PlanParamRow.FlagShowDateUtv = Not myRUP.PlanParamRow.FlagShowDateUtv
        GridSigns.Columns("Дата").Visible = myRUP.PlanParamRow.FlagShowDateUtv
        bbiShowDateUtv.Caption = If(myRUP.PlanParamRow.FlagShowDateUtv, "Скрыть дату утверждения документа", "Показать дату утверждения документа")

        ' With flagMELRADEX the order-number and change columns follow the same flag, and their
        ' positions are pinned to 6 through 9 so the four sit side by side.
        If myRUP.flagMELRADEX Then
            GridSigns.Columns("НомерПриказа").Visible = myRUP.PlanParamRow.FlagShowDateUtv
            GridSigns.Columns("ДатаИзм").Visible = myRUP.PlanParamRow.FlagShowDateUtv
            GridSigns.Columns("НомерПриказаИзм").Visible = myRUP.PlanParamRow.FlagShowDateUtv

            If myRUP.PlanParamRow.FlagShowDateUtv Then
                GridSigns.Columns("Дата").VisibleIndex = 6
                GridSigns.Columns("НомерПриказа").VisibleIndex = 7
                GridSigns.Columns("ДатаИзм").VisibleIndex = 8
                GridSigns.Columns("НомерПриказаИзм").VisibleIndex = 9

                ' A MaximumSize of (0, 0) removes the size cap so the group box and list can grow
                ' to fit the extra columns; the else branch restores the caps.
                GroupBoxTitleSigns.MaximumSize = New System.Drawing.Size(0, 0)
                tListPS.MaximumSize = New System.Drawing.Size(0, 0)

                ' Two flips leave the visibility as it was, and the round trip makes the list lay
                ' itself out again under the lifted cap.
                tListPS.Visible = Not tListPS.Visible
                tListPS.Visible = Not tListPS.Visible
            Else
                GroupBoxTitleSigns.MaximumSize = New System.Drawing.Size(1000, 158)
                tListPS.MaximumSize = New System.Drawing.Size(1433, 131)
            End If
            ' In MELRADEX mode this caption replaces the one set above, because the toggle then also
            ' covers order numbers.
            bbiShowDateUtv.Caption = If(myRUP.PlanParamRow.FlagShowDateUtv, "Скрыть дату и номер приказа", "Показать дату и номер приказа")
        End If
    End Sub

    Private Sub tsmiNPDisKanik_Click(sender As System.Object, e As System.EventArgs) Handles tsmiNPDisKanik.Click
        If myRUP IsNot Nothing Then
            ' Flipping the flag changes how holidays are counted in the schedule, so the pivot
            ' table is rebuilt; the menu text always offers the opposite of the current state.
            myRUP.PlanParamRow.NPDisKanik = Not myRUP.PlanParamRow.NPDisKanik
            tsmiNPDisKanik.Text = If(myRUP.PlanParamRow.NPDisKanik, "Не считать", "Считать") & " нерабочие праздничные дни каникулярными днями"
            DesRUP.DGYP.FillPivotTable()
        End If
    End Sub

    Private Sub chkIsSevenDaysInLastW_CheckedChanged(sender As Object, e As EventArgs) Handles chkIsSevenDaysInLastW.CheckedChanged
        If myRUP IsNot Nothing Then
            ' The box state is copied rather than toggled, so the flag always mirrors the control
            ' before the pivot table is rebuilt.
            myRUP.PlanParamRow.IsSevenDaysInLastWeekGYP = chkIsSevenDaysInLastW.Checked
            DesRUP.DGYP.FillPivotTable()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both a button and a menu item; the dialog result is not read.
    ''' </summary>
    Private Sub btnExportParamSevenDaysInWeek_Click(sender As Object, e As EventArgs) Handles btnExportParamSevenDaysInWeek.Click, tsmiExportParamSevenDaysInWeek.Click
        Dim dlgSetParamGYP As New dlgSetParamForGYPinPlans(myRUP)
        dlgSetParamGYP.ShowDialog()
    End Sub

    Private Sub tsbtHideSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtHideSession.Click
        myRUP.PlanParamRow.FlagHideSessionInReduceTbl = Not GetValueIsDBNull(myRUP.PlanParamRow("FlagHideSessionInReduceTbl"))

        ' The column and its owner band both follow the flag, and the text and image then offer
        ' the opposite action.
        DesRUP.DReduceNew.Grid.Columns("SessionName").Visible = Not myRUP.PlanParamRow.FlagHideSessionInReduceTbl
        DesRUP.DReduceNew.Grid.Columns("SessionName").OwnerBand.Visible = Not myRUP.PlanParamRow.FlagHideSessionInReduceTbl
        tsbtHideSession.Text = If(myRUP.PlanParamRow.FlagHideSessionInReduceTbl, "Показать сессии", "Скрыть сессии")
        tsbtHideSession.Image = If(myRUP.PlanParamRow.FlagHideSessionInReduceTbl, My.Resources.col_show, My.Resources.col_hide)
    End Sub

    Private Sub chkOnlyGinGYP_CheckedChanged(sender As Object, e As EventArgs) Handles chkOnlyGinGYP.CheckedChanged
        If (myRUP IsNot Nothing) Then
            Dim MyCur As Cursor = Me.Cursor
            Cursor = Cursors.WaitCursor
            tsStatus.Text = "Выполняется процесс..."
            Me.Update()

            ' Whenever GIA detail is active, it is switched off and the module plan is rebuilt
            ' through ChangeDetailGIA, whichever way the box was changed; the detail button stays
            ' disabled while OnlyGinGYP is True.
            myRUP.PlanParamRow.OnlyGinGYP = chkOnlyGinGYP.Checked
            If myRUP.DetailGiA Then
                myRUP.DetailGiA = False
                myRUP.ModulPlan.ChangeDetailGIA()
            End If
            UcPlan1.tsbDetailGIA.Image = If(myRUP.DetailGiA, My.Resources.NotDeatailGIA, My.Resources.DetailGIA)
            UcPlan1.tsbDetailGIA.Text = If(myRUP.DetailGiA, "Отключить", "Включить") & " детализацию блока ГИА"
            UcPlan1.tsbDetailGIA.Enabled = Not myRUP.PlanParamRow.OnlyGinGYP
            tsStatus.Text = "Готово"

            ' Schedule symbols are redrawn last, after the plan and button state are settled.
            DesRUP.DGYP.ChangeGYPSymbols()

            Me.Cursor = MyCur
        End If
    End Sub

    ''' <summary>
    ''' Each document generator runs only when a plan is loaded.
    ''' </summary>
    Private Sub bbiCreateOPOP_CALVOVIO_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCreateOPOP_CALVOVIO.ItemClick
        If (myRUP IsNot Nothing) Then
            myRUP.CreateOPOP_CALVOVIO()
        End If
    End Sub

    Private Sub bbiCreateOPOP_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCreateOPOP.ItemClick
        If (myRUP IsNot Nothing) Then
            myRUP.CreateOPOP_General()
        End If
    End Sub

    Private Sub bbiCreateSpecTemplate_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCreateSpecTemplate.ItemClick
        If (myRUP IsNot Nothing) Then
            myRUP.CreateSpecTemplate()
        End If
    End Sub

    Private Sub bbiCorrectCmptPS_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbiCorrectCmptPS.ItemClick
        Dim dlg As New dlgChangePlanFiles(DesRUP)
        dlg.ShowDialog()
    End Sub

    Private Sub bbiShowDataUtvChange_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiShowDataUtvChange.ItemClick
        ' A null flag counts as unset and becomes True; otherwise it is inverted. On a fresh plan,
        ' the first click therefore shows the change data.
        myRUP.PlanParamRow.FlagShowDataUtvChange = myRUP.PlanParamRow.IsFlagShowDataUtvChangeNull OrElse Not myRUP.PlanParamRow.FlagShowDataUtvChange
        bbiShowDataUtvChange.Caption = If(myRUP.PlanParamRow.FlagShowDataUtvChange, "Скрыть данные протокола и приказа об изменениях", "Показать данные протокола и приказа об изменениях")
        SetVisibleInfoChangeProt()
    End Sub

    Private Sub SetVisibleInfoChangeProt()
        ' The heights switch together: the box goes from 104 to 148 and its panel from 160 to 203,
        ' about 44 pixels for the change protocol and date fields shown below.
        Me.GroupBoxOdobreno.Height = If(myRUP.PlanParamRow.FlagShowDataUtvChange, 148, 104)
        Me.Panel10.Height = If(myRUP.PlanParamRow.FlagShowDataUtvChange, 203, 160)

        lblChangeRatif.Visible = myRUP.PlanParamRow.FlagShowDataUtvChange
        lblUtvProtokolChange.Visible = myRUP.PlanParamRow.FlagShowDataUtvChange
        lblUtvDateChange.Visible = myRUP.PlanParamRow.FlagShowDataUtvChange
        txtRatifProtokolChangeEdit.Visible = myRUP.PlanParamRow.FlagShowDataUtvChange
        RatifChangeDateEdit.Visible = myRUP.PlanParamRow.FlagShowDataUtvChange
    End Sub

    Private Sub bbiCheckIUP_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCheckIUP.ItemClick
        If (myRUP IsNot Nothing) Then
            Dim dlg As New frmUpdateRelatedIUP(myRUP)
            dlg.ShowDialog()
        End If
    End Sub

    Private Sub BarButtonItem8_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem8.ItemClick

    End Sub

    ''' <summary>
    ''' Each edit copies the editor text into the EduTypeName column of the plan row.
    ''' </summary>
    Private Sub txtEduTypeNew_EditValueChanged(sender As Object, e As EventArgs) Handles txtEduTypeNew.EditValueChanged
        If myRUP IsNot Nothing Then
            Try
                myRUP.MyPlanRow("EduTypeName") = txtEduTypeNew.Text
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The two template items act as a pair: clicking one unchecks the other, and the shared
    ''' routine then reads both states.
    ''' </summary>
    Private Sub tsmiOldTemplate_Click(sender As System.Object, e As System.EventArgs) Handles tsmiOldTemplate.Click
        tsmiNewTemplate.Checked = False
        ChangeTypeProtokolReport()
    End Sub

    Private Sub tsmiNewTemplate_Click(sender As System.Object, e As System.EventArgs) Handles tsmiNewTemplate.Click
        tsmiOldTemplate.Checked = False
        ChangeTypeProtokolReport()
    End Sub

    ''' <summary>
    ''' The template choice is applied in three places: the item images, myRUP.flagGeneralProtokol,
    ''' and the isUsed mark of the Protocol entry in PathTemplates.xml.
    ''' </summary>
    Private Sub ChangeTypeProtokolReport()
        tsmiNewTemplate.Image = If(tsmiNewTemplate.Checked, My.Resources.green_r, My.Resources.grayR)
        tsmiOldTemplate.Image = If(tsmiOldTemplate.Checked, My.Resources.green_r, My.Resources.grayR)
        myRUP.flagGeneralProtokol = tsmiNewTemplate.Checked

        ' The template list is loaded from the file on first use; if it is still Nothing
        ' afterwards, nothing is saved.
        If (myRUP.pathTemplates Is Nothing) Then myRUP.DeserializeFilePathTemplates("PathTemplates.xml")
        If (myRUP.pathTemplates IsNot Nothing) Then
            Dim pathTemp = myRUP.pathTemplates.Find(Function(p) p.type = FileType.Protocol)
            If (pathTemp IsNot Nothing) Then pathTemp.isUsed = tsmiNewTemplate.Checked
            ' The file is written back even when no Protocol entry was found.
            myRUP.SerializeFilePathTemplates("PathTemplates.xml")
        End If

        ' Both buttons share one condition. They are shown for individual number 3556, when any of
        ' the listed report files exists, when isFileExistsNORROVAN or flagLANRIVO is True, or
        ' when the new template is selected.
        tsbPreviousEdu.Visible = GetIndividualNumber() = "3556" OrElse _
           System.IO.File.Exists(CorPath("Dat\ProtokolReport_SOLMEVIO.frx")) OrElse System.IO.File.Exists(CorPath("Dat\ProtokolReport_SYBELIX.frx")) OrElse _
           System.IO.File.Exists(CorPath("Dat\ProtokolReport_GALRARO.frx")) OrElse isFileExistsNORROVAN() OrElse myRUP.flagLANRIVO OrElse System.IO.File.Exists(CorPath("Dat\ProtokolReport_DorreVan.frx")) OrElse myRUP.flagGeneralProtokol
        tsbAddCaseForm.Visible = GetIndividualNumber() = "3556" OrElse _
            System.IO.File.Exists(CorPath("Dat\ProtokolReport_SOLMEVIO.frx")) OrElse System.IO.File.Exists(CorPath("Dat\ProtokolReport_SYBELIX.frx")) OrElse _
            System.IO.File.Exists(CorPath("Dat\ProtokolReport_GALRARO.frx")) OrElse isFileExistsNORROVAN() OrElse myRUP.flagLANRIVO OrElse System.IO.File.Exists(CorPath("Dat\ProtokolReport_DorreVan.frx")) OrElse myRUP.flagGeneralProtokol
    End Sub


    Private Sub tsbPereattNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPereattNew.Click
        RunHelp(enumHelp.METHODICS)
    End Sub

    Private Sub bbiDateUtvAndChangeGYP_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbiDateUtvAndChangeGYP.ItemClick
        If (myRUP IsNot Nothing) Then
            Dim dlgGYP As New dlgSetDateGYP(myRUP)
            dlgGYP.ShowDialog()
        End If
    End Sub

    Private Sub bbiMovePlanItems_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbiMovePlanItems.ItemClick
        ' NotLegalMsg returns True when the function must be refused, which ends the handler.
        If NotLegalMsg(myRUP.IsLegal(), "Данная функция недоступна.") Then Exit Sub
        Dim dlgMovePlanItems As New dlgMovePlanItems(myRUP)
        If (dlgMovePlanItems.ShowDialog = Windows.Forms.DialogResult.OK) Then
            ' Pressing OK with neither box checked does nothing.
            If dlgMovePlanItems.chkMovePI.Checked OrElse dlgMovePlanItems.chkMoveScheduler.Checked Then
                ' file_name holds the '&newplan' prefix followed by the plan parameters joined
                ' with '|'. The MagM3 and Military booleans are written as 1 or 0, so with only
                ' MagM3 set that pair of fields reads '1|0'.
                file_name = "&newplan" & myRUP.FormType & "|" & myRUP.OST & "|" & myRUP.CountC & "|" & myRUP.CountI & "|" & myRUP.CountS & "|" & myRUP.GYP.MaxCountD & "|" & myRUP.EduForm & "|" & If(myRUP.Settings.MagM3, 1, 0) & "|" & If(myRUP.Settings.Military, 1, 0) & "|" & GetValueIsDBNull(myRUP.PlanParamRow("TypeHours"))
                tsStatus.Text = "Выполняется преобразование плана..."
                Me.Update()

                Dim MyCur As Cursor = Me.Cursor
                Cursor = Cursors.WaitCursor

                ' A new frnMain hosts the result; the myRUP read from it here is replaced right
                ' away by the plan built on the copied workspace.
                Dim MainNew = New frnMain
                Dim myRUPNew As CRUP = MainNew.myRUP
                Dim dsNew As SOLBEFEN.dsSOLBEFEN

                ' DataSet.Copy duplicates both structure and data, so MovePlanItem and
                ' MoveScheduler change only the copy and the open plan keeps its rows.
                dsNew = CType(myRUP.MyWS.plds.Copy, SOLBEFEN.dsSOLBEFEN)
                Dim wsNew = New clsWorkSpace(dsNew, False, 0, 0.0!)
                wsNew.AsCopy()
                myRUPNew = New CRUP(wsNew)

                ' Both shifts use the same Delta from the dialog and are applied independently of
                ' each other.
                If dlgMovePlanItems.chkMovePI.Checked Then
                    myRUPNew.MyWS.MovePlanItem(dlgMovePlanItems.Delta)
                End If
                If dlgMovePlanItems.chkMoveScheduler.Checked Then
                    myRUPNew.MyWS.MoveScheduler(dlgMovePlanItems.Delta)
                End If
                ' After the shift, derived data is rebuilt in this order: plan info, VD data,
                ' tables imported from the plan, then column expressions for each level table.
                ' With a CountLevel of 3 on the source plan, that covers СтрокиПлана_Уровень1
                ' through СтрокиПлана_Уровень3.
                myRUPNew.FillInfoPlan(True)
                myRUPNew.ModulPlan.FillVDforPlan()
                myRUPNew.ModulPlan.ImportInfoFromPlanInTables(False, True, True)
                For i As Integer = 1 To myRUP.CountLevel
                    myRUPNew.CreateColumnsExpression((myRUPNew.myPlanDS.Tables("СтрокиПлана_Уровень" & i.ToString)))
                Next
                ' Data sources are bound before SetRUP and Show, so the new window opens with the
                ' converted plan.
                MainNew.SetDataSources(myRUPNew)
                MainNew.SetRUP(myRUPNew)
                MainNew.Show()
                ' The warning appears only when the scheduler was moved and the copy uses the new
                ' GYP, whose actual schedule is carried over unshifted.
                If dlgMovePlanItems.chkMoveScheduler.Checked AndAlso myRUPNew.IsNewGYP Then MainNew.ShowMessage("Внимание", "Файл преобразован. Но, к сожалению, функция преобразования не поддерживает фактический график, поэтому он перенесен 'как есть', измените его самостоятельно на своё усмотрение", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                tsStatus.Text = "Готово"
                Me.Cursor = MyCur
            End If
        End If
    End Sub

    Private Sub chkExDaysInGYP_CheckedChanged(sender As Object, e As EventArgs) Handles chkExDaysInGYP.CheckedChanged
        ' Both myRUP and its PlanParamRow must exist before the flag is stored and the extra-days
        ' view is refreshed.
        If (myRUP IsNot Nothing AndAlso myRUP.PlanParamRow IsNot Nothing) Then
            myRUP.PlanParamRow.FlagExDaysInGYP = chkExDaysInGYP.Checked
            DesRUP.DGYP.ChangeViewExDays()
        End If
    End Sub

    Private Sub btnAddModulesForVD_Click(sender As Object, e As EventArgs) Handles btnAddModulesForVD.Click
        ' Main grid updates are suspended while modules are added and resumed before the result
        ' message appears.
        DesRUP.DPlanModule.MainGrid.BeginDataUpdate()
        myRUP.ModulPlan.AddModulesForVD()
        DesRUP.DPlanModule.MainGrid.EndDataUpdate()
        MessageBox.Show("Операция завершена", "Результат", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose itself even if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
