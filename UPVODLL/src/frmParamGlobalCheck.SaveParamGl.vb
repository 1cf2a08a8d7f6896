' Collects global plan-check settings from the form's controls, runs the check and opens a results
' form. The constructor stores the plan (fRup), builds the check object, the results form and the
' weekly grid, works out the individual/shortened-plan flag, then fills the block tree.
' Button1_Click copies the grid into fRup.Plan.WeekTOFact, runs myGlobalCheck.Proverka, writes the
' settings back through SaveParamGl or SaveParamGlSPO, closes the form, reports OK through the
' registered callback and shows FormRezult. The order matters because SaveParamGl reads
' WeekTOFact, which only that grid copy fills.
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports SOLBEFEN

Partial Public Class frmParamGlobalCheck
    Inherits System.Windows.Forms.Form

#Region "Создание / Обновление формы"


    ''' <summary>
    ''' fRup and RupDesigner are assigned first because cGlobalCheck and the grid designer are built
    ''' from them. InitData runs last because it reads fRup.PlanDS.
    ''' </summary>
    Public Sub New(ByVal vRUP As CRUP, ByVal vDesigner As CGD_RUP, Optional isCheckAllProf As Boolean = False)

        ' Этот вызов является обязательным для конструктора форм.
        InitializeComponent()

        ' Добавьте код инициализации после вызова InitializeComponent().
        fRup = vRUP
        RupDesigner = vDesigner
        ' The check object gets this form (Me), the designer, the plan and the all-profiles
        ' switch. Button1_Click passes the same switch again to Proverka.
        myGlobalCheck = New cGlobalCheck(Me, RupDesigner, vRUP, isCheckAllProf)
        FFormRezult = New frmRezultGlobalCheck(vRUP, isCheckAllProf, False, False, False)

        ' The grid is sized from the plan's course count (CountC) and per-course interval count
        ' (CountI). Button1_Click reads it back by a flattened column index.
        FMyGridWeekTOFact = New cWeekFactGridDesinger(GridWeekTO, fRup.Plan.CountC, fRup.Plan.CountI, Nothing, fRup)

        ' bIndPlan is True when Индивидуальный equals 1. Otherwise, if Сокращённое is not null, it
        ' takes that value. For example, Индивидуальный null and Сокращённое True gives True. When
        ' both columns are null it stays False.
        bIndPlan = False
        bCheckAllProf = isCheckAllProf
        If Not fRup.MyPlanRow.IsИндивидуальныйNull Then
            bIndPlan = If(fRup.MyPlanRow.Индивидуальный = 1, True, False)
        End If
        If bIndPlan = False And fRup.MyPlanRow.IsСокращённоеNull = False Then
            bIndPlan = fRup.MyPlanRow.Сокращённое
        End If
        ' The local-database load button is shown only when fRup.EduSPO_NPO is True.
        bLoadFromLocalDB.Visible = fRup.EduSPO_NPO

        InitData()

    End Sub

    ''' <summary>
    ''' Fills the block tree from ПланыЦиклы. If a row with СтарыйКод 66 exists, the view is limited
    ''' to the codes that ModulPlan.GetBlocks collects for it. With no such row the filter stays
    ''' empty and the view shows every current row.
    ''' </summary>
    Private Sub InitData()
        'Список блоков
        Dim strFilter As String = ""
        Dim blockAll() As dsSOLBEFEN.ПланыЦиклыRow = CType(fRup.PlanDS.ПланыЦиклы.Select("СтарыйКод = " & 66), dsSOLBEFEN.ПланыЦиклыRow())
        Dim dw As DataView

        If blockAll.Length > 0 Then
            Dim blocks As New List(Of Integer)
            fRup.ModulPlan.GetBlocks(blockAll(0).Код, blocks)
            ' The codes are joined into a DataView filter. For example, blocks 3, 7 and 9 give
            ' "Код IN (3, 7, 9)".
            strFilter = "Код IN (" & String.Join(", ", blocks.ToArray) & ")"
        End If

        dw = New DataView(fRup.PlanDS.ПланыЦиклы, strFilter, "", DataViewRowState.CurrentRows)

        ' The tree nests rows by linking КодРодителя to Код, sorts siblings by Номер and opens
        ' every level.
        tlBlocks.DataSource = dw
        tlBlocks.KeyFieldName = "Код"
        tlBlocks.ParentFieldName = "КодРодителя"
        tlBlocks.Columns("Номер").SortOrder = SortOrder.Ascending
        tlBlocks.ExpandAll()
    End Sub

#End Region

#Region "Обработка событий"
    ''' <summary>
    ''' Keeps a single close callback; a second call replaces the first. Button1_Click calls it with
    ''' DialogResult.OK after the check and save.
    ''' </summary>
    Public Sub RegisterHandler(ByVal _cls As FrmClose)
        IsClosed = _cls
    End Sub

#End Region

#Region "Реализация интерфейсов класса"

#Region "Свойства"
    ''' <summary>
    ''' Returns the results form created in the constructor, so it is set for the whole life of this
    ''' form.
    ''' </summary>
    Public ReadOnly Property FormRezult() As frmRezultGlobalCheck
        Get
            Return FFormRezult
        End Get
    End Property

#End Region
#End Region

#Region "Модуль учета и контроля :: Подготовка плана к защите"

    ''' <summary>
    ''' Runs the full check and save sequence. The results form is shown last, after this form has
    ''' closed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 10
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True

        Label28.Visible = True
        Label28.Text = "Выполняется процедура проверки ..."
        ' The bar is moved to 4 of 10 and DoEvents lets the label and bar repaint before the
        ' long-running check blocks the UI thread.
        ProgressBar1.Value += 4
        Application.DoEvents()

        ' Copies row 1 of the grid into WeekTOFact(course, interval). The column is (i - 1) *
        ' CountI + j; for example, with CountI = 2, course 2 and interval 1 read column 3.
        For i As Integer = 1 To fRup.Plan.CountC
            For j As Integer = 1 To fRup.Plan.CountI
                fRup.Plan.WeekTOFact(i, j) = FMyGridWeekTOFact.Grid.Cell(1, (i - 1) * fRup.Plan.CountI + j).SingleValue
            Next
        Next
        ' Marks WeekTOFact as filled before the check and save read it.
        fRup.Plan.isFillWeekTO = True

        myGlobalCheck.Proverka(bCheckAllProf)
        ' Plans where EduSPO_NPO is False are saved by SaveParamGl; all others go to
        ' SaveParamGlSPO.
        If Not fRup.EduSPO_NPO Then
            SaveParamGl()
        Else
            SaveParamGlSPO()
        End If
        ProgressBar1.Value = ProgressBar1.Maximum
        ' The form is closed before the callback and before FormRezult.Show, so the results form
        ' appears on its own.
        Me.Close()

        If IsClosed IsNot Nothing Then
            IsClosed(Windows.Forms.DialogResult.OK)
        End If

        FormRezult.Show()
    End Sub

    ''' <summary>
    ''' Writes every setting control into fRup.PlanParamRow and the weekly multiplicities into the
    ''' КратностьЧасов table. Only these in-memory rows are changed here. Some fields are written
    ''' only for a given study form (ZaochF / asZaochF), and the others keep their earlier values.
    ''' </summary>
    Sub SaveParamGl()
        With fRup.PlanParamRow

            .Flag_FillTitle = chkFillTitle.Checked 'Проверять заполненность титульного листа рабочего плана

            .Flag_SrokO = chkSrokO.Checked
            .SrokOYear = numSrokOYear.Value
            .SrokOMonth = numSrokOMonth.Value
            .SrokOWeek = numSrokOWeeks.Value
            .FlagSrokAccurateToDay = rbtAccurateToDay.Checked
            .Flag_OOPItog = chkOOPItog.Checked
            .OOPItog = NumericUpDown1.Value
            .Flag_OOPyear = chkOOPyear.Checked
            .OOPyear = NumericUpDown2.Value
            .Flag_ZETdelta = chkZETdelta.Checked
            .Flag_DVVpersent = chkDVVpersent.Checked
            .Flag_DVVpersent1p3 = chkDVVpersent1p3.Checked
            .DVVpersent30Max = NumericUpDown44.Value
            .DVVpersent30Min = NumericUpDown45.Value
            .Flag_ZETDiscMin = chkZETDiscMin.Checked
            .ZETDiscMin = NumericUpDown5.Value
            .ZETDiscMinNotDB = chkZETDiscMinNotDB.Checked
            .ZETDiscMinNotRazdel = chkZETDiscMinNotRazdel.Checked
            .Flag_DiscZETIsInt = chkDiscZETIsInt.Checked
            ' Both integer-credit flags are False when chkZETisInt is unchecked. Otherwise the
            ' radio buttons set at most one of them.
            .Flag_DiscZETYearIsInt = chkZETisInt.Checked And rbtIntCourseZET.Checked
            .Flag_DiscZETImestrIsInt = chkZETisInt.Checked And rbtIntImestrZET.Checked
            .Flag_ZETExpertTrue = chkZETExpertTrue.Checked
            .FlagMinBase = chkMinBase.Checked
            .MinPercBase = CInt(numMinBase.Value)
            .Flag_OOPYearNew = chkOOPYearNew.Checked
            .OOPYearNew = NumericUpDown38.Value
            .Flag_HinW54 = chkHinW54.Checked
            .HinW54 = numHinW54.Value
            .HinWEx54 = numHinWEx54.Value
            ' For correspondence forms, HinWAuditMax is taken from numHinWAuditMin and
            ' HinWAuditMin from numMinKontact. The HinWAuditSr fields are not written in this
            ' branch.
            If fRup.ZaochF OrElse fRup.asZaochF Then 'нумератор часов на аудитторию на студента для заочной формы
                .Flag_HinWAudit = chkHinWAudit.Checked
                .HinWAuditMax = CInt(numHinWAuditMin.Value)
                .Flag_HinWAuditMin = chkHinWAuditMin.Checked
                .HinWAuditMin = CInt(numMinKontact.Value)
            Else
                .Flag_HinWAudit = chkHinWAudit.Checked
                .HinWAuditMax = CInt(numHinWAuditMax.Value)
                .HinWAuditMin = CInt(numHinWAuditMin.Value)
                .Flag_HinWAuditSr = chkHinWAuditSr.Checked
                .HinWAuditSrMax = CInt(numHinAuditSrMax.Value)
                .HinWAuditSrMin = CInt(numHinAuditSrMin.Value)

            End If

            .Flag_Lect = chkLect.Checked
            .LectMax = numLectMax.Value
            .LectMin = numLectMin.Value
            .Flag_Inter = chkInter.Checked
            .InterMax = numInterMax.Value
            .InterMin = numInterMin.Value
            .Flag_EqZET36 = chkEqZET36.Checked
            .Flag_EqZETDis32_38 = chkEqZETRange.Checked
            .EqZET36 = CInt(numEqZET36.Value)
            .FlagLecOP = chkLecOP.Checked
            .FlagSemOP = chkSemOP.Checked
            .MaxLecOP = CInt(numMaxLecOP.Value)
            .MaxSemOP = CInt(numMaxSemOP.Value)
            .Flag_KontB1 = chkKontB1.Checked
            .Flag_KontPereatt = chkKontPereatt.Checked
            .KontB1_PercentMin = CInt(numKontB1PercentMin.Value)
            .KontB1_PercentMax = CInt(numKontB1PercentMax.Value)
            ' This flag is set to True whatever the controls show.
            .KontB1_withElectFK = True

            .Flag_CntrlEx = chkCntrlEx.Checked
            .CntrlExMin = CInt(numCntrlExMin.Value)
            .CntrlExMax = CInt(numCntrlExMax.Value)
            .Flag_CntrlExSem = chkCntrlExSem.Checked
            .CntrlExSemMax = CInt(numCntrlExSemMax.Value)
            .Flag_CntrlZach = chkCntrlZach.Checked
            .CntrlZachMin = CInt(numCntrlZachMin.Value)
            .CntrlZachMax = CInt(numCntrlZachMax.Value)
            .Flag_CntrlZachSem = chkCntrlZachSem.Checked
            .CntrlZachSemMax = CInt(numCntrlZachSemMax.Value)
            .Flag_CntrlKP = chkCntrlKP.Checked
            .FlagKPAll = chkKPAll.Checked
            .KPAllCount = CInt(numKPAllCount.Value)
            .FlagKPYear = chkKPYear.Checked
            .FlagKPSem = chkKPSem.Checked
            .KPSemCount = CInt(numKPSemCount.Value)
            .CntrlKPMax = CInt(numKPYearMax.Value)
            .Flag_CntrlKR = chkCntrlKR.Checked
            .CntrlKRMax = CInt(numKRYearMax.Value)
            .FlagKRAll = chkKRAll.Checked
            .KRAllCount = CInt(numKRAllCount.Value)
            .FlagKRYear = chkKRYear.Checked
            .FlagKRSem = chkKRSem.Checked
            .KRSemCount = CInt(numKRSemCount.Value)
            .FlagCtrlKR_KP = chkCntrlKR_KP.Checked
            .FlagAllKR_KP = chkKR_KPAll.Checked
            .KR_KPAllCount = CInt(numKR_KPAllCount.Value)
            .FlagKR_KPYear = chkKR_KPYear.Checked
            .FlagKR_KPSem = chkKR_KPSem.Checked
            .KR_KPSemCount = CInt(numKR_KPSemCount.Value)
            .CntrlKR_KPMax = CInt(numKR_KPYearMax.Value)
            .Flag_CntrlKonR = chkCntrlKonR.Checked
            .CntrlKRMaxKonR = CInt(numCntrlMaxKonR.Value)
            .Flag_CntrlExHours = chkCntrlExHours.Checked
            ' For correspondence forms only the exam and credit norm hours are written, with
            ' NormHoursZ and NormHoursZo both taken from numNormHoursZ. For other forms the hour
            ' min/max limits and the credit-hours flag are written instead.
            If fRup.ZaochF OrElse fRup.asZaochF Then
                .NormHoursEx = CSng(numNormHoursEx.Value)
                .NormHoursZ = CSng(numNormHoursZ.Value)
                .NormHoursZo = CSng(numNormHoursZ.Value)
            Else
                .CntrlExHoursMin = CInt(numCntrlExHoursMin.Value)
                .CntrlExHoursMax = CInt(numCntrlExHoursMax.Value)
                .Flag_CntrlZachHours = chkCntrlZachHours.Checked
                .CntrlZHoursMin = CInt(numCntrlZHoursMin.Value)
                .CntrlZHoursMax = CInt(numCntrlZHoursMax.Value)
            End If
            .Flag_CntrlHasHours = chkCntrlHasHours.Checked
            .KontSemSelect = chkKontSemSelect.Checked
            .Flag_CntrlHasHoursItogS = chkCntrlHasHoursItogS.Checked
            .Flag_CntrlHasHoursItogWithMod = chkCntrlHasHoursItogWithMod.Checked
            .Flag_HoursCouple = chkHoursCouple.Checked
            .Flag_HoursKratNed = chkHoursKratNed.Checked
            .Flag_HoursKratNedFirstPos = rbtHoursKratNedVZ.Checked

            ' Semester numbers run across courses as (c - 1) * CountI + i; with CountI = 2, course
            ' 3, interval 2 gives semester 6. The first matching КратностьЧасов row is updated, or
            ' a new row is added if none exists. Hidden courses are skipped, so their rows stay as
            ' they were.
            For c As Integer = 1 To fRup.Plan.CountC
                If fRup.Settings.HideCourse(c) Then Continue For
                For i As Integer = 1 To fRup.Plan.CountI
                    Dim themW() As dsSOLBEFEN.КратностьЧасовRow = _
                        fRup.PlanDS.КратностьЧасов.Select _
                        ("КодПлана=" & .КодПлана & _
                        " and Семестр=" & (c - 1) * fRup.Plan.CountI + i)
                    If themW.Length > 0 Then
                        themW(0).Кратность = fRup.Plan.WeekTOFact(c, i)
                    Else
                        Dim _theNewRowW As dsSOLBEFEN.КратностьЧасовRow
                        _theNewRowW = fRup.PlanDS.КратностьЧасов.NewКратностьЧасовRow
                        _theNewRowW.КодПлана = .КодПлана
                        _theNewRowW.Семестр = (c - 1) * fRup.Plan.CountI + i
                        _theNewRowW.Кратность = fRup.Plan.WeekTOFact(c, i)
                        fRup.PlanDS.КратностьЧасов.Rows.Add(_theNewRowW)
                    End If
                Next
            Next

            ' For asZaochF the KSR checkboxes are reused for the DPSess and DPNegftive flags.
            ' Full-time plans write the KSR limits. A plan with ZaochF and without asZaochF writes
            ' neither set.
            If fRup.asZaochF Then
                .Flag_HoursDPSess = chkHoursKSRForKR.Checked
                .Flag_HoursDPNegftive = chkHoursKSRForKP.Checked
            ElseIf Not fRup.ZaochF AndAlso Not fRup.asZaochF Then
                .Flag_HoursKSRForKR = chkHoursKSRForKR.Checked
                .HoursKSRForKRMin = numHoursKSRForKRMin.Value
                .HoursKSRForKRMax = CInt(numHoursKSRForKRMax.Value)
                .Flag_HoursKSRForKP = chkHoursKSRForKP.Checked
                .HoursKSRForKPMin = numHoursKSRForKPMin.Value
                .HoursKSRForKPMax = CInt(numHoursKSRForKPMax.Value)
            End If
            .Flag_HoursAudSemTrue = chkHoursAudSemTrue.Checked
            .Flag_HoursAudSemTrueWithKSR = chkHoursKontactSemTrue.Checked
            .Flag_HoursSRSSemTrue = chkHoursSRSSemTrue.Checked

            .Flag_GYPLastAtt = chkGYPLastAtt.Checked
            .FlagMaxDayLastAtt = chkMaxDayGYPLastAtt.Checked
            .MinGYPLastAtt = CInt(numGYPLastAttMin.Value)
            .MaxGYPLastAtt = CInt(numGYPLastAttMax.Value)
            ' The last-attestation symbols are built from the first four combo items in a fixed
            ' order, each followed by "&". For example, items 0 and 3 checked give "ТО&Э&", and
            ' nothing checked leaves an empty string.
            .StrGYPLastAtt = ""
            If CcbSymGYP.Properties.Items(0).CheckState = CheckState.Checked Then
                .StrGYPLastAtt = .StrGYPLastAtt + "ТО&"
            End If
            If CcbSymGYP.Properties.Items(1).CheckState = CheckState.Checked Then
                .StrGYPLastAtt = .StrGYPLastAtt + "К&"
            End If
            If CcbSymGYP.Properties.Items(2).CheckState = CheckState.Checked Then
                .StrGYPLastAtt = .StrGYPLastAtt + "ПА&"
            End If
            If CcbSymGYP.Properties.Items(3).CheckState = CheckState.Checked Then
                .StrGYPLastAtt = .StrGYPLastAtt + "Э&"
            End If

            .Flag_PracticsWeeksCorrrect = chkPracticsWeeksCorrrect.Checked
            .FlagItogoDaysOnCourse = chkItogoDaysOnCourse.Checked
            .Flag_HolidaysWeeks = chkHolidaysWeeks.Checked
            .HolidaysWeeksMin = CInt(numHolidaysWeeksMin.Value)
            .HolidaysWeeksMax = CInt(numHolidaysWeeksMax.Value)
            .Flag_HolidaysWinterWeeks = chkHolidaysWinterWeeks.Checked
            .HolidaysWinterWeeksMin = CInt(numHolidaysWinterWeeksMin.Value)
            .HolidaysWinterWeeksMax = CInt(numHolidaysWinterWeeksMax.Value)
            .FlagNPDCorrect = chkNPDCorrect.Checked
            .FlagAssistKanik = chkAssistKanik.Checked
            .FlagGYPSymbolInSessionZ = chkGYPSymInSession.Checked
            .FlagGYPSymbolIncludeDiffPr = chkIncludeDiffPr.Checked
            ' Built the same way from six combo items. For example, items 1 and 5 checked give
            ' "У&Г&".
            .strGYPSymbolInSessionZ = ""
            If CcbSymGYPinSession.Properties.Items(0).CheckState = CheckState.Checked Then
                .strGYPSymbolInSessionZ = .strGYPSymbolInSessionZ + "К&"
            End If
            If CcbSymGYPinSession.Properties.Items(1).CheckState = CheckState.Checked Then
                .strGYPSymbolInSessionZ = .strGYPSymbolInSessionZ + "У&"
            End If
            If CcbSymGYPinSession.Properties.Items(2).CheckState = CheckState.Checked Then
                .strGYPSymbolInSessionZ = .strGYPSymbolInSessionZ + "П&"
            End If
            If CcbSymGYPinSession.Properties.Items(3).CheckState = CheckState.Checked Then
                .strGYPSymbolInSessionZ = .strGYPSymbolInSessionZ + "Пд&"
            End If
            If CcbSymGYPinSession.Properties.Items(4).CheckState = CheckState.Checked Then
                .strGYPSymbolInSessionZ = .strGYPSymbolInSessionZ + "Д&"
            End If
            If CcbSymGYPinSession.Properties.Items(5).CheckState = CheckState.Checked Then
                .strGYPSymbolInSessionZ = .strGYPSymbolInSessionZ + "Г&"
            End If

            .FlagPrInSesCorrect = chkPrInSessionCorrect.Checked
            .FlagSessionIntersect = chkIsSessionIntersect.Checked

            .Flag_DiscAltTrue = chkDiscAltTrue.Checked 'Any Дисциплина по выбору

            .Flag_DiscDiscMust = chkDiscMust.Checked 'Any Дисциплина Основы права, Безопасность жизнедеятельности
            .FlagDiscRusHistory = chkRusHistory.Checked 'ДисциплинаИстория
            .Flag_DiscCompTrue = chkDiscCompTrue.Checked

            ' The same checkbox feeds a different field depending on the standard. Below OST 3.5
            ' it sets Flag_BaseDiscCompTrue. From 3.5 up it sets CmptWithoutGIA, and the checked
            ' competence types are stored through GetStrValueIsDBNull.
            If fRup.OST < 3.5 Then  'Any проверка в старых стандартах
                .Flag_BaseDiscCompTrue = chkBaseDiscs.Checked
            Else
                .CmptWithoutGIA = chkBaseDiscs.Checked
                .CmptListForCheck = GetStrValueIsDBNull(chkTypeCmpt.EditValue)
            End If

            .Flag_DiscMinOneCompTrue = chkMinOneCmptTrue.Checked
            .Flag_CmptMinOneDiscTrue = chkMinOneDiscTrue.Checked
            .Flag_DiscFatalCoincidence = chkDublicateName.Checked
            .Flag_DiscKafTrue = chkDiscKafTrue.Checked
            .Flag_DiscPhysCZET = chkPhysZET.Checked
            .DiscPhysCZET = CInt(numPhysZET.Value)
            .Flag_DiscPhysCHours = chkPhysHours.Checked
            .DiscPhysCHours = CInt(numPhysHours.Value)
            .Flag_DiscPhysCHoursPractices = chkPhysHoursPract.Checked
            .DiscPhysCHoursPractices = CInt(numPhysHoursPract.Value)
            .Flag_PhysCHours = chkElectPhysHours.Checked
            .PhysCHours = CInt(numElectPhysHours.Value)
            .FlagIsFacult = chkHasFacult.Checked
            .Flag_CountFacult = chkCountFacult.Checked
            .Flag_KontactPract = chkKontactPract.Checked
            .Flag_KontactGIA = chkKontactGIA.Checked

            ' SPO plans (EduSPO or EduSPO3p) take the practice flag from chkEveryPrCmptTrue; other
            ' plans take it from chkCmptPractices.
            .FlagCmptPractics = If(fRup.EduSPO OrElse fRup.EduSPO3p, chkEveryPrCmptTrue.Checked, chkCmptPractices.Checked)
            .FlagCmptGIA = chkCmptGIA.Checked
            .FlagPKDBVar = chkPKDBVar.Checked
            .Flag_OnlyPKinBaseDisc = chkOnlyOKinBasePart.Checked
            .FlagOPKInVarPart = chkOPKinVarPart.Checked
            .FlagPKOrgInBasePart = chkPKOrgInBasePart.Checked
            .FlagNotPKOInVarPart = chkPKO.Checked
            .FlagNotPKRInBasePart = chkPKR.Checked
            .FlagValidPS = chkValidPS.Checked
            .FlagCmptFatalCoincidence = chkCmptDublicate.Checked

            ' Stored as an integer code: 0 when rbPkOrPsk is selected, 1 otherwise.
            If rbPkOrPsk.Checked Then
                .PKPSKTogether = 0 'проверка вместе
            Else
                .PKPSKTogether = 1 'раздельно
            End If
            .Flag_GExCompDisc = chkGExCmpt.Checked

            ' Stored as an integer code: 0 when RadioButton10 is selected, 1 for the other option.
            If RadioButton10.Checked Then
                .GExCompEqualDisc = 0
            Else
                .GExCompEqualDisc = 1
            End If

            .Flag_ZET_Pereat = chkZETPereatt.Checked
            .ZET_Pereat = CInt(numZETPereatt.Value)
        End With
    End Sub

#End Region


End Class
