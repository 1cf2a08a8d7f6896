' Builds the print and copy settings dialog for one plan: the constructor checks its inputs,
' stores the source tab name, the copy mode and the output path, then calls FirstSettings,
' LoadPrintParam and AddToolTip in that order. FirstSettings reads the plan's type flags to show,
' hide or disable option groups, copies the saved print settings in RUP.Settings.Print into the
' controls, and finally pre-checks the section matching the tab the dialog was opened from. CopyT
' selects the mode: 0 is ordinary printing and any nonzero value is a copy mode, with 1, 2, -1 and
' -2 each changing which panels appear. Tab, CopyT and spath must be set before FirstSettings
' runs, because it reads all three.
Partial Public Class DialogPrint
    Inherits System.Windows.Forms.Form

    'Инициализация формы
    Sub New(ByRef designer_rup As CGD_RUP, ByVal sTab As String, Optional ByVal CopyT As Integer = 0, Optional ByVal cpath As String = "")
        ' Этот вызов является обязательным.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        DesRUP = designer_rup
        ' Both references are checked before any use: on a missing object the error is shown, the
        ' form is closed and the constructor returns without building the controls.
        If DesRUP Is Nothing Then
            ErrorExit()
            Return
        End If
        RUP = designer_rup.RUP
        If RUP Is Nothing Then
            ErrorExit()
            Return
        End If
        ' Only an OST of exactly 3.75 gets the alternative caption; every other value keeps the
        ' designer text.
        If RUP.OST = 3.75 Then chkTitleS_HideVD.Text = "Скрыть невыбранные типы задач"
        Tab = sTab
        'Выведем количество курсов
        chkCmbCourses.Properties.Items.Clear()
        ' One item per course, with the course number as its value, so CountC = 4 gives items 1 to
        ' 4 labelled "Курс 1" to "Курс 4"; with CountC = 0 the list stays empty.
        For i As Integer = 1 To RUP.CountC
            chkCmbCourses.Properties.Items.Add(i, "Курс " & i.ToString)
        Next
        Me.CopyT = CopyT
        ' An empty cpath keeps the default from Main.CopiesPath that the spath field starts with.
        If cpath <> "" Then spath = cpath
        ' Integer-to-Boolean conversion: any nonzero CopyT, including the negative modes, counts
        ' as a copy run here and in the Visible assignments below.
        If CopyT Then
            Me.Text = "Настройки выгрузки копий"
            Me.ShowIcon = False
        End If
        ' The Excel panel appears only in modes 1 and -2; modes 2 and -1 do not show it.
        pExcel.Visible = CopyT = 1 Or CopyT = -2
        chkAllProfil.Visible = CopyT

        If RUP.EduSPO_NPO Then chkPrintSpec.Text = "Комплексные"
        If RUP.asAspFGT2022 Then chkPrintIGA.Text = "ИА"
        pSPOProfInfo.Visible = RUP.HasAltNameProfession

        'Установка на форму параметров каждого вкладки
        FirstSettings()
        ' Runs after FirstSettings, so it works on controls that already hold the values loaded
        ' from the saved settings.
        LoadPrintParam()
        AddToolTip()
        ' The access check runs only with an online database; offline, both controls keep their
        ' designer visibility.
        If Not Constants.OfflineDB Then
            Dim MyAccessPlan As SOLBEFEN.clsFunctions = SOLBEFEN.[Global].AccessPlan(RUP.MyPlanRow)
            btnSaveGlobalParam.Visible = MyAccessPlan.AllowImportDisc

            chkHidePrintForm.Visible = MyAccessPlan.AllowImportDisc
        End If
    End Sub

    ''' <summary>
    ''' Shows the error and closes the form; the caller still has to return straight away, as the
    ''' constructor does.
    ''' </summary>
    Private Sub ErrorExit()
        MessageBox.Show("Ошибка печати. Не найден целевой объект. Перегрузите программу.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Me.Close()
    End Sub

    'Спрятать на форме элемент c
    Private Sub SetInvisible(ByVal c As Windows.Forms.Control)
        ' The control is disabled as well as hidden.
        c.Enabled = False
        c.Visible = False
    End Sub

    'Первичная настройка на форме
    Private Sub FirstSettings()
        ' All three header editors share one electronic-signature handler; only the schedule
        ' header is initialised with True as its third argument.
        Dim ESignSettingsEvent = New ucPrintHeaderSettings.ESignSettingsHandler(AddressOf ElectSignSettings)
        GrHeadSettings.Init(RUP, RUP.Settings.Print.GYP_HeaderSettings, True, ESignSettingsEvent)
        EduPartSettings.Init(RUP, RUP.Settings.Print.EduPart_HeaderSettings, False, ESignSettingsEvent)
        NIRPartSettings.Init(RUP, RUP.Settings.Print.NIRPart_HeaderSettings, False, ESignSettingsEvent)

        'Видимость панелей "печать" "копии"
        pPrint.Visible = (CopyT = 0)
        ' Ordinary printing (0) shows pPrint, positive modes show pCopy, and the negative modes -1
        ' and -2 show neither panel.
        pCopy.Visible = (CopyT > 0)
        chkPrintPreview.Enabled = (CopyT = 0)
        chkPrintPreview.Checked = (CopyT = 0)
        numPrintCopy.Value = 1
        txtPathForCopy.Text = spath
        lblPDFTitle.Visible = (CopyT = 2)
        txtPDFTitle.Visible = (CopyT = 2)
        bAddPDFTitle.Visible = (CopyT = 2)
        ' The readable-PDF options appear and start checked in modes 2 and -1; the PDF title
        ' controls above appear only in mode 2.
        chkReadablePDF_Title.Visible = CopyT = 2 OrElse CopyT = -1
        chkReadablePDF_GYP.Visible = CopyT = 2 OrElse CopyT = -1
        chkReadablePDF_Title.Checked = CopyT = 2 OrElse CopyT = -1
        chkReadablePDF_GYP.Checked = CopyT = 2 OrElse CopyT = -1
        chkPrintPlanSvod.Enabled = CopyT
        chkPrintPlanSvod.Visible = CopyT
        pPlSvod.Visible = CopyT

        ' The option groups start disabled; the Select Case at the end enables only the group for
        ' the opening tab.
        SelectedChecks(False)
        gbCourses.Enabled = False
        gbTitleSettings.Enabled = False
        gbGYP.Enabled = False
        pPlan.Enabled = False

        'ГРАФИК УЧЕБНОГО ПРОЦЕССА
        chkGYPS_PrintSesGr.Visible = (RUP.CountS > 0)
        chkGYPS_HideSesWithoutDate.Visible = (RUP.CountS > 0)
        rbGYPS_PrintActiveCourse.Visible = RUP.IsNewGYP
        chkGYPS_PrintSvodActiveCourse.Visible = RUP.IsNewGYP
        chkGYPS_PrintNumCourse.Visible = RUP.IsNewGYP

        If RUP.CountS > 0 AndAlso Not RUP.IsNewGYP Then
            ' Only when the new-schedule controls above are hidden, both session checkboxes move
            ' 145 pixels left (225 - 80) and keep their vertical position.
            chkGYPS_PrintSesGr.Location = New Point(chkGYPS_PrintSesGr.Location.X - (225 - 80), chkGYPS_PrintSesGr.Location.Y)
            chkGYPS_HideSesWithoutDate.Location = New Point(chkGYPS_HideSesWithoutDate.Location.X - (225 - 80), chkGYPS_HideSesWithoutDate.Location.Y)
        End If

        'СВОДНЫЕ ТАБЛИЦЫ
        panelPAtt.Visible = RUP.Settings.Sokr Or RUP.Settings.Indiv

        ' Enabled only for plans with Sokr or Indiv set; the block below can still disable it
        ' again.
        chkPrintReduceTbl.Enabled = RUP.Settings.Sokr Or RUP.Settings.Indiv

        ' For Asp or Ord_Int plans with OST below 3.5 all competence-related options and the
        ' reduced table are disabled, overriding the line above.
        If (RUP.EduAsp Or RUP.EduOrd_Int) And RUP.OST < 3.5 Then
            chkPrintCmpt.Enabled = False
            chkPrintCmptDistr.Enabled = False
            chkPrintReduceTbl.Enabled = False
            chkPrintCmptPS.Enabled = False
            chkPrintCmptPS_HideEmpty.Enabled = False
            chkPrintCmptPS_OnlyVisible.Enabled = False
            chkPrintPSCmpt.Enabled = False
        End If

        pPivotNote.Visible = RUP.EduBak Or RUP.EduSpec

        ' The DPO block below runs afterwards and hides chkPrintCD regardless of what this branch
        ' did.
        If RUP.EduSPO_NPO Then
            SetInvisible(chkPrintCD)
            chkPrintAuds.Visible = True
        Else
            SetInvisible(chkPrintAuds)
        End If
        If RUP.EduSPO4p Then chkPrintOPStruct.Visible = True Else SetInvisible(chkPrintOPStruct)
        If RUP.EduDPO Then
            SetInvisible(chkPrintCD)
            SetInvisible(chkPrintNorms)
            SetInvisible(pPivotTbl)
            SetInvisible(chkPrintKP)
            SetInvisible(chkPrintPractices)
            SetInvisible(chkPrintIGA)
            SetInvisible(chkPrintCourses)
            gbCourses.Visible = False
        End If
        ' Without asAspFGT2022 the education and research part options are removed and the form is
        ' made 20 pixels shorter to take up the freed space.
        If RUP.asAspFGT2022 = False Then
            SetInvisible(chkPrintPlanEduPart)
            SetInvisible(chkPrintPlanNIPart)
            pAspFGT2022.Visible = False
            Me.Height -= 20
        End If

        ' Re-enables the course group disabled earlier, but only when OST is above 3; for
        ' EduAssist plans the IGA option stays disabled.
        If (RUP.EduAsp Or RUP.EduOrd_Int Or RUP.EduAssist) Then
            chkPrintIGA.Enabled = Not RUP.EduAssist
            chkPrintCourses.Enabled = (RUP.OST > 3)
            gbCourses.Enabled = (RUP.OST > 3)
        End If

        'ТИТУЛЬНЫЙ ЛИСТ
        chkTitleS_Facultet.Text = If(RUP.EduForm = 7, "Отдел", "Факультет")
        ' The course FIO option is made visible only when both flags are set; otherwise its
        ' designer visibility stays.
        If RUP.flagForMINOTIX And RUP.Settings.Indiv Then
            chkPrintCourseFIO.Visible = True
        End If

        'Флаг "Военная специальность" считаем установленным, если в плане заполнено это поле или Специализация
        chkMilitary.Checked = If(RUP.Settings.Print.flagIsChanged,
                                 RUP.Settings.Print.Title_MilTemplate,
                                 RUP.MyPlanRow.Item("Специализация").ToString <> "" Or
                                 RUP.MyPlanRow.Item("ВоеннаяСпециальность").ToString <> "" Or RUP.Settings.Military)
        chkRedact.Checked = RUP.Settings.Print.Title_EditTemplate
        ' A multi-sign title page forces template editing off and locks the checkbox, whatever the
        ' saved setting was.
        If RUP.Title.IsMultiSign Then
            chkRedact.Checked = False
            chkRedact.Enabled = False
        End If
        ' If the settings were never changed, hide the department when the plan has no department
        ' code or flagMELRADEX is set.
        chkTitleS_Kafedra.Checked = If(RUP.Settings.Print.flagIsChanged,
                                       RUP.Settings.Print.Title_HideKaf,
                                       RUP.MyPlanRow.IsКодПрофКафедрыNull OrElse RUP.flagMELRADEX)
        ' Same rule as the department line: while the settings are unchanged the faculty is hidden
        ' when the faculty code is null or flagMELRADEX is set; once changed, the saved value
        ' wins.
        chkTitleS_Facultet.Checked = If(RUP.Settings.Print.flagIsChanged,
                                        RUP.Settings.Print.Title_HideFac,
                                        RUP.MyPlanRow.IsКодФакультетаNull OrElse RUP.flagMELRADEX)
        chkTitleS_Odobr.Checked = RUP.Settings.Print.Title_HideOdobr
        chkTitleS_OdobrProtocol.Checked = RUP.Settings.Print.Title_HideOdobrProtocol
        ' With unchanged settings the study year is hidden exactly when the plan's УчебныйГод
        ' field is empty.
        chkTitleS_UchYear.Checked = If(RUP.Settings.Print.flagIsChanged, RUP.Settings.Print.Title_HideUchYear, RUP.MyPlanRow.Item("УчебныйГод").ToString = "")
        chkTitleS_YearBegin.Checked = RUP.Settings.Print.Title_HideYearBegin
        chkTitleS_SpecCode.Checked = RUP.Settings.Print.Title_HideSpecCode
        chkTitleS_Kvalif.Checked = RUP.Settings.Print.Title_HideKvalif
        chkTitleS_HideVD.Checked = RUP.Settings.Print.Title_HideVD
        chkTitleS_HideCheckVD.Checked = RUP.Settings.Print.Title_HideCheckVD
        chkTitleS_HideGrPS.Checked = RUP.Settings.Print.Title_HideGrPS
        chkTitleS_HidePS.Checked = RUP.Settings.Print.Title_HidePS
        chkTitleS_PrintPrefix.Checked = RUP.Settings.Print.Title_PrintPrefix
        chkTitleS_DateUtv.Checked = RUP.Settings.Print.Title_HideDateUtv
        chkTitleS_Utv.Checked = RUP.Settings.Print.Title_HideUtv
        chkTitleS_Sogl.Checked = RUP.Settings.Print.Title_HideSogl
        cmbSPOProfInfoMode.SelectedIndex = RUP.Settings.Print.Title_SPOProfInfoMode
        chkElectSign.Checked = RUP.Settings.Print.flagElectSign
        ' Uses the saved Title_EditTemplate value, not the current state of chkRedact.
        chkElectSign.Enabled = Not RUP.Settings.Print.Title_EditTemplate

        'ГЛОБАЛЬНАЯ ГРАФИКА
        chkPersonalGYP.Checked = RUP.Settings.Print.GYP_Personal
        chkGYPS_HideEmptyCourses.Checked = RUP.Settings.Print.GYP_HideEmptyCourses
        rbGYPS_PrintActiveCourse.Checked = RUP.Settings.Print.GYP_PrintActiveCourse
        chkGYPS_PrintNumCourse.Checked = RUP.Settings.Print.GYP_PrintNumCourse
        rbGYPS_PrintCoursesWithCont.Checked = RUP.Settings.Print.GYP_PrintCoursesWithCont
        chkGYPS_PrintSvodActiveCourse.Checked = RUP.Settings.Print.GYP_PrintSvodActiveCourse
        chkGYPS_PrintSesGr.Checked = RUP.Settings.Print.GYP_HideSesGr
        chkGYPS_HideSesWithoutDate.Checked = RUP.Settings.Print.GYP_HideSesWithoutDate
        chkGYPS_HideSvod.Checked = RUP.Settings.Print.GYP_HideSvod
        chkGYPS_HideSvodDO.Checked = RUP.Settings.Print.GYP_HideSvodDO
        chkGYPS_HideEdu.Checked = RUP.Settings.Print.GYP_HideEdu
        chkGYPS_HideContingent.Checked = RUP.Settings.Print.GYP_HideContingent
        chkGYPS_HideDays.Checked = RUP.Settings.Print.GYP_HideDays

        rbScalePlan.Checked = RUP.Settings.Print.Plan_ViewTypePercent
        rbWidthPlan.Checked = Not RUP.Settings.Print.Plan_ViewTypePercent
        ' The saved value goes into only one of the two fields: the scale field in percent mode,
        ' the width field otherwise; the other keeps its designer value.
        If rbScalePlan.Checked Then numScalePlan.Value = RUP.Settings.Print.Plan_ViewTypeValue Else numWidthPlan.Value = RUP.Settings.Print.Plan_ViewTypeValue
        chkRowAlignLeft.Checked = RUP.Settings.Print.Plan_RowAlignLeft
        chkPrintFooter.Checked = RUP.Settings.Print.Plan_PrintFooter
        ' Week numbers in the header are offered and checked only when the plan has no sessions
        ' (CountS = 0).
        chkPrintWeekInHeader.Checked = RUP.Settings.Print.Plan_PrintWeekInHeader And RUP.CountS = 0
        chkPrintWeekInHeader.Visible = RUP.CountS = 0
        chkNoExpandAllDetails.Checked = Not RUP.Settings.Print.Plan_ExpandAllDetails
        chkPlan_HideСчитатьВПлане.Checked = RUP.Settings.Print.Plan_HideColIsSelect
        chkPlan_HideCmpt.Checked = RUP.Settings.Print.Plan_HideColCmpt
        chkPlan_HideKafName.Checked = RUP.Settings.Print.Plan_HideColKafName
        chkHideDateTime.Checked = RUP.Settings.Print.Plan_HideDateTime
        chkHideUserName.Checked = RUP.Settings.Print.Plan_HideUserName
        chkHideVZWithoutHours.Checked = RUP.Settings.Print.Plan_HideVZWithoutHours
        chkSetColorDiffPr.Checked = RUP.Settings.Print.Plan_SetColorDiffPr

        ' Shown only for Asp plans whose OST is exactly 3.75.
        pAsp2022.Visible = (RUP.EduAsp = True) AndAlso (RUP.OST = 3.75)
        chkPrintNIPartAttAsp2022.Checked = RUP.Settings.Print.Plan_PrintNIPartAttAsp2022
        chkPrintBasePartAttAsp2022.Checked = RUP.Settings.Print.Plan_PrintBasePartAttAsp2022

        'Нумерация столбца "№ п.п." Спрячем, если мы не можем нумеровать строки
        If Not DesRUP.DPlanModule.MainGrid.Columns("Index").Visible Then
            chkRepeatIndex.Checked = False
            chkRepeatIndex.Enabled = False
        Else
            ' Repeating the index column is offered only if the grid's Index column is visible,
            ' the mode is neither 1 nor -2, and width mode is not selected; it starts checked only
            ' if Plan_RepeatCl also contains "grIndexBand".
            chkRepeatIndex.Enabled = (Not CopyT = 1) And (Not CopyT = -2) And (Not rbWidthPlan.Checked)
            chkRepeatIndex.Checked = (Not CopyT = 1) And (Not CopyT = -2) And (Not rbWidthPlan.Checked) And
                                RUP.Settings.Print.Plan_RepeatCl.Contains("grIndexBand")
        End If
        chkPSvod_HideKaf.Checked = RUP.Settings.Print.PlanSvod_HideKaf
        chkPrintCmptPS_HideEmpty.Checked = RUP.Settings.Print.CmptPS_HideEmpty
        chkPrintCmptPS_OnlyVisible.Checked = RUP.Settings.Print.CmptPS_OnlyVisible
        chkPivot_Note.Checked = RUP.Settings.Print.Svod_WithNote
        chkPrintReduce_HideOc.Checked = RUP.Settings.Print.Reduce_HideOc
        chkPrintReduce_HideNotReduce.Checked = RUP.Settings.Print.Reduce_HideNotReduce
        chkPrintNote_HideHeader.Checked = RUP.Settings.Print.Note_HideHeader

        'ПЕЧАТЬ КУРСОВ
        If RUP.Settings.Print.Courses_Mode = 1 Then
            rbPrintSelectedCourses.Checked = True
            For Each itm As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbCourses.Properties.Items
                ' A course is re-checked only if its number is in Courses_List; numbers above
                ' CountC match no item and are ignored.
                If RUP.Settings.Print.Courses_List.Contains(Convert.ToInt32(itm.Value)) Then
                    itm.CheckState = CheckState.Checked
                End If
            Next
        ElseIf RUP.Settings.Print.Courses_Mode = 2 Then
            rbPrintNoEmptyCourses.Checked = True
        Else
            rbPrintAllCourses.Checked = True
        End If
        chkHideDateTimeCourse.Checked = RUP.Settings.Print.Courses_HideDateTime
        chkPrintCourseFIO.Checked = RUP.Settings.Print.CourseStng_FIO
        chkHideHeaderFooter.Checked = RUP.Settings.Print.HideHeaderFooter
        ' Copy modes leave here, so none of the tab-specific choices below apply to them.
        If CopyT Then 'На вкладке "Копии" все значения переопределяются
            chkPrintSelect.Checked = True
            SelectedChecks(True)
            Exit Sub
        End If
        ' Tab names not listed here leave every section unchecked.
        Select Case Tab 'Подсветим нужные страници и включим отметку печати Титульного
            Case "tpTitle"
                chkPrintTitle.Checked = True
                gbTitleSettings.Enabled = True
            Case "tpGYP"
                chkPrintGYP.Checked = True
                gbGYP.Enabled = True
            Case "tpOPStructure"
                chkPrintOPStruct.Checked = True
            Case "tpNewPlan"
                chkPrintPlan.Checked = True
                ' For asAspFGT2022 plans the education part is printed together with the main
                ' plan.
                If RUP.asAspFGT2022 Then chkPrintPlanEduPart.Checked = True
            Case "tpNIRAsp"
                chkPrintPlanNIPart.Checked = True
            Case "tpPrPreparing"
                chkPrintPrPrep.Checked = True
            Case "tpPractices"
                chkPrintPractices.Checked = True
            Case "tpPerezachet"
                chkPrintReduceTbl.Checked = True
            Case "tpIGA"
                chkPrintIGA.Checked = True
            Case "tpSpec"
                chkPrintSpec.Checked = True
            Case "tpKP"
                chkPrintKP.Checked = True
            Case "tpCompetence"
                chkPrintCmpt.Checked = True
                ' The competence tab checks all four competence reports at once.
                chkPrintCmptDistr.Checked = True
                chkPrintCmptPS.Checked = True
                chkPrintPSCmpt.Checked = True
            Case "tpAuds"
                chkPrintAuds.Checked = True
            Case "tpKaf"
                chkPrintKaf.Checked = True
            Case "tpExplain"
                chkPrintCD.Checked = True
            Case "tpNorms"
                chkPrintNorms.Checked = True
            Case "tpDC"
                'Обычная аннтация доступна только для учебных дисциплин
                If RUP.IsLegal > 0 Then
                    chkPrintCD.Enabled = True
                    chkPrintCD.Checked = True
                Else
                    chkPrintCD.Enabled = False
                    chkPrintCD.Checked = False
                End If
            Case "tpPivotTbl"
                chkPrintPivotTbl.Checked = True
                chkPivot_Note.Enabled = True
            Case "tpCourse"
                'Для ординатуры курсы только по учебным дисциплинам
                If RUP.IsLegal > 0 Then
                    chkPrintCourses.Enabled = True
                    chkPrintCourses.Checked = True
                    gbCourses.Enabled = True
                Else
                    chkPrintCourses.Enabled = False
                    chkPrintCourses.Checked = False
                    gbCourses.Enabled = False
                End If
                ' An active course number replaces the saved course selection with that one course
                ' and switches to selected-courses mode, overriding the Courses_Mode choice above.
                If DesRUP.DCourse.numC > 0 Then
                    chkCmbCourses.SetEditValue(DesRUP.DCourse.numC)
                    rbPrintSelectedCourses.Checked = True
                End If
            Case "tpNote"
                chkPrintNote.Checked = True
        End Select
    End Sub

#Region " Свойства "

    ''' <summary>
    ''' The tab name passed to the constructor, matched in the final Select Case of FirstSettings.
    ''' </summary>
    Private Tab As String = ""
    ''' <summary>
    ''' 0 for ordinary printing; nonzero values are the copy modes that drive panel visibility.
    ''' </summary>
    Private CopyT As Integer = 0
    ''' <summary>
    ''' Starts as Main.CopiesPath and is replaced only by a non-empty path from the constructor.
    ''' </summary>
    Private spath As String = Main.CopiesPath
    Private stitle As String = ""
    Public in_progress As Boolean = False

#End Region
End Class
