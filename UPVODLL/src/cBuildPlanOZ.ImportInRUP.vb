' Copies an existing plan (RUP) into a new plan (RUPNew) for the form FormOZ, step by step,
' according to the form's check boxes. Plan parameters and work types are copied first, with
' dataset constraint checking turned off. Each later import then reads RUP and writes into
' RUPNew.PlanDS. The plan-building chain (InfoAboutPractAndIGA, BuildPlanNew/BuildPlan,
' ReduceStudyLoad, the hour calculations and exports) runs once per educational programme and is
' gated by the shared flagError. The progress bar and labels are refreshed with DoEvents between
' steps so the window keeps repainting during the long synchronous run.
Imports SOLBEFEN.dsSOLBEFEN
Imports SOLBEFEN.Global
Imports System.Data
Imports SOLBEFEN.ConstWord


Partial Public Class cBuildPlanOZ


    ''' <summary>
    ''' Runs the enabled transfer steps in a fixed order: plan parameters and work types, title,
    ''' disciplines, practices, final attestation, schedule, norms, summary, plan build,
    ''' competencies, classrooms, then summaries. Progress is shown from 5% to 100%. A failed step
    ''' is reported, and the rest continues.
    ''' </summary>
    Public Sub ImportInformationInRUP()

        FormOZ.ProgressBar1.Minimum = 0
        FormOZ.ProgressBar1.Maximum = 100
        FormOZ.ProgressBar1.Value = 5
        ' Format(5 / 100, "0%") renders 0.05 as "5%". Every progress update below uses the same
        ' pattern.
        FormOZ.lblProc.Text = Format(5 / 100, "0%")
        System.Windows.Forms.Application.DoEvents()

        Dim flagError As Boolean
        ' Constraints are switched off for the bulk copy so that rows can be imported before the
        ' rows they refer to exist. The original setting is restored on both exits: on Cancel and
        ' after ImportBlocks. When it is set back to True, ADO.NET validates all rows and throws
        ' if any constraint is broken.
        Dim OldEnforceConstraints As Boolean = RUPNew.PlanDS.EnforceConstraints
        RUPNew.PlanDS.EnforceConstraints = False

        If FormOZ.chkPlan.Checked And Not FormOZ.chkImportSpec.Checked Then
            ' Style 3 + 16 + 32 is YesNoCancel with the Critical and Question flags. Yes turns on
            ' the schedule and practice imports, No continues without the schedule, and Cancel
            ' aborts the whole run.
            Dim Mb2 As MsgBoxResult = MsgBox("Не заполнен график учебного процесса! План может быть построен некорректно. Перенести график УП из плана очников (Да) или продолжить построение плана без графика (Нет)?", 3 + 16 + 32, "Пример-Софт")
            If Mb2 = MsgBoxResult.Yes Then
                FormOZ.chkImportSpec.Checked = True
                FormOZ.chkPract.Checked = True
            End If
            If Mb2 = MsgBoxResult.Cancel Then
                RUPNew.PlanDS.EnforceConstraints = OldEnforceConstraints
                ' Jumps to the end label, so nothing is imported and the progress bar stays at 5%.
                GoTo Endd
            End If
        End If


        Dim NewSrok As Integer = Int(NewSrokObuch)

        ' Course shift. VB Int floors. SrokObuch 4 and NewSrokObuch 5.75 give 5 − 4 = 1. SrokObuch
        ' 4.5 and NewSrokObuch 5.5 give Int(1.0) = 1. SrokObuch 4 and NewSrokObuch 4.5 give 4 − 4
        ' = 0.
        StepShiftCourse = If(Int(SrokObuch) = SrokObuch, NewSrok - Int(SrokObuch), Int(NewSrokObuch - SrokObuch))
        ' When the old term is fractional and the form sets 0 years with a positive number of
        ' months, the shift is forced to 0.
        If Not (Int(SrokObuch) = SrokObuch) And FormOZ.UpDownSrokYear.Value = 0 And FormOZ.UpDownSrokMongth.Value > 0 Then
            StepShiftCourse = 0
        End If


        RUPNew.DinIGA(False) = RUP.DinIGA(False)
        RUPNew.GinIGA(False) = RUP.GinIGA(False)

        ' These module-level flags are read by the discipline, practice and plan-building imports
        ' further down.
        FlagImportInter = FormOZ.chkInterHours.Checked
        FlagImportDist = FormOZ.chkDistHours.Checked
        FlagImportPrPreparing = FormOZ.chkPrPreparingHours.Checked
        FlagImportKontactH = FormOZ.chkKontactHours.Checked
        ' The string array lists the key columns passed to ImportDataRow. The new row's plan key
        ' and its term fields are then set explicitly from the new plan.
        ImportDataRow(RUP.PlanParamRow, RUPNew.PlanParamRow, New String() {"Код", "КодПлана"}, False, False)
        RUPNew.PlanParamRow.КодПлана = RUPNew.MyPlanRow.Код
        RUPNew.PlanParamRow.SrokOYear = NewSrokYear
        RUPNew.PlanParamRow.SrokOMonth = NewSrokMongth
        RUPNew.PlanParamRow.SrokOWeek = 0
        ' Only for EduAsp plans with OST 3.75 is the header text overridden.
        If RUPNew.EduAsp AndAlso RUPNew.OST = 3.75 Then
            RUPNew.PlanParamRow.RUPHeader = "ИНДИВИДУАЛЬНЫЙ ПЛАН РАБОТЫ"
        End If
        ' The profiles table is emptied here. The profile lookup in the plan-build step therefore
        ' sees only rows that the intervening imports put back.
        RUPNew.PlanDS.ПланыПрофили.Clear()
        If FormOZ.chkPlan.Checked Or FormOZ.chkPract.Checked Or FormOZ.chkIGA.Checked Then
            ' The three work-type tables are rebuilt from the source only when plan, practice or
            ' IGA transfer is selected.
            RUPNew.PlanDS.ВыбранныеВидыРабот.Clear()
            RUPNew.PlanDS.СправочникВидыРабот.Clear()
            RUPNew.PlanDS.СкрытьВидыРабот.Clear()

            For Each VRowRUP As СправочникВидыРаботRow In RUP.PlanDS.СправочникВидыРабот.Rows
                RUPNew.PlanDS.СправочникВидыРабот.ImportRow(VRowRUP)
            Next
            ' Selected work types are imported in ascending КодВидаРабот order.
            For Each VRow As ВыбранныеВидыРаботRow In RUP.PlanDS.ВыбранныеВидыРабот.Select("", "КодВидаРабот ASC")
                RUPNew.PlanDS.ВыбранныеВидыРабот.ImportRow(VRow)
            Next
            For Each VRow As СкрытьВидыРаботRow In RUP.PlanDS.СкрытьВидыРабот.Select
                RUPNew.PlanDS.СкрытьВидыРабот.ImportRow(VRow)
            Next

            ' DataTable.ImportRow keeps the source row state. Marking the copies Added and
            ' pointing them at the new plan's key makes them new rows of RUPNew. Reference rows of
            ' СправочникВидыРабот are not re-marked.
            For Each VRow As ВыбранныеВидыРаботRow In RUPNew.PlanDS.ВыбранныеВидыРабот.Select()
                SetRowStatus(VRow, System.Data.DataRowState.Added)
                VRow.КодПлана = RUPNew.MyPlanRow.Код
            Next
            For Each VRow As СкрытьВидыРаботRow In RUPNew.PlanDS.СкрытьВидыРабот.Select()
                SetRowStatus(VRow, System.Data.DataRowState.Added)
                VRow.КодПлана = RUPNew.MyPlanRow.Код
            Next

            ' The in-memory work-type collection is refilled from the dataset and sorted before
            ' the plan columns are regenerated from it.
            RUPNew.Plan.FillCollVZfromDS()
            RUPNew.Plan.SortedCollectionVZ()

            RUPNew.ModulPlan.ColumnsVZColl = GetColumnVZColl(RUPNew.Plan)
            RUPNew.UpdateColumnCtrl()
            RUPNew.UpdateColumnVZ()
            ' Clone copies only the schema of ModulPlan(1). DTableOZ starts empty with an extra
            ' IsEqualStudy column, and its row count later gates plan building for the active
            ' programme.
            DTableOZ = RUPNew.ModulPlan(1).Clone
            DTableOZ.Columns.Add("IsEqualStudy", GetType(Boolean))
        End If

        If FormOZ.chkPlan.Checked Then
            ' Blocks are imported while constraints are still off. The Svod box is passed along
            ' here, which is why the standalone Svod import below runs only without chkPlan.
            ImportBlocks(FormOZ.chkSvod.Checked)
        End If
        RUPNew.PlanDS.EnforceConstraints = OldEnforceConstraints

        FormOZ.ProgressBar1.Value = 10
        FormOZ.lblProc.Text = Format(10 / 100, "0%")
        System.Windows.Forms.Application.DoEvents()

        If FormOZ.chkTitul.Checked Then
            FormOZ.lblComment.Text = "Перенос информации в лист Титул"
            System.Windows.Forms.Application.DoEvents()
            Try
                ' Each optional step sits in its own Try, so a failure shows a message box and the
                ' remaining steps still run.
                ImportTitle()
            Catch ex As Exception
                MessageBox.Show("Произошла ошибка при переносе информации в лист Титул! " & ControlChars.NewLine & ControlChars.NewLine & _
                    "Дополнительные сведения об ошибке: " & ControlChars.NewLine & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        FormOZ.ProgressBar1.Value = 20
        FormOZ.lblProc.Text = Format(20 / 100, "0%")
        System.Windows.Forms.Application.DoEvents()
        If FormOZ.chkPlan.Checked Then
            FormOZ.lblComment.Text = "Чтение информации о дисциплинах и практиках"
            System.Windows.Forms.Application.DoEvents()
            'Перенос ТАБЛИЦЫ Дисциплины
            Try
                ' Failures in these steps are reported, and the build goes on.
                ImportObjectRowInDB(2, FormOZ.chkPlan.Checked, FlagImportInter, FlagImportDist, FormOZ.chkFacultativy.Checked, False, FlagImportKontactH, FormOZ.chkIGA.Checked, FlagImportPrPreparing, False)
                ' Both calls share one Try. If the first call throws, the second is skipped.
                ImportObjectRowInDB(4, FormOZ.chkPlan.Checked, FlagImportInter, FlagImportDist, FormOZ.chkFacultativy.Checked, False, FlagImportKontactH, FormOZ.chkIGA.Checked, FlagImportPrPreparing, False)
            Catch ex As Exception
                MessageBox.Show("Произошла ошибка при чтении информации о дисциплинах! " & ControlChars.NewLine & ControlChars.NewLine & _
                    "Дополнительные сведения об ошибке: " & ControlChars.NewLine & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If


        If FormOZ.chkPract.Checked Or FormOZ.chkPlan.Checked Then
            FormOZ.lblComment.Text = "Перенос информации в лист Практики"
            System.Windows.Forms.Application.DoEvents()
            'Перенос ТАБЛИЦЫ Практики
            Try
                ' The step runs when either box is checked, but only chkPract is passed as the
                ' transfer flag.
                ImportObjectRowInDB(3, FormOZ.chkPract.Checked, FlagImportInter, FlagImportDist, False, False, FlagImportKontactH, FormOZ.chkIGA.Checked, FlagImportPrPreparing, False)
            Catch ex As Exception
                MessageBox.Show("Произошла ошибка при переносе информации в лист Практики! " & ControlChars.NewLine & ControlChars.NewLine & _
                    "Дополнительные сведения об ошибке: " & ControlChars.NewLine & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        FormOZ.ProgressBar1.Value = 40
        FormOZ.lblProc.Text = Format(40 / 100, "0%")
        System.Windows.Forms.Application.DoEvents()
        'ИГА (Спец) +=================================================
        If FormOZ.chkIGA.Checked Or FormOZ.chkPlan.Checked Then
            FormOZ.lblComment.Text = "Перенос информации в лист Спец"
            System.Windows.Forms.Application.DoEvents()
            Try
                ' Entered also when only chkPlan is set. In that case chkIGA is passed as False.
                ImportIGA(FormOZ.chkIGA.Checked)
            Catch ex As Exception
                MessageBox.Show("Произошла ошибка при переносе информации в лист Спец! " & ControlChars.NewLine & ControlChars.NewLine & _
                    "Дополнительные сведения об ошибке: " & ControlChars.NewLine & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If


        FormOZ.ProgressBar1.Value = 50
        FormOZ.lblProc.Text = Format(50 / 100, "0%")
        System.Windows.Forms.Application.DoEvents()

        If FormOZ.chkImportSpec.Checked Then
            FormOZ.lblComment.Text = "Импорт графика очников"
            System.Windows.Forms.Application.DoEvents()

            ' Schedule import. The first schedule row of the source overwrites the first schedule
            ' row of the new plan, except for Код. When either table has no rows, nothing is
            ' copied, but ImportGraphik still runs.
            Dim GrafikRowOch() As ПланыНовыеГрафикиRow = CType(RUPNew.PlanDS.ПланыНовыеГрафики.Select(), ПланыНовыеГрафикиRow())
            Dim GrafikRowOZ() As ПланыНовыеГрафикиRow = CType(RUP.PlanDS.ПланыНовыеГрафики.Select(), ПланыНовыеГрафикиRow())
            If GrafikRowOZ.Length > 0 AndAlso GrafikRowOch.Length > 0 Then
                ImportDataRow(GrafikRowOZ(0), GrafikRowOch(0), New String() {"Код"}, False, False)
                ' Semester rows of the source schedule are added to the new plan's semester table,
                ' with КодГрафика passed as an exclusion.
                Dim RowsSeminOZ() As System.Data.DataRow = RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика = " & GrafikRowOZ(0).Код)
                For Each RowSemin As System.Data.DataRow In RowsSeminOZ
                    ImportRow(RowSemin, RUPNew.PlanDS.ПланыГрафикиСеместры, New String() {"КодГрафика"}, False)
                Next


                ' Будим обнулять длинные недели
                For Each RowSemin As ПланыГрафикиСеместрыRow In RUPNew.PlanDS.ПланыГрафикиСеместры
                    ' Deleted rows are skipped because reading or writing a deleted DataRow
                    ' throws. Every other semester row, including ones already present, is
                    ' re-pointed to the new schedule and has both long-week flags cleared.
                    If RowSemin.RowState <> DataRowState.Deleted Then
                        RowSemin.КодГрафика = GrafikRowOch(0).Код
                        RowSemin.ДлиннаяПерваяНеделя = False
                        RowSemin.ДлиннаяПоследняяНеделя = False
                    End If
                Next

            End If


            ' The first argument is True when the form's month count is above zero.
            ImportGraphik(FormOZ.UpDownSrokMongth.Value > 0, False)
        Else
            If RUPNew.IsNewGYP Then
                ' Without a schedule import, a new-format schedule only takes its first date from
                ' the source. It is then converted to the calendar form and re-read into the
                ' dataset.
                RUPNew.GYP.UpdateFirstDateGYP(1, 1, RUP.GYP.FirstDate(1, 1))
                RUPNew.ConvertToCalendarGYP(False, False)
                RUPNew.Read_GYP_DS()
            End If
        End If


        If FormOZ.chkNormy.Checked Then
            FormOZ.lblComment.Text = "Перенос информации в лист Нормы"
            System.Windows.Forms.Application.DoEvents()
            Try
                ImportNormy(False, 0, 0, 0)
            Catch ex As Exception
                MessageBox.Show("Произошла ошибка при переносе информации в лист Нормы! " & ControlChars.NewLine & ControlChars.NewLine & _
                    "Дополнительные сведения об ошибке: " & ControlChars.NewLine & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        ' Svod is imported on its own only when the plan is not built, because ImportBlocks
        ' already received this box.
        If FormOZ.chkSvod.Checked And Not FormOZ.chkPlan.Checked Then
            FormOZ.lblComment.Text = "Перенос информации в лист Свод"
            System.Windows.Forms.Application.DoEvents()
            Try
                ImportSvod()
            Catch ex As Exception
                MessageBox.Show("Произошла ошибка при переносе информации в лист Свод! " & ControlChars.NewLine & ControlChars.NewLine & _
                    "Дополнительные сведения об ошибке: " & ControlChars.NewLine & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        FormOZ.ProgressBar1.Value = 60
        FormOZ.lblProc.Text = Format(60 / 100, "0%")
        System.Windows.Forms.Application.DoEvents()

        If FormOZ.chkPlan.Checked Then
            FormOZ.lblComment.Text = "Построение учебного плана..."
            System.Windows.Forms.Application.DoEvents()
            ' flagError acts as a success flag. Each stage of the chain below runs only while it
            ' is still True.
            flagError = True
            ImportInformAboutDisc(FormOZ.chkFacultativy.Checked, FlagImportInter, FlagImportDist, FlagImportPrPreparing, False)

            If flagError Then
                Dim CodeOOP As Integer
                ' When the new plan has profile rows, the active programme is built first and then
                ' every other profile. Otherwise a single build runs for the active programme.
                If RUPNew.PlanDS.ПланыПрофили.Select("КодПлана=" & RUPNew.MyPlanRow.Код).Length > 0 Then
                    Dim FlagAllStudy As Boolean = False
                    CodeOOP = GetValueIsDBNull(RUPNew.MyPlanRow.Item("КодАктивногоООП"))
                    InfoAboutPractAndIGA(flagError, CodeOOP)
                    ' For the active programme, the build also requires that DTableOZ has rows.
                    If flagError And DTableOZ.Rows.Count > 0 Then
                        ' With an unchanged term, BuildPlan runs directly. With a changed term,
                        ' BuildPlanNew runs first and BuildPlan follows only if it succeeded.
                        If SrokObuch = NewSrokObuch Then
                            BuildPlan(flagError, CodeOOP, FlagAllStudy)
                        Else
                            BuildPlanNew(flagError, CodeOOP, FlagAllStudy)
                            If flagError Then
                                BuildPlan(flagError, CodeOOP, FlagAllStudy)

                            End If
                        End If
                        If flagError Then
                            ' The study load is reduced only when facultatives are transferred and
                            ' CountI is greater than 1.
                            If FormOZ.chkFacultativy.Checked AndAlso RUPNew.CountI > 1 Then
                                ReduceStudyLoad(CodeOOP, FlagAllStudy)
                            End If

                            ' The active programme picks the Z variant of the hour calculation
                            ' when CountS is non-zero. The other profiles below always use the
                            ' plain variant.
                            If RUPNew.CountS = 0 Then
                                CalculateHoursSRSandEx(CodeOOP, FlagAllStudy)
                            Else
                                CalculateHoursSRSandExZ(CodeOOP, FlagAllStudy)
                            End If

                            If PhaizFullName(CodeOOP).Length > 0 Then
                                ExportInformPhizDisc(CodeOOP)
                            End If
                        End If
                    End If
                    ' Profiles other than the active one are built with FlagAllStudy set to True.
                    FlagAllStudy = True
                    ' IsNull maps a missing КодООП to 0 before comparing it with the active
                    ' programme code.
                    For Each RowPlanProf As ПланыПрофилиRow In RUPNew.PlanDS.ПланыПрофили.Select("КодПлана=" & RUPNew.MyPlanRow.Код & " and IsNull(КодООП,0)<>" & GetValueIsDBNull(RUPNew.MyPlanRow.Item("КодАктивногоООП")))
                        CodeOOP = RowPlanProf.КодООП
                        InfoAboutPractAndIGA(flagError, CodeOOP)
                        If flagError Then
                            If SrokObuch = NewSrokObuch Then
                                BuildPlan(flagError, CodeOOP, FlagAllStudy)
                            Else
                                BuildPlanNew(flagError, CodeOOP, FlagAllStudy)
                                If flagError Then
                                    BuildPlan(flagError, CodeOOP, FlagAllStudy)
                                End If
                            End If
                            If flagError Then
                                If FormOZ.chkFacultativy.Checked AndAlso RUPNew.CountI > 1 Then
                                    ReduceStudyLoad(CodeOOP, FlagAllStudy)
                                End If

                                CalculateHoursSRSandEx(CodeOOP, FlagAllStudy)

                                If PhaizFullName(CodeOOP).Length > 0 Then
                                    ExportInformPhizDisc(CodeOOP)
                                End If
                            End If
                        End If
                    Next
                    If flagError Then
                        ' Additional hours and the discipline export run once, after all profiles.
                        ' They take the checkbox values directly rather than the stored flags.
                        CalculateAdditionalHours(FormOZ.chkInterHours.Checked, FormOZ.chkDistHours.Checked, FormOZ.chkPrPreparingHours.Checked)
                        ExportInformAboutDisc()
                    End If
                Else
                    CodeOOP = GetValueIsDBNull(RUPNew.MyPlanRow.Item("КодАктивногоООП"))
                    InfoAboutPractAndIGA(flagError, CodeOOP)
                    If flagError Then
                        If SrokObuch = NewSrokObuch Then
                            BuildPlan(flagError, CodeOOP, False)
                        Else

                            BuildPlanNew(flagError, CodeOOP, False)

                            If flagError Then
                                BuildPlan(flagError, CodeOOP, False)
                            End If
                        End If

                        If flagError Then
                            If FormOZ.chkFacultativy.Checked AndAlso RUPNew.CountI > 1 Then
                                ReduceStudyLoad(CodeOOP, False)
                            End If

                            CalculateHoursSRSandEx(CodeOOP, False)

                            ' In the single-programme case these run before the physical-education
                            ' export, not after it as in the profile branch.
                            CalculateAdditionalHours(FormOZ.chkInterHours.Checked, FormOZ.chkDistHours.Checked, FormOZ.chkPrPreparingHours.Checked)
                            ExportInformAboutDisc()
                            If PhaizFullName(CodeOOP).Length > 0 Then
                                ExportInformPhizDisc(CodeOOP)
                            End If
                        End If
                    End If
                End If
            End If
        End If

        FormOZ.ProgressBar1.Value = 80
        FormOZ.lblProc.Text = Format(80 / 100, "0%")
        System.Windows.Forms.Application.DoEvents()

        If FormOZ.chkKursovye.Checked Then
            FormOZ.lblComment.Text = "Импорт распределения по кафедрам КП и КР"
            System.Windows.Forms.Application.DoEvents()
        End If

        FormOZ.ProgressBar1.Value = 90
        FormOZ.lblProc.Text = Format(90 / 100, "0%")
        System.Windows.Forms.Application.DoEvents()

        If FormOZ.chkKompetence.Checked Then
            FormOZ.lblComment.Text = "Импорт компетенций"
            System.Windows.Forms.Application.DoEvents()

            Try
                ' The competency failure message does not include the exception text.
                ImportCmpt(FormOZ.chkFacultativy.Checked)
            Catch ex As Exception
                MsgBox("Не удалось выполнить импорт компетенций.", MsgBoxStyle.Exclamation, "Внимание!")
            End Try
        End If

        System.Windows.Forms.Application.DoEvents()

        ' Classrooms are copied from the worksheet of FormOZ.MyRUPOch into that of FormOZ.MyRUPOZ,
        ' only for EduSPO_NPO plans.
        If FormOZ.MyRUPOZ.EduSPO_NPO Then
            FormOZ.lblComment.Text = "Импорт кабинетов"
            System.Windows.Forms.Application.DoEvents()

            Try
                FormOZ.MyRUPOZ.MyWS.ImportAudsSPO(FormOZ.MyRUPOch.MyWS)
            Catch ex As Exception
                MsgBox("Не удалось выполнить импорт кабинетов.", MsgBoxStyle.Exclamation, "Внимание!")
            End Try
        End If

        ' сводные данные - Занятий и практик
        FormOZ.lblComment.Text = "Расчет сводных данных..."

        FormOZ.ProgressBar1.Minimum = 0
        FormOZ.ProgressBar1.Maximum = 100
        FormOZ.ProgressBar1.Value = 95

        FormOZ.lblProc.Text = Format(95 / 100, "0%")
        System.Windows.Forms.Application.DoEvents()

        ' The summary tables are recalculated from the finished plan. This call has no Try, so an
        ' exception here reaches the caller and the bar stays at 95%.
        RUPNew.ModulPlan.ImportInfoFromPlanInTables(True, False, False)

        FormOZ.ProgressBar1.Value = FormOZ.ProgressBar1.Maximum
        ' Format(1, "0%") shows "100%", matching the bar set to Maximum.
        FormOZ.lblProc.Text = Format(1, "0%")
        System.Windows.Forms.Application.DoEvents()


' Target of the Cancel jump. Constraints were already restored before the jump.
Endd:

    End Sub


End Class
