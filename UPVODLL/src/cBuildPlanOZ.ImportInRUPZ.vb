' Fills a second curriculum dataset (RUPNew) from a source one (RUP) in a fixed series of steps,
' each switched on by check boxes on FormZ, and then rebuilds the plan's hours for each
' educational programme code. ImportInformationInRUPZ drives the whole sequence: it copies blocks,
' parameters and work types first, then disciplines, practices, attestation, schedule and norms,
' and only then runs the build and hour calculations. State is shared through class members rather
' than arguments: RUP, RUPNew, FormZ, StepShiftCourse, the FlagImport* fields and DTableOZ.
' DTableOZ is created only when work types are copied, and the build step reads it. ImportBlocks
' keeps or zeroes the block credit limits according to whether the summary sheet is wanted.
Imports SOLBEFEN

Partial Public Class cBuildPlanOZ


    ''' <summary>
    ''' Copies the full-time plan (RUP) into the new plan (RUPNew) step by step, following the
    ''' options form. Progress moves 5, 10, 20, 40, 50, 60, 80, 90, 95, 100%. Most steps report
    ''' their own exceptions, so a failed step leaves its tables partly filled and the build goes
    ''' on.
    ''' </summary>
    Public Sub ImportInformationInRUPZ()
        FormZ.ProgressBar1.Properties.Minimum = 0
        FormZ.ProgressBar1.Properties.Maximum = 100
        FormZ.ProgressBar1.EditValue = 5
        FormZ.lblProc.Text = Format(0.05, "0%")
        Application.DoEvents()
        ' Only a plan import without the schedule import prompts. Yes turns on both the schedule
        ' and practice imports. Cancel jumps to e1 and ends the method with nothing imported and
        ' the progress bar left at 5%. Any other answer goes on without the schedule.
        If FormZ.chkPlan.Checked And Not FormZ.chkImportSpec.Checked Then
            Dim dr As MsgBoxResult = MsgBox("Не заполнен график учебного процесса! План может быть построен некорректно. Перенести график УП из плана очников (Да) или продолжить построение плана без графика (Нет)?", MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Студия Альфа")
            If dr = MsgBoxResult.Yes Then
                FormZ.chkImportSpec.Checked = True
                FormZ.chkPract.Checked = True
            End If
            If dr = MsgBoxResult.Cancel Then
                GoTo e1
            End If
        End If
        Dim iSrokObuch As Integer = Int(NewSrokObuch)
        ' Number of whole courses the plan is shifted by. With an integral old term it is Int(new)
        ' minus old, e.g. 4 to 5.5 years gives 5 - 4 = 1. Otherwise it is the integer part of the
        ' difference, e.g. 3.5 to 4.5 gives Int(1.0) = 1 and 3.5 to 4 gives Int(0.5) = 0. VB Int
        ' rounds down, so a shorter term gives a negative shift, e.g. 4 to 3.5 gives 3 - 4 = -1.
        StepShiftCourse = If(SrokObuch = Int(SrokObuch), iSrokObuch - Int(SrokObuch), Int(NewSrokObuch - SrokObuch))
        ' A fractional old term extended by months only, with zero added years, never shifts
        ' courses.
        If SrokObuch <> Int(SrokObuch) And FormZ.UpDownSrokYear.Value = 0 And FormZ.UpDownSrokMongth.Value > 0 Then
            'увеличение срока на несколько месяцев
            StepShiftCourse = 0
        End If
        ' Copied whatever options are chosen.
        RUPNew.DinIGA(False) = RUP.DinIGA(False)
        RUPNew.GinIGA(False) = RUP.GinIGA(False)
        ' Stored on the instance for the import routines. The same check boxes are also passed as
        ' explicit arguments further down.
        FlagImportInter = FormZ.chkInterHours.Checked
        FlagImportDist = FormZ.chkDistHours.Checked
        FlagImportPrPreparing = FormZ.chkPrPreparingHours.Checked
        FlagImportKontactH = FormZ.chkKontactHours.Checked
        ' Runs before everything else, because it clears the block, row, hour and split tables of
        ' the new plan. When the summary sheet is selected, the credit limits of each block are
        ' kept.
        If FormZ.chkPlan.Checked Then
            ImportBlocks(FormZ.chkSvod.Checked)
        End If
        FormZ.ProgressBar1.EditValue = 10
        FormZ.lblProc.Text = Format(0.1, "0%")
        Application.DoEvents()

        ' The key and owner columns are excluded so the target row keeps its own identity. The
        ' owner is then pointed at the new plan, and the term is replaced by the new years and
        ' months with weeks reset.
        ImportDataRow(RUP.PlanParamRow, RUPNew.PlanParamRow, {"Код", "КодПлана"}, False, False)
        RUPNew.PlanParamRow.КодПлана = RUPNew.MyPlanRow.Код
        RUPNew.PlanParamRow.SrokOYear = NewSrokYear
        RUPNew.PlanParamRow.SrokOMonth = NewSrokMongth
        RUPNew.PlanParamRow.SrokOWeek = 0
        RUPNew.PlanDS.ПланыПрофили.Clear()
        ' The work-type tables are rebuilt whenever disciplines, practices or attestation will be
        ' imported, since those rows refer to work types.
        If FormZ.chkPlan.Checked Or FormZ.chkPract.Checked Or FormZ.chkIGA.Checked Then
            RUPNew.PlanDS.ВыбранныеВидыРабот.Clear()
            RUPNew.PlanDS.СправочникВидыРабот.Clear()
            RUPNew.PlanDS.СкрытьВидыРабот.Clear()
            Dim TRow As DataRow
            ' The reference rows keep their own keys, so the work-type codes used by the source
            ' plan stay valid in the target.
            For Each ItemTRow As dsSOLBEFEN.СправочникВидыРаботRow In RUP.PlanDS.СправочникВидыРабот.Rows
                RUPNew.PlanDS.СправочникВидыРабот.ImportRow(ItemTRow)
            Next

            TRow = Nothing
            ' Rows are imported without the plan code, and the code is set afterwards on each row
            ' that ImportRow returns, so rows it rejects are simply skipped.
            Dim VRows As DataRow() = RUP.PlanDS.СкрытьВидыРабот.Select
            For iRow As Integer = 0 To VRows.Length - 1
                TRow = ImportRow(VRows(iRow), RUPNew.PlanDS.СкрытьВидыРабот, {"КодПлана"}, False)
                If TRow IsNot Nothing Then
                    TRow.Item("КодПлана") = RUPNew.MyPlanRow.Код
                End If
            Next

            TRow = Nothing
            ' Sorting by work-type code makes the selected types arrive in code order, which the
            ' collection built below is filled from.
            Dim VRows1 As DataRow() = RUP.PlanDS.ВыбранныеВидыРабот.Select(String.Empty, "КодВидаРабот ASC")
            For iRow As Integer = 0 To VRows1.Length - 1
                TRow = ImportRow(VRows1(iRow), RUPNew.PlanDS.ВыбранныеВидыРабот, {"КодПлана"}, False)
                If TRow IsNot Nothing Then
                    TRow.Item("КодПлана") = RUPNew.MyPlanRow.Код
                End If
            Next

            ' Marks every hidden-type row in the target as Added, including any present before the
            ' import, so all of them are saved as new rows of this plan.
            Dim vRows2 As DataRow() = RUPNew.PlanDS.СкрытьВидыРабот.Select
            For Each item As dsSOLBEFEN.СкрытьВидыРаботRow In vRows2

                SetRowStatus(item, DataRowState.Added)
                item.КодПлана = RUPNew.MyPlanRow.Код
            Next

            ' The order matters: the collection is filled from the dataset and sorted, then the
            ' column list and both column sets are derived from it. DTableOZ is taken from
            ' ModulPlan(1) only after that, so it carries the new work-type columns.
            RUPNew.Plan.FillCollVZfromDS()
            RUPNew.Plan.SortedCollectionVZ()
            RUPNew.ModulPlan.ColumnsVZColl = GetColumnVZColl(RUPNew.Plan)
            RUPNew.UpdateColumnCtrl()
            RUPNew.UpdateColumnVZ()
            DTableOZ = RUPNew.ModulPlan(1).Clone()
            ' The extra Boolean column exists only on DTableOZ, not on the plan module table it
            ' came from.
            DTableOZ.Columns.Add("IsEqualStudy", Type.GetType("System.Boolean"))
        End If
        If FormZ.chkTitul.Checked Then
            FormZ.lblComment.Text = "Перенос информации в лист Титул"
            Application.DoEvents()
            ImportTitle()
        End If
        FormZ.ProgressBar1.EditValue = 20
        FormZ.lblProc.Text = Format(0.2, "0%")
        Application.DoEvents()
        If FormZ.chkPlan.Checked Then
            FormZ.lblComment.Text = "Чтение информации о дисциплинах и практиках"
            Application.DoEvents()
            ' Both reads share one Try, so a failure in disciplines also skips the attestation
            ' objects.
            Try
                ImportObjectRowInDB(EnumTypeObjects.Discipline, FormZ.chkPlan.Checked, FlagImportInter, FlagImportDist, FormZ.chkFacultativy.Checked, False, FlagImportKontactH, FormZ.chkIGA.Checked, False, False)
                ImportObjectRowInDB(EnumTypeObjects.EduIGA, FormZ.chkPlan.Checked, FlagImportInter, FlagImportDist, FormZ.chkFacultativy.Checked, False, FlagImportKontactH, FormZ.chkIGA.Checked, False, False)
            Catch ex As Exception
                MessageBox.Show("Произошла ошибка при чтении информации о дисциплинах! " & vbNewLine & vbNewLine & "Дополнительные сведения об ошибке: " & vbNewLine & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        ' With only the plan option set, practices are still read, but chkPract is passed as false
        ' to ImportObjectRowInDB.
        If FormZ.chkPract.Checked Or FormZ.chkPlan.Checked Then
            FormZ.lblComment.Text = "Перенос информации в лист Практики"
            Application.DoEvents()
            Try
                ImportObjectRowInDB(EnumTypeObjects.Praktika, FormZ.chkPract.Checked, FlagImportInter, FlagImportDist, False, FormZ.chkDiffNIR.Checked, FlagImportKontactH, FormZ.chkIGA.Checked, False, False)
            Catch ex As Exception
                MessageBox.Show("Произошла ошибка при импорте практик! " & vbNewLine & vbNewLine & "Дополнительные сведения об ошибке: " & vbNewLine & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
        FormZ.ProgressBar1.EditValue = 40
        FormZ.lblProc.Text = Format(0.4, "0%")
        Application.DoEvents()
        If FormZ.chkIGA.Checked Or FormZ.chkPlan.Checked Then
            FormZ.lblComment.Text = "Перенос информации в лист Спец"
            Application.DoEvents()
            Try
                ' Called whenever the plan is built, with chkIGA telling it whether attestation
                ' data itself is wanted.
                ImportIGA(FormZ.chkIGA.Checked)
            Catch ex As Exception
                MessageBox.Show("Произошла ошибка при импорте итоговой аттестации! " & vbNewLine & vbNewLine & "Дополнительные сведения об ошибке: " & vbNewLine & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        FormZ.ProgressBar1.EditValue = 50
        FormZ.lblProc.Text = Format(0.5, "0%")
        Application.DoEvents()
        If FormZ.chkImportSpec.Checked Then
            FormZ.lblComment.Text = "Импорт графика очников"
            Application.DoEvents()
            Try
                Dim rowsPlanGraf() As dsSOLBEFEN.ПланыНовыеГрафикиRow = RUPNew.PlanDS.ПланыНовыеГрафики.Select()
                Dim rowsPlanGraf1() As dsSOLBEFEN.ПланыНовыеГрафикиRow = RUP.PlanDS.ПланыНовыеГрафики.Select()
                ' Only the first schedule row on each side is used. If either plan has none,
                ' nothing is copied here, but ImportGraphik still runs.
                If rowsPlanGraf.Length > 0 And rowsPlanGraf1.Length > 0 Then
                    SOLBEFEN.Global.ImportDataRow(rowsPlanGraf1(0), rowsPlanGraf(0), {"Код"}, False, False)
                    ' Semester rows of the source schedule are selected by its code. A new plan
                    ' with CountI = 1 takes only semester 1.
                    Dim rowsSemG() As DataRow = RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика = " & rowsPlanGraf1(0).Код & If(RUPNew.CountI = 1, " and Семестр=1", ""))
                    For Each rowSem As DataRow In rowsSemG
                        ImportRow(rowSem, RUPNew.PlanDS.ПланыГрафикиСеместры, {"КодГрафика"}, False)
                    Next
                    ' Every non-deleted semester row in the target, including rows already there,
                    ' is pointed at the target schedule and loses its long first and last week
                    ' flags.
                    For Each Item As dsSOLBEFEN.ПланыГрафикиСеместрыRow In RUPNew.PlanDS.ПланыГрафикиСеместры
                        If Item.RowState <> DataRowState.Deleted Then
                            Item.КодГрафика = rowsPlanGraf(0).Код
                            Item.ДлиннаяПерваяНеделя = False
                            Item.ДлиннаяПоследняяНеделя = False
                        End If
                    Next
                End If
                ' The NIR option is forwarded only for EduAsp plans; otherwise false is passed.
                ImportGraphik(FormZ.UpDownSrokMongth.Value > 0, If(RUPNew.EduAsp, FormZ.chkDiffNIR.Checked, False))
            Catch ex As Exception
                MessageBox.Show("Произошла ошибка при импорте графика! " & vbNewLine & vbNewLine & "Дополнительные сведения об ошибке: " & vbNewLine & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        ElseIf RUPNew.IsNewGYP Then
            RUPNew.GYP.UpdateFirstDateGYP(1, 1, RUP.GYP.FirstDate(1, 1))
            RUPNew.ConvertToCalendarGYP(False, False)
            RUPNew.Read_GYP_DS()
        End If
        ' Failures of this step are swallowed without any message.
        If FFormZ.chkImportSesZ.Checked And FFormZ.isFileZOpen Then
            FormZ.lblComment.Text = "Импорт сессионного графика заочников"
            Application.DoEvents()
            Try
                ImportSesZ()
            Catch ex As Exception

            End Try
        End If
        If FormZ.chkNormy.Checked Then
            FormZ.lblComment.Text = "Перенос информации в лист Нормы"
            Application.DoEvents()
            Try
                ' The hour values come straight from the three up-down controls.
                ImportNormy(True, FormZ.UpDownHoursEx.Value, FormZ.UpDownHoursZach.Value, FormZ.UpDownHoursZachO.Value)
            Catch ex As Exception
                MessageBox.Show("Произошла ошибка при импорте норм! " & vbNewLine & vbNewLine & "Дополнительные сведения об ошибке: " & vbNewLine & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        ' With the plan option on, the summary values already came in through ImportBlocks, so
        ' ImportSvod would duplicate them.
        If FormZ.chkSvod.Checked And Not FormZ.chkPlan.Checked Then
            FormZ.lblComment.Text = "Перенос информации в лист Свод"
            Application.DoEvents()
            Try
                ImportSvod()
            Catch ex As Exception
                MessageBox.Show("Произошла ошибка при переносе информации в лист Свод! " & vbNewLine & vbNewLine & "Дополнительные сведения об ошибке: " & vbNewLine & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        FormZ.ProgressBar1.EditValue = 60
        FormZ.lblProc.Text = Format(0.6, "0%")
        Application.DoEvents()
        If FormZ.chkPlan.Checked Then
            FormZ.lblComment.Text = "Чтение информации о дисциплинах и практиках"

            Application.DoEvents()
            ' BuildPlanOK is checked after each call that receives it. It is never reset between
            ' profiles, so once it is false, later profiles and the final totals are skipped.
            Dim BuildPlanOK As Boolean = True
            ImportInformAboutDisc(FormZ.chkFacultativy.Checked, FlagImportInter, FlagImportDist, FlagImportPrPreparing, FormZ.chkDiffNIR.Checked)
            If BuildPlanOK Then
                FormZ.lblComment.Text = "Построение учебного плана..."
                Application.DoEvents()
                Dim IsBasicOOP As Boolean = False
                ' With profiles, the active programme is built first as non-basic, then every
                ' other profile is built as basic.
                If RUPNew.PlanDS.ПланыПрофили.Select("КодПлана=" & RUPNew.MyPlanRow.Код).Length > 0 Then

                    Dim KodOOP As Integer = GetValueIsDBNull(RUPNew.MyPlanRow!КодАктивногоООП)
                    InfoAboutPractAndIGA(BuildPlanOK, KodOOP)
                    ' DTableOZ is always set here, because chkPlan also triggers the work-type
                    ' branch above.
                    If BuildPlanOK = True And DTableOZ.Rows.Count > 0 Then

                        ' The same term only needs BuildPlanZ. A changed term first runs
                        ' BuildPlanNew, and BuildPlanZ runs only if that succeeded.
                        If SrokObuch = NewSrokObuch Then
                            BuildPlanZ(BuildPlanOK, KodOOP, IsBasicOOP)
                        Else
                            BuildPlanNew(BuildPlanOK, KodOOP, IsBasicOOP) 'либо второй вариант на сдвиг предыдущего УП
                            If BuildPlanOK Then
                                BuildPlanZ(BuildPlanOK, KodOOP, IsBasicOOP)
                            End If
                        End If
                        If BuildPlanOK = True Then
                            ' Load is reduced only when facultatives are imported and CountI is
                            ' above 1. CountS = 0 then picks CalculateHoursSRSandEx over the Z
                            ' variant.
                            If FormZ.chkFacultativy.Checked AndAlso RUPNew.CountI > 1 Then
                                ReduceStudyLoad(KodOOP, IsBasicOOP)
                            End If
                            If RUPNew.CountS = 0 Then
                                CalculateHoursSRSandEx(KodOOP, IsBasicOOP)
                            Else
                                CalculateHoursSRSandExZ(KodOOP, IsBasicOOP)
                            End If
                            ' The default indexer of this class is queried per programme code.
                            ' Physical-education data is exported only when it returns a non-empty
                            ' result.
                            If Me.Item(KodOOP).Length > 0 Then
                                ExportInformPhizDisc(KodOOP)
                            End If
                        End If
                    End If
                    IsBasicOOP = True
                    ' IsNull maps a missing programme code to 0 before the comparison. For
                    ' example, with active programme 12 and profiles 12 and 15, only 15 goes
                    ' through the loop.
                    Dim RowsPlaProf() As DataRow = RUPNew.PlanDS.ПланыПрофили.Select("КодПлана=" & RUPNew.MyPlanRow.Код & " and IsNull(КодООП,0)<>" & GetValueIsDBNull(RUPNew.MyPlanRow!КодАктивногоООП))
                    For iRow As Integer = 0 To RowsPlaProf.Length - 1
                        KodOOP = DirectCast(RowsPlaProf(iRow), dsSOLBEFEN.ПланыПрофилиRow).КодООП
                        InfoAboutPractAndIGA(BuildPlanOK, KodOOP)
                        If BuildPlanOK = True And DTableOZ.Rows.Count > 0 Then

                            If SrokObuch = NewSrokObuch Then
                                BuildPlanZ(BuildPlanOK, KodOOP, IsBasicOOP)
                            Else
                                BuildPlanNew(BuildPlanOK, KodOOP, IsBasicOOP) 'либо второй вариант на сдвиг предыдущего УП
                                If BuildPlanOK Then
                                    BuildPlanZ(BuildPlanOK, KodOOP, IsBasicOOP)
                                End If
                            End If
                            If BuildPlanOK = True Then
                                If FormZ.chkFacultativy.Checked AndAlso RUPNew.CountI > 1 Then
                                    ReduceStudyLoad(KodOOP, IsBasicOOP)
                                End If
                                If RUPNew.CountS = 0 Then
                                    CalculateHoursSRSandEx(KodOOP, IsBasicOOP)
                                Else
                                    CalculateHoursSRSandExZ(KodOOP, IsBasicOOP)
                                End If
                                If Me.Item(KodOOP).Length > 0 Then
                                    ExportInformPhizDisc(KodOOP)
                                End If
                            End If
                        End If
                    Next
                    ' Additional hours and the discipline export run once, after all profiles, not
                    ' once per profile.
                    If BuildPlanOK = True Then
                        CalculateAdditionalHours(FormZ.chkInterHours.Checked, FormZ.chkDistHours.Checked, FormZ.chkPrPreparingHours.Checked)
                        ExportInformAboutDisc()
                    End If
                Else
                    ' Without profiles, a single pass runs for the active programme, always as
                    ' non-basic.
                    Dim KodOOP As Integer = GetValueIsDBNull(RUPNew.MyPlanRow!КодАктивногоООП)
                    InfoAboutPractAndIGA(BuildPlanOK, KodOOP)
                    If BuildPlanOK = True And DTableOZ.Rows.Count > 0 Then

                        If SrokObuch = NewSrokObuch Then
                            BuildPlanZ(BuildPlanOK, KodOOP, False)
                        Else
                            BuildPlanNew(BuildPlanOK, KodOOP, False) 'либо второй вариант на сдвиг предыдущего УП
                            If BuildPlanOK Then
                                BuildPlanZ(BuildPlanOK, KodOOP, False)
                            End If
                        End If
                        If BuildPlanOK = True Then
                            If FormZ.chkFacultativy.Checked AndAlso RUPNew.CountI > 1 Then
                                ReduceStudyLoad(KodOOP, False)
                            End If
                            If RUPNew.CountS = 0 Then
                                CalculateHoursSRSandEx(KodOOP, False)
                            Else
                                CalculateHoursSRSandExZ(KodOOP, False)
                            End If
                            If Me.Item(KodOOP).Length > 0 Then
                                ExportInformPhizDisc(KodOOP)
                            End If
                        End If
                    End If
                    If BuildPlanOK = True Then
                        CalculateAdditionalHours(FormZ.chkInterHours.Checked, FormZ.chkDistHours.Checked, FormZ.chkPrPreparingHours.Checked)
                        ExportInformAboutDisc()
                    End If
                End If

            End If
        End If
        FormZ.ProgressBar1.EditValue = 80
        FormZ.lblProc.Text = Format(0.8, "0%")
        Application.DoEvents()
        If FormZ.chkKursovye.Checked Then
            FormZ.lblComment.Text = "Импорт распределения по кафедрам КП и КР"
            Application.DoEvents()
        End If
        FormZ.ProgressBar1.EditValue = 90
        FormZ.lblProc.Text = Format(0.9, "0%")
        Application.DoEvents()
        If FormZ.chkKompetence.Checked Then
            FormZ.lblComment.Text = "Импорт компетенций"
            Application.DoEvents()
            ' Not wrapped in Try, so an exception here propagates out of the whole method.
            ImportCmpt(FormZ.chkFacultativy.Checked)
        End If
        Application.DoEvents()
        ' For SPO/NPO plans, classrooms are copied from the full-time plan's workspace into the
        ' new plan's.
        If FormZ.MyRUPZ.EduSPO_NPO Then
            FormZ.lblComment.Text = "Импорт кабинетов"
            Application.DoEvents()
            Try
                FormZ.MyRUPZ.MyWS.ImportAudsSPO(FormZ.MyRUPOch.MyWS)
            Catch ex As Exception
                MsgBox("Не удалось выполнить импорт кабинетов.", MsgBoxStyle.Exclamation, "Внимание!")
            End Try
        End If
        FormZ.lblComment.Text = "Расчет сводных данных..."
        FormZ.ProgressBar1.Properties.Minimum = 0
        FormZ.ProgressBar1.Properties.Maximum = 100
        FormZ.ProgressBar1.EditValue = 95
        FormZ.lblProc.Text = Format(0.95, "0%")
        Application.DoEvents()
        ' Runs after every import so the summary tables reflect the final plan contents.
        RUPNew.ModulPlan.ImportInfoFromPlanInTables(True, False, False)
        FormZ.lblComment.Text = "План построен..."
        FormZ.ProgressBar1.EditValue = FormZ.ProgressBar1.Properties.Maximum
        FormZ.lblProc.Text = Format(1, "0%")
        Application.DoEvents()
' Target of the Cancel answer at the start.
e1:
    End Sub

    ''' <summary>
    ''' Replaces all blocks of the new plan with copies of the source blocks, owned by the new plan
    ''' and marked Added.
    ''' </summary>
    Private Sub ImportBlocks(IsImportSvod As Boolean)
        ' The caller's constraint setting is saved and restored at the end. Turning constraints
        ' off lets the dependent tables be cleared and refilled without foreign-key checks in
        ' between.
        Dim EnforceConstraintsPlan As Boolean = RUPNew.PlanDS.EnforceConstraints
        RUPNew.PlanDS.EnforceConstraints = False
        RUPNew.PlanDS.ПланыЦиклы.Clear()
        RUPNew.PlanDS.ПланыСтроки.Clear()
        RUPNew.PlanDS.ПланыНовыеЧасы.Clear()
        RUPNew.PlanDS.ПланыРазбиения.Clear()
        ' The change handler is detached while rows are added so it does not fire for each copied
        ' block. It is reattached after the loop.
        RemoveHandler RUPNew.PlanDS.ПланыЦиклы.RowChanged, AddressOf RUPNew.Blocks_Row_Changed
        For Each Item As dsSOLBEFEN.ПланыЦиклыRow In RUP.PlanDS.ПланыЦиклы
            ' Deleted and detached source rows are skipped, since the values of a deleted row
            ' cannot be read as current data.
            If Item.RowState = DataRowState.Deleted Or Item.RowState = DataRowState.Detached Then
            Else
                Dim newRow As DataRow = RUPNew.PlanDS.ПланыЦиклы.NewRow
                ImportDataRow(Item, newRow, {"КодПлана"}, False, True)
                newRow("КодПлана") = RUPNew.MyPlanRow!Код
                RUPNew.PlanDS.ПланыЦиклы.Rows.Add(newRow)
                SetRowStatus(newRow, DataRowState.Added)
                ' When the summary sheet is not imported, the per-block credit limits are zeroed
                ' rather than copied.
                If Not IsImportSvod Then
                    newRow("ЗЕТмин") = 0
                    newRow("ЗЕТмакс") = 0
                End If
            End If
        Next
        AddHandler RUPNew.PlanDS.ПланыЦиклы.RowChanged, AddressOf RUPNew.Blocks_Row_Changed
        RUPNew.PlanDS.EnforceConstraints = EnforceConstraintsPlan
    End Sub

    ''' <summary>
    ''' Refills the selected work types from the source plan's collection, after adding any source
    ''' reference types missing from the target.
    ''' </summary>
    Private Sub ImportVZ()
        RUPNew.PlanDS.ВыбранныеВидыРабот.Clear()
        For Each ItemPST As dsSOLBEFEN.СправочникВидыРаботRow In RUP.PlanDS.СправочникВидыРабот
            ' Lookup by Код prevents a duplicate key when a reference row already exists in the
            ' target.
            If RUPNew.PlanDS.СправочникВидыРабот.FindByКод(ItemPST.Код) Is Nothing Then
                RUPNew.PlanDS.СправочникВидыРабот.ImportRow(ItemPST)
            End If
        Next
        RUPNew.Plan.FillCollVZ(RUP.Plan.CollVZ)
    End Sub


End Class
