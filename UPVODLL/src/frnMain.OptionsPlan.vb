' Handles the option, check and conversion commands of the main plan form. It works on the plan
' model myRUP and the view helpers in DesRUP. Each settings handler opens a modal dialog and acts
' only on OK. It sets a wait cursor and shows the progress label, commits any open cell edit, and
' suspends grid refresh. It then applies only the changes the dialog reports through its isChange
' flags, resumes the grids and restores the cursor. Application.DoEvents is called around the long
' work so the progress indicator repaints before the work starts and after it ends.
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Страница multiForm"
    ''' <summary>
    ''' Changes the number of sessions in the plan and rebuilds every view that has per-session
    ''' columns.
    ''' </summary>
    Private Sub bbiSessionCount_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiSessionCount.ItemClick
        Dim frm As New DialogCountSes

        myRUP.ModulPlan.Item(1).Select()
        ' The old count is read before the dialog so that it can be compared with the new value
        ' and passed to the column helpers.
        Dim countS As Integer = myRUP.CountS

        If frm.ShowDialog() = DialogResult.OK Then
            Dim tmpCounOld As Integer
            Dim oldcsr As Cursor = Cursor

            Cursor = System.Windows.Forms.Cursors.WaitCursor
            UcPlan1.tslProcess.Visible = True
            Application.DoEvents()
            tmpCounOld = CInt(frm.numCountSes.Value)
            myRUP.CountS = tmpCounOld

            ' If the dialog returns the same count, nothing is rebuilt; only the cursor and the
            ' progress label are reset.
            If countS <> tmpCounOld Then
                myRUP.MyPlanRow.ЧислоСессий = tmpCounOld
                myRUP.PlanDS.СкрытьПериод.Clear()
                ' The three plan grids are detached from their data before session columns are
                ' added or removed; the Rebuild calls below redraw them.
                DesRUP.DPlanModule.MainGrid.GridControl.DataSource = Nothing

                DesRUP.DPlanModule.MainGridHeader.GridControl.DataSource = Nothing

                DesRUP.DPlanModule.MainGridFooter.GridControl.DataSource = Nothing

                ' The order matters: ClearSession, AddColumnsSession and RemoveColumnsSession get
                ' the old count, and ChangeCountSession gets both counts. For example, going from
                ' 2 to 3 sessions calls AddColumnsSession(2) and then ChangeCountSession(2, 3).
                myRUP.ModulPlan.ClearSession(countS)
                If countS < tmpCounOld Then myRUP.AddColumnsSession(countS)
                If countS > tmpCounOld Then myRUP.RemoveColumnsSession(countS)
                myRUP.ModulPlan.ChangeCountSession(countS, tmpCounOld)
                ' Once the structure changes, session data is imported back into the tables and
                ' parent rows are refilled. Only then are the module, course and GYP views
                ' rebuilt.
                myRUP.ModulPlan.ImportInfoSessionInMyTables(False)
                myRUP.ModulPlan.FillParentRows(True, False)
                DesRUP.DPlanModule.Rebuild()
                DesRUP.DCourse.Rebuild()
                DesRUP.DGYP.RebuildSession()
            End If

            Cursor = oldcsr
            UcPlan1.tslProcess.Visible = False
            Application.DoEvents()
        End If
    End Sub
#End Region

    Private Sub tsbMainSettings_ItemClick(ByVal sender As Object, ByVal e As EventArgs) Handles bbiMainSettings.ItemClick, bbMainSettings.ItemClick
        DesRUP.DTitle.ParamEdit("")
    End Sub

    ''' <summary>
    ''' Applies profile settings. Renumbering runs only when the index mode or the random-order flag
    ''' really changed.
    ''' </summary>
    Private Sub bbiOptionsProfil_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiOptionsProfil.ItemClick
        Dim lv As GridView = TryCast(Designer.DPlanModule.MainGrid.GridControl.FocusedView, GridView)
        ' Both values are captured before the dialog, because it writes straight into
        ' PlanParamRow.
        Dim oldIndexUpd As Integer = myRUP.PlanParamRow.UpdIndex
        Dim oldFlagRandomOrderInProfil As Boolean = myRUP.PlanParamRow.FlagRandomOrderInProfil
        Dim frmp As New DialogProfilSettings(myRUP)
        If frmp.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim oldcsr As Cursor = Cursor
            Cursor = System.Windows.Forms.Cursors.WaitCursor
            tsStatus.Text = ""
            UcPlan1.tslProcess.Visible = True
            Application.DoEvents()

            ' The open cell edit is committed before the bulk update, so a pending value is not
            ' lost or applied to stale rows.
            lv.CloseEditor()

            ' BeginDataUpdate must be matched by the EndDataUpdate calls further down; until then
            ' the main and footer grids do not refresh.
            DesRUP.DPlanModule.MainGrid.BeginDataUpdate()

            DesRUP.DPlanModule.MainGridFooter.BeginDataUpdate()
            If frmp.isChangeEqualsCmpt Then myRUP.ModulPlan.UpdateProfilCmpt()
            If frmp.isChangeSingsEquals Then
                myRUP.Title.ChangeSingsProfil()
                DesRUP.DTitle.FillSings()
            End If
            If frmp.isChangeGIAEquals Then
                myRUP.Diplom.ChangeGIAProfil()
                DesRUP.DIGAGAK.FillData(False)
                DesRUP.DIGAGEK.FillData(False)
                DesRUP.DIGAVex.FillData(False)
            End If
            If frmp.isChangePSEquals Then
                myRUP.Title.ChangeProfStProfil()
                DesRUP.DTitle.FillPS()
            End If

            ' Renumbering runs only when UpdIndex has just become 1 (for example, 0 to 1), not
            ' when it stays at 1 or moves away from 1.
            If myRUP.PlanParamRow.UpdIndex = 1 And myRUP.PlanParamRow.UpdIndex <> oldIndexUpd Then
                myRUP.ModulPlan.UpdateNumberObject()
                myRUP.ModulPlan.UpdatePNumberObject()
                myRUP.ModulPlan.SetIndexOfModAndDisc()
            End If
            ' A toggle of the random-order flag in either direction also renumbers. If both
            ' conditions hold, the three calls run twice.
            If myRUP.PlanParamRow.FlagRandomOrderInProfil <> oldFlagRandomOrderInProfil Then
                myRUP.ModulPlan.UpdateNumberObject()
                myRUP.ModulPlan.UpdatePNumberObject()
                myRUP.ModulPlan.SetIndexOfModAndDisc()
            End If

            DesRUP.DPlanModule.MainGrid.EndDataUpdate()

            DesRUP.DPlanModule.MainGridFooter.EndDataUpdate()

            ' The layout is recalculated after the grids resume updating, so it sees the final
            ' data.
            DesRUP.DPlanModule.LayoutChangedGrid()

            Cursor = oldcsr
            tsStatus.Text = "Готово"
            UcPlan1.tslProcess.Visible = False
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Applies plan settings. Each block reacts to one isChange flag, and several blocks also check
    ''' the new value of the setting.
    ''' </summary>
    Private Sub bbiOptionsPlan_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiOptionsPlan.ItemClick
        Dim frm As New DialogPlanSettings(myRUP)

        Dim lv As GridView = TryCast(Designer.DPlanModule.MainGrid.GridControl.FocusedView, GridView)
        If frm.ShowDialog() = DialogResult.OK Then
            Dim oldcsr As Cursor = Cursor
            Cursor = System.Windows.Forms.Cursors.WaitCursor
            UcPlan1.tslProcess.Visible = True
            Application.DoEvents()
            lv.CloseEditor()

            DesRUP.DPlanModule.MainGrid.BeginDataUpdate()

            DesRUP.DPlanModule.MainGridFooter.BeginDataUpdate()
            ' Alternative disciplines are refilled only when the flag changed and the new setting
            ' turns equality on; the IsNot… settings are negative, which is why they are inverted.
            If frm.isChangeEqualsDV And myRUP.PlanParamRow.IsEqualsDV Then
                myRUP.ModulPlan.FillAltDisc()
            End If
            If frm.isChangeEqualsCtrl And Not myRUP.PlanParamRow.IsNotEqualsCtrl Then
                myRUP.ModulPlan.FillControlAltDisc()
            End If
            If frm.isChangeEqualsVZ And Not myRUP.PlanParamRow.IsNotEqualsVZ Then
                myRUP.ModulPlan.FillVZAltDisc()
            End If
            If frm.isChangeEqualsOther And Not myRUP.PlanParamRow.IsNotEqualsOther Then
                myRUP.ModulPlan.FillAltDisc(False, False)
            End If

            If frm.isChangeGYPSymbols Then
                DesRUP.DGYP.ChangeGYPSymbols()
                ' The GIA detail button is disabled when only G is shown in the GYP.
                UcPlan1.tsbDetailGIA.Enabled = Not myRUP.PlanParamRow.OnlyGinGYP
            End If

            If frm.isChangeCmptDVB Then
                myRUP.ModulPlan.UpdateAllCmptList()
            End If
            Dim isChangeAbbrEx = frm.isChangeAbbrEx

            ' The parent structures' competences are recalculated from their children. The
            ' competence views are then either refilled at once or marked stale for their next
            ' display.
            If frm.isChangeFlagCmpt And GetValueIsDBNull(myRUP.PlanParamRow("FlagCmptParentByChilds")) Then
                myRUP.ModulPlan.UpdateInfoCmptForParentStructureByChildsContent()
                myRUP.needToUpdateCmpt_ListCmpt = True
                If TabMain.SelectedTab.Name = "tabpCmptDisc" Then
                    DesRUP.DCmpt.FillDataForDisc()
                Else
                    myRUP.needToUpdateCmpt_DistrCmpt = True
                End If
            End If

            If frm.isChangeTypeNameVB Then
                ' The prompt shows the rename direction chosen by TypeNameVB: value 1 renames
                ' toward the elective wording, any other value renames back. Cancel keeps the
                ' block names as they are.
                If MsgBox("Найти и заменить названия блоков: " & If(myRUP.Settings.TypeNameVB = 1, """Дисциплины (модули)/Практики по выбору"" -> ""Элективные дисциплины (модули)/практики""", """Элективные дисциплины (модули)/практики"" -> ""Дисциплины (модули)/Практики по выбору"""), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    myRUP.ModulPlan.ChangeNameVB()
                End If
            End If

            If frm.isChangeTypeIndexVB Then
                ' The same scheme as the rename: TypeIndexVB = 1 replaces ДВ with ДЭ, any other
                ' value replaces ДЭ with ДВ, and only after confirmation.
                If MsgBox("Найти и заменить индексы блоков по выбору: " & If(myRUP.Settings.TypeIndexVB = 1, """ДВ"" -> ""ДЭ""", """ДЭ"" -> ""ДВ"""), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    myRUP.ModulPlan.ChangeIndexVB()
                End If
            End If

            If frm.isChangeTypeViewIndex Then
                ' SPO/NPO plans force an index update in the grid, while other plans recompute
                ' indexes through SetIndexOfModAndDisc.
                If myRUP.EduSPO_NPO Then
                    DesRUP.DPlanModule.UpdateIndexForcibly()
                Else
                    myRUP.ModulPlan.SetIndexOfModAndDisc(1, , True)
                End If
                ' The two controls are complementary: the update button shows when TypeViewIndex
                ' is not Redact, and the child-index menu item shows only when it is.
                UcPlan1.tsbUpdateIndex.Visible = Not GetValueIsDBNull(myRUP.PlanParamRow("TypeViewIndex")) = Constants.TypeViewIndex.Redact
                UcPlan1.tsmiUpdateIndexOfChilds.Visible = GetValueIsDBNull(myRUP.PlanParamRow("TypeViewIndex")) = Constants.TypeViewIndex.Redact

                myRUP.needToUpdateCmpt_ListCmpt = True
                myRUP.needToUpdateCmpt_DistrCmpt = True
            End If

            If frm.isChangeVisibleDatePr Then DesRUP.DPractice.ShowDatePr()

            ' Period attribute changes redraw the week headers and rename the period captions on
            ' other tabs.
            If frm.isChangePeriodAttr Then
                DesRUP.DPlanModule.SetWeeksInHeader()
                SetPeriodAbbrInTabs()
            End If

            If frm.isChangedYPrWithTO Then
                ' Info is refilled for every row of the first module table whose TypeObject is 1
                ' or 5; the filter reads "TypeObject=1 OR TypeObject=5".
                Dim modRows() As DataRow = myRUP.ModulPlan.Item(1).Select("TypeObject=" & 1 & " OR TypeObject=" & 5)
                For Each modRow As DataRow In modRows
                    myRUP.ModulPlan.FillRowInfo(modRow("ID"), 1)
                Next
            End If

            If frm.isChangeHinWAsOldSPO Then
                DesRUP.DCourse.Rebuild()
                DesRUP.DNorm.FillZETandHours()
            End If

            If frm.isChangeMarkingCxcFK Then myRUP.ModulPlan.UpdateCxcFK()

            If frm.isPrKafFromPlan Then
                ' The practice data is refilled only when there is at least one row in
                ' ПланыРазбиения.
                If myRUP.PlanDS.ПланыРазбиения.Rows.Count > 0 Then
                    DesRUP.DPractice.FillData(frm.isPrKafFromPlan)
                End If
            End If
            UcPlan1.tsbtNotCalcInNagr.Visible = myRUP.UseOptionNotCalcInNagr
            DesRUP.DPlanModule.MainGrid.EndDataUpdate()

            DesRUP.DPlanModule.MainGridFooter.EndDataUpdate()

            DesRUP.DPlanModule.LayoutChangedGrid()
            ' SPO/NPO plans show the education type with no prefix.
            txtEduType.Text = If(myRUP.EduSPO_NPO, "", "по программе ") & myRUP.Title.EduType()

            If Not myRUP.EduAsp Then
                ' TypeNameEduType 0 shows the old label and 1 shows the new one in the same place;
                ' any other value hides both. For Asp plans the old label keeps its current
                ' visibility.
                txtEduType.Visible = GetValueIsDBNull(myRUP.PlanParamRow("TypeNameEduType")) = 0
                txtEduTypeNew.Visible = GetValueIsDBNull(myRUP.PlanParamRow("TypeNameEduType")) = 1
                txtEduTypeNew.Location = txtEduType.Location
            Else
                txtEduTypeNew.Visible = False
            End If


            ' These refreshes cover only the tab that is currently open.
            Select Case TabMain.SelectedTab.Name
                Case tpTitle.Name
                    lblProgram.Visible = (Not myRUP.EduNPO AndAlso GetValueIsDBNull(myRUP.PlanParamRow("FlagShowProgrammInTitle")))
                    ProgramEdit.Visible = (Not myRUP.EduNPO AndAlso GetValueIsDBNull(myRUP.PlanParamRow("FlagShowProgrammInTitle")))

                Case tpGYP.Name
                    If frm.isChangeDifPrInSes Then DesRUP.DGYP.FillCoursesWithUpdate()
                    If frm.isChangePeriodAttr Then DesRUP.DGYP.RedrawHeaderPivotTlb()
                    If myRUP.EduDPO Then DesRUP.DGYP.ChangeNameStud()
                Case tpCompetence.Name
                    If tabCmpt.SelectedTab.Name = "tabpCmptDisc" AndAlso frm.isChangeCollapseDVB Then
                        DesRUP.DCmpt.CollapseDVB()
                    End If
                    If tabCmpt.SelectedTab.Name = "tabpCmptMng" AndAlso frm.isChangeCollapseDVB Then
                        DesRUP.DCmpt.FillDataForList(myRUP.ShowAllCmpt)
                    End If
                Case tpCourse.Name
                    If frm.isChangeCollapseDVB Then
                        UcPlanCourse1.SetCourse()
                    End If
                Case tpPivotTbl.Name
                    DesRUP.DPivotTbl.FillData()
                Case tpDC.Name
                    If frm.isChangePeriodAttr Then DesRUP.DDiagramm.FillData()
                Case tpPerezachet.Name
                    If frm.isChangedYPrWithTO Then
                        DesRUP.DReduceNew.UpdateSummaryName()
                        DesRUP.DReduceNew.Grid.RefreshData()
                    End If

            End Select
            If frm.isChangeTypeOST Then
                ' The VD grid and its menu are shown only when TypeOST is 1 or the plan's КодООП
                ' is negative, and only for OST below 3.5. They are never hidden here.
                If (GetValueIsDBNull(myRUP.PlanParamRow("TypeOST")) = 1 OrElse GetValueIsDBNull(myRUP.MyPlanRow("КодООП")) < 0) Then
                    If myRUP.OST < 3.5 Then
                        gcVD.Visible = True
                        panelVDmenu.Visible = True
                    End If
                End If
            End If

            ' With no PlanParamRow, the caption falls back to type 0.
            GroupBoxOST.Text = myRUP.OSTName(If(myRUP.PlanParamRow Is Nothing, 0, GetValueIsDBNull(myRUP.PlanParamRow("TypeOST"))))

            If frm.isChangeSortIndex Then
                myRUP.ModulPlan.UpdateNumberObject(True)
                If Not GetValueIsDBNull(myRUP.PlanParamRow("FlagNotAutoSortIndex")) Then
                    myRUP.ModulPlan.SetIndexOfModAndDisc(1, , True)
                End If

                ' Each sort is cleared first, so that the order in which the sorts are set again
                ' defines their priority. With auto sorting on, IsVBlock comes first, then
                ' IsNotEmpty (descending) and then Number. With FlagNotAutoSortIndex set, IsVBlock
                ' is left unsorted. BeginSort and EndSort make each grid sort only once.
                For Each ct As GridView In DesRUP.DPlanModule.GridColl
                    ct.BeginSort()

                    ct.Columns("IsNotEmpty").SortOrder = DevExpress.Data.ColumnSortOrder.None

                    ct.Columns("Number").SortOrder = DevExpress.Data.ColumnSortOrder.None


                    ct.Columns("IsVBlock").SortOrder = If(GetValueIsDBNull(myRUP.PlanParamRow("FlagNotAutoSortIndex")), DevExpress.Data.ColumnSortOrder.None, DevExpress.Data.ColumnSortOrder.Ascending)

                    ct.Columns("IsNotEmpty").SortOrder = DevExpress.Data.ColumnSortOrder.Descending
                    ct.Columns("Number").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
                    ct.EndSort()
                Next
            End If

            If frm.isChangeHinDayRezerv Then
                SetValueNumericUpDown(NumericUpDownDay, GetValueIsDBNull(myRUP.PlanParamRow("HoursInDayForRezervZ")))
                DesRUP.DNorm.UpdateDaysAndHours()
            End If

            If frm.isChangeSPOPAttMode Then
                DesRUP.DPlanModule.ChangeSPOPAttMode()
            End If

            If frm.isChangeFooterSettings Then
                ' Grid handlers are detached while the summary names change, and the returned
                ' handler string is used to reattach exactly those handlers. The summaries are
                ' then recalculated.
                Dim gridHandlers As String = DesRUP.DPlanModule.RemoveHandler_Grid(DesRUP.DPlanModule.MainGrid, False)
                DesRUP.DPlanModule.UpdateSummaryName(DesRUP.DPlanModule.MainGrid)
                DesRUP.DPlanModule.UpdateSummaryName(DesRUP.DPlanModule.MainGridFooter)
                DesRUP.DPlanModule.AddHandler_Grid(DesRUP.DPlanModule.MainGrid, gridHandlers, False)
                DesRUP.DPlanModule.MainGrid.UpdateGroupSummary()
                DesRUP.DPlanModule.MainGridFooter.UpdateTotalSummary()
            End If

            Cursor = oldcsr
            UcPlan1.tslProcess.Visible = False
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Copies the current period name and abbreviation into labels, column captions and the band
    ''' caption on the other tabs.
    ''' </summary>
    Private Sub SetPeriodAbbrInTabs()
        lblNMestr.Text = myRUP.Settings.PeriodName
        gvKP_KR.Columns("Семестр").Caption = myRUP.Settings.PeriodAbbr
        Me.GridPractices.Bands("gridBandIm").Caption() = myRUP.Settings.PeriodAbbr & " курса"
        GridViewReduce.Columns("Imestr").Caption = myRUP.Settings.PeriodName & "/ Курс"
        gvSpec.Columns("Семестр").Caption = myRUP.Settings.PeriodName
    End Sub

    Private Sub bbiUpdateVD_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiUpdateVD.ItemClick
        If myRUP IsNot Nothing Then myRUP.UpdateVD()
    End Sub

    ''' <summary>
    ''' When spell checking is unavailable, only the caption changes. Otherwise the check state,
    ''' caption and glyph all follow Constants.AOC.
    ''' </summary>
    Private Sub SetOrphoCheckText()
        If NotOrpho Then
            bchiOrphoCheck.Caption = "Проверка орфографии недоступна"
        Else
            bchiOrphoCheck.Checked = Constants.AOC
            bchiOrphoCheck.Caption = If(Constants.AOC, "Отключить", "Включить") & " проверку орфографии"
            bchiOrphoCheck.Glyph = If(Constants.AOC, My.Resources.Resources.orpho, My.Resources.Resources.not_orpho)

        End If
    End Sub

    ''' <summary>
    ''' The new state is stored, then the caption is refreshed and the whole plan and competence
    ''' text is checked again.
    ''' </summary>
    Private Sub bchiOrphoCheck_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bchiOrphoCheck.CheckedChanged
        _AOC = bchiOrphoCheck.Checked
        SetOrphoCheckText()
        FullCheck()
    End Sub

    ''' <summary>
    ''' Runs spell checking over the plan module and competence views while the wait cursor and
    ''' status text are shown.
    ''' </summary>
    Sub FullCheck()
        Dim oldcsr As Cursor = Cursor

        Cursor = System.Windows.Forms.Cursors.WaitCursor
        tsStatus.Text = ""
        UcPlan1.tslProcess.Visible = True
        Application.DoEvents()
        DesRUP.DPlanModule.OrphoCheck()
        DesRUP.DCmpt.OrphoCheck()
        Cursor = oldcsr
        tsStatus.Text = "Готово"
        UcPlan1.tslProcess.Visible = False
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Starts the global check. On close, GlCheckClosed refreshes the norms.
    ''' </summary>
    Private Sub bbiPlanCheck_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbPlanCheck.ItemClick, bbiPlanCheck.ItemClick
        If NotLegalMsg(myRUP.IsLegal, "Глобальная проверка недоступна.") Then Exit Sub
        Dim frm As New frmParamGlobalCheck(myRUP, DesRUP)
        frm.RegisterHandler(AddressOf GlCheckClosed)

        ' Plans where EduOrd_Int is set and OST is below 3.5 run the FGT check directly; any
        ' answer except No starts it. Other plans increment the "count" parameter and open the
        ' non-modal parameter form.
        If myRUP.EduOrd_Int And myRUP.OST < 3.5 Then
            If MsgBox("Проверить план на соответствие ФГТ?", MsgBoxStyle.YesNo, "Разработчик Пример") <> MsgBoxResult.No Then
                Dim GC As New cGlobalCheck(frm, DesRUP, myRUP)
                GC.Proverka_IntOrd()
            End If
        Else
            myRUP.PlanParamRow.count = GetValueIsDBNull(myRUP.PlanParamRow("count")) + 1
            frm.Show()
        End If

    End Sub

    ''' <summary>
    ''' Credits and hours are refilled only after a check that ends with OK.
    ''' </summary>
    Private Sub GlCheckClosed(ByVal dlgres As System.Windows.Forms.DialogResult)
        If dlgres = Windows.Forms.DialogResult.OK AndAlso DesRUP IsNot Nothing Then DesRUP.DNorm.FillZETandHours()
    End Sub

    ''' <summary>
    ''' The profile variant of the global check passes True to the form and the checker, registers
    ''' no close handler, and is refused for asAspFGT2022 plans.
    ''' </summary>
    Private Sub bbPlanCheckProf_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbPlanCheckProf.ItemClick, bbiPlanCheckProf.ItemClick
        If NotLegalMsg(myRUP.IsLegal, "Глобальная проверка недоступна.") Then Exit Sub
        If myRUP.asAspFGT2022 Then
            MsgBox("Извините! Глобальная проверка для учебных планов по программи аспирантуры находится в стадии разработки!",
                   vbInformation, "Разработчик Пример")
            Exit Sub
        End If

        Dim frm As New frmParamGlobalCheck(myRUP, DesRUP, True)
        If myRUP.EduOrd_Int And myRUP.OST < 3.5 Then
            If MsgBox("Проверить план на соответствие ФГТ?", MsgBoxStyle.YesNo, "Разработчик Пример") <> MsgBoxResult.No Then
                Dim GC As New cGlobalCheck(frm, DesRUP, myRUP, True)
                GC.Proverka_IntOrd()
            End If
        Else
            myRUP.PlanParamRow.count = GetValueIsDBNull(myRUP.PlanParamRow("count")) + 1
            frm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the parameter form for the OZ plan. It is allowed only for form type 1 and for plans
    ''' that do not have a shortened term.
    ''' </summary>
    Private Sub bbiPlanOZ_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbiPlanOZ.ItemClick, bbPlanOZ.ItemClick
        If NotLegalMsg(myRUP.IsLegal(), "Данная функция недоступна.") Then Exit Sub
        If myRUP.Title.FormType <> 1 Then
            MsgBox("Данная функция доступна только для планов очной формы обучения!",
                   vbExclamation, "Сообщение")
            Exit Sub
        End If

        If myRUP.Settings.Sokr Then
            MsgBox("Извините! Данная функция для планов с сокращенным сроком обучения находится в стадии разработки!",
                   vbInformation, "Разработчик Пример")
            Exit Sub
        End If
        Dim frm As New frmParamForPlanOZ(Me)
        ' The physical-culture option is disabled when no row has ПризнакФизкультуры set, or when
        ' the first such row has zero or negative ПодлежитИзучениюЧасов.
        Dim rowsModul = CType(myRUP.PlanDS.ПланыСтроки.Select("ПризнакФизкультуры=true"), SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow())

        frm.chkPrPreparingHours.Visible = True
        If rowsModul.Length = 0 Then
            frm.chkFizkult.Checked = False
            frm.chkFizkult.Enabled = False
        Else
            If rowsModul(0).ПодлежитИзучениюЧасов <= 0 Then
                frm.chkFizkult.Checked = False
                frm.chkFizkult.Enabled = False
            End If
        End If

        ' A form with ActionCode 0 is never shown.
        If frm Is Nothing OrElse frm.ActionCode = 0 Then Exit Sub
        frm.ShowDialog()
        ' The generated main form is opened only when the dialog returns OK and a new form was
        ' produced.
        If frm.DialogResult = DialogResult.OK AndAlso frm.FFormMainNew IsNot Nothing Then frm.FFormMainNew.Show()
    End Sub
End Class
