' Fills the global-check parameter form with default settings worked out from the plan held in
' fRup. FirstPosition covers the general case, and FirstPositionSPO is a shorter variant driven by
' the SPO-named flags and the norm tables; both set check boxes, numeric limits, visibility and
' colours. Both mostly write to controls, but FirstPosition also copies week values from
' FMyGridWeekTOFact into fRup.Plan.WeekTOFact and rewrites fRup.PlanParamRow.StrGYPLastAtt.
' FirstPosition runs as a series of override passes: an early block sets a default, later blocks
' keyed on OST, education level or EduForm overwrite it, and the last assignment in source order
' wins. The plan must be loaded before either method is called, because both read fRup and its
' rows throughout.
Partial Public Class frmParamGlobalCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reordering the blocks in this method changes the result, because many controls are assigned
    ''' more than once. For example, chkPhysZET is set True, then cleared, then set True again only
    ''' when OST = 3. chkDVVpersent is checked early and cleared later when OST &gt; 3.5.
    ''' </summary>
    Sub FirstPosition()
        Me.chkFillTitle.Checked = False

        Me.chkSrokO.Checked = True

        Me.chkOOPItog.Checked = True

        ' Picks the study length in years and months and a total in NumericUpDown1 from the
        ' EduForm code, with FormType = 1 choosing the shorter variant. For example, EduForm 2
        ' with FormType 1 gives 4 years and 240. An EduForm not listed here leaves all three
        ' controls at their previous values.
        Select Case fRup.EduForm
            Case 2
                Me.numSrokOYear.Value = IIf(fRup.FormType = 1, 4, 5)
                Me.numSrokOMonth.Value = 0
                Me.NumericUpDown1.Value = 240
            Case 3, 10, 11
                Me.numSrokOYear.Value = 2
                ' A nested IIf picks the month count: FormType 1 gives 0 months; otherwise OST of
                ' 3.5 or more gives 6 and lower OST gives 5.
                Me.numSrokOMonth.Value = IIf(fRup.FormType = 1, 0, IIf(fRup.OST >= 3.5, 6, 5))
                Me.NumericUpDown1.Value = 120
            Case 1
                Me.numSrokOYear.Value = IIf(fRup.FormType = 1, 5, 6)
                Me.numSrokOMonth.Value = 0
                Me.NumericUpDown1.Value = 300
            Case 7
                Me.numSrokOYear.Value = 3
                Me.numSrokOMonth.Value = IIf(fRup.FormType = 1, 0, 6)
                Me.NumericUpDown1.Value = 180
        End Select
        Me.numSrokOWeeks.Value = 0
        ' For asAspFGT2022 plans this block replaces the EduForm-based duration: the stored year
        ' count is used when it is positive, plus one extra year when OchF is false.
        If fRup.asAspFGT2022 Then
            If Not fRup.MyPlanRow.ООПRowByООП_Планы Is Nothing Then
                If Main.GetValueIsDBNull(fRup.MyPlanRow.ООПRowByООП_Планы.Item("СрокЛет")) > 0 Then
                    Me.numSrokOYear.Value = Main.GetValueIsDBNull(fRup.MyPlanRow.ООПRowByООП_Планы.Item("СрокЛет")) + If(fRup.OchF, 0, 1)
                End If
            End If
            Me.numSrokOMonth.Value = 0
            ' The total is rederived as 60 per year, so 3 years gives 180. This also applies when
            ' the stored year count was not positive and the EduForm value was kept.
            Me.NumericUpDown1.Value = Me.numSrokOYear.Value * 60
        End If

        Me.Label46.Visible = fRup.IsNewGYP
        Me.rbtAccurateToDay.Visible = fRup.IsNewGYP
        Me.rbtAccurateToWeek.Visible = fRup.IsNewGYP
        Me.rbtAccurateToDay.Enabled = fRup.IsNewGYP
        Me.rbtAccurateToWeek.Enabled = fRup.IsNewGYP
        Me.rbtAccurateToDay.Checked = True

        ' Without the new schedule mode the day/week radio buttons are hidden, so the group box is
        ' shrunk to 36 pixels to leave no empty area.
        If Not fRup.IsNewGYP Then Me.grbSrokO.Height = 36

        If fRup.FormType = 1 And Not bIndPlan Then
            Me.chkOOPyear.Checked = True
            Me.NumericUpDown2.Value = 60
        Else
            Me.chkOOPyear.Checked = True
            Me.NumericUpDown2.Value = 75
        End If
        ' asAspFGT2022 plans switch off the yearly-volume check even though both branches above
        ' turned it on.
        If fRup.asAspFGT2022 Then Me.chkOOPyear.Checked = False

        Me.chkZETdelta.Checked = True

        Me.chkDiscZETIsInt.Checked = True

        Me.chkDVVpersent.Checked = True
        Me.chkDVVpersent30.Checked = True
        Me.NumericUpDown44.Value = 100
        Me.NumericUpDown45.Value = 30

        Me.chkZETDiscMin.Checked = False
        Me.NumericUpDown5.Value = 2

        Me.chkZETisInt.Checked = False
        ' Exactly one radio button is chosen by term count: more than one term per course selects
        ' the per-term option, one term selects the per-course option, and a count below 1 selects
        ' neither here.
        Me.rbtIntImestrZET.Checked = fRup.CountI > 1
        Me.rbtIntCourseZET.Checked = fRup.CountI = 1

        Me.chkZETExpertTrue.Checked = False

        ' Above OST 3.5 the percent check starts off and its related labels are recoloured black.
        ' The colour choice of these controls appears to mark which checks are active by default,
        ' as MediumBlue is used further down when chkPKDBVar is enabled.
        If fRup.OST > 3.5 Then
            Me.chkDVVpersent.Checked = False
            Me.chkDVVpersent.ForeColor = System.Drawing.Color.Black
            Me.chkDVVpersent1p3.ForeColor = System.Drawing.Color.Black
            Me.chkDVVpersent30.ForeColor = System.Drawing.Color.Black
            Me.Label42.ForeColor = System.Drawing.Color.Black
            Me.Label45.ForeColor = System.Drawing.Color.Black
            Me.Label44.ForeColor = System.Drawing.Color.Black
            If fRup.EduOrd_Int Then
                Me.chkMinBase.Checked = True
                Me.numMinBase.Value = 90
            End If
        End If

        Me.chkHinW54.Checked = True
        Me.numHinW54.Value = fRup.Norms.HInWeek
        Me.numHinWEx54.Value = fRup.Norms.HInWeek

        ' The auditorium-hours check is on only when the plan is neither EduAsp nor EduOrd_Int and
        ' OST is below 3.5.
        Me.chkHinWAudit.Checked = IIf((Not fRup.EduAsp) And (Not fRup.EduOrd_Int) And fRup.OST < 3.5, True, False)
        ' Three branches set the hour limits. A zaoch-type plan sets totals (Maximum raised to 999
        ' so values such as 200 fit). An EduAsp or EduOrd_Int plan sets lower totals and turns off
        ' many checks. Anything else sets weekly maxima scaled by FormType and EduMag.
        If (fRup.ZaochF OrElse fRup.asZaochF) AndAlso Not (fRup.EduAsp Or fRup.EduOrd_Int) Then
            Me.numHinWAuditMin.Maximum = 999
            ' TypeHours = 0 uses the full multiplier and any other value a reduced one, truncated
            ' by Int. Here that is 4*50 = 200 against 3*50 = 150.
            Me.numHinWAuditMin.Value = IIf(Main.GetValueIsDBNull(fRup.PlanParamRow.Item("TypeHours")) = 0, 4 * 50, Int(3 * 50))
            Me.chkHinWAuditMin.Checked = False
            Me.numMinKontact.Maximum = 999
            Me.numMinKontact.Value = IIf(Main.GetValueIsDBNull(fRup.PlanParamRow.Item("TypeHours")) = 0, 4 * 40, Int(3 * 40))
        ElseIf fRup.EduAsp Or fRup.EduOrd_Int Then
            Me.numHinWAuditMin.Maximum = 999
            Me.numHinWAuditMin.Value = IIf(Main.GetValueIsDBNull(fRup.PlanParamRow.Item("TypeHours")) = 0, 2 * 50, Int(1.5 * 50))
            Me.numMinKontact.Maximum = 999
            Me.numMinKontact.Value = IIf(Main.GetValueIsDBNull(fRup.PlanParamRow.Item("TypeHours")) = 0, 2 * 30, Int(1.5 * 30))
            Me.chkDVVpersent.Checked = False
            Me.chkZETDiscMin.Checked = False
            Me.NumericUpDown5.Value = 1
            Me.chkHinW54.Checked = False
            Me.chkHinWAudit.Checked = False
            Me.chkHinWAuditMin.Checked = False
            Me.chkHinWAuditSr.Checked = False
            Me.chkLect.Checked = False
        Else
            If (fRup.Title.FormType <> 3) Then
                If fRup.EduMag Then
                    ' A weekly cap of 3 times the week count for TypeHours = 0, otherwise 2.25
                    ' times truncated: 3*7 = 21 against Int(15.75) = 15.
                    Me.numHinWAuditMax.Value = IIf(Main.GetValueIsDBNull(fRup.PlanParamRow.Item("TypeHours")) = 0, 3 * 7, Int(2.25 * 7))
                    Me.numHinAuditSrMax.Value = IIf(Main.GetValueIsDBNull(fRup.PlanParamRow.Item("TypeHours")) = 0, 3 * 7, Int(2.25 * 7))
                Else
                    Me.numHinWAuditMax.Value = IIf(Main.GetValueIsDBNull(fRup.PlanParamRow.Item("TypeHours")) = 0, 3 * 9, Int(2.25 * 9))
                    Me.numHinAuditSrMax.Value = IIf(Main.GetValueIsDBNull(fRup.PlanParamRow.Item("TypeHours")) = 0, 3 * 9, Int(2.25 * 9))
                End If
            Else
                Me.numHinWAuditMax.Value = IIf(Main.GetValueIsDBNull(fRup.PlanParamRow.Item("TypeHours")) = 0, 2 * 8, Int(1.5 * 8))
                Me.numHinAuditSrMax.Value = IIf(Main.GetValueIsDBNull(fRup.PlanParamRow.Item("TypeHours")) = 0, 2 * 8, Int(1.5 * 8))
            End If
        End If

        ' For plans that are not zaoch-type, EduAsp or EduOrd_Int, the minimum auditorium limits
        ' are reset to 0, which overwrites nothing set above since only the zaoch branch filled
        ' numHinWAuditMin.
        If (Not fRup.ZaochF AndAlso Not fRup.asZaochF) And Not fRup.EduAsp And Not fRup.EduOrd_Int Then
            Me.numHinAuditSrMin.Value = 0 : Me.numHinWAuditMin.Value = 0
        End If

        ' With Title.FormType = 2 the average-auditorium check and its limits and labels are
        ' hidden and unchecked, so they cannot be left on while invisible.
        If fRup.Title.FormType = 2 Then
            Me.chkHinWAuditSr.Checked = False
            Me.chkHinWAuditSr.Visible = False
            Me.numHinAuditSrMin.Visible = False : Me.numHinAuditSrMax.Visible = False
            Me.Label10.Visible = False : Me.Label11.Visible = False
        End If

        Me.chkLect.Checked = Not fRup.EduAsp And Not fRup.EduOrd_Int
        If fRup.EduMag Then
            Me.numLectMax.Value = 30
        Else
            If fRup.EduOrd_Int Then
                Me.numLectMax.Value = 10
            Else
                Me.numLectMax.Value = 40
            End If
        End If
        Me.numLectMin.Value = 0

        Me.chkInter.Checked = False
        Me.numInterMax.Value = 100
        Me.numInterMin.Value = 20

        Me.chkEqZET36.Checked = True
        Me.chkEqZETRange.Checked = True

        Me.chkLecOP.Checked = False : Me.chkSemOP.Checked = False
        Me.numMaxLecOP.Value = 100 : Me.numMaxSemOP.Value = 100

        Me.chkKontB1.Checked = False
        Me.chkKontPereatt.Checked = False
        ' Only EduForm 1, 3 and 2 get lower bounds for the first-block share (50, 30 and 20
        ' percent); other forms keep the current values.
        If fRup.EduForm = 1 Then
            Me.numKontB1PercentMin.Value = 50
            Me.numKontB1PercentMax.Value = 100
        ElseIf fRup.EduForm = 3 Then
            Me.numKontB1PercentMin.Value = 30
            Me.numKontB1PercentMax.Value = 100
        ElseIf fRup.EduForm = 2 Then
            Me.numKontB1PercentMin.Value = 20
            Me.numKontB1PercentMax.Value = 100
        End If

        Me.chkCntrlEx.Checked = IIf(fRup.OST < 3.5, True, False)
        Me.numCntrlExMin.Value = 0 : Me.numCntrlExMax.Value = 10
        Me.chkCntrlExSem.Checked = False : Me.numCntrlExSemMax.Value = 5

        Me.chkCntrlZach.Checked = IIf(fRup.OST < 3.5, True, False)
        Me.numCntrlZachMin.Value = 0 : Me.numCntrlZachMax.Value = 12
        Me.chkCntrlZachSem.Checked = False : Me.numCntrlZachSemMax.Value = 6

        Me.chkCntrlKR.Checked = False
        Me.chkKRAll.Checked = False
        Me.numKRAllCount.Value = 0
        Me.chkKRYear.Checked = False
        Me.numKRYearMax.Value = 0
        Me.chkKRSem.Checked = False
        Me.numKRSemCount.Value = 0

        Me.chkCntrlKP.Checked = False
        Me.chkKPAll.Checked = False
        Me.numKPAllCount.Value = 0
        Me.chkKPYear.Checked = False
        Me.numKPYearMax.Value = 0
        Me.chkKPSem.Checked = False
        Me.numKPSemCount.Value = 0

        Me.chkCntrlKR_KP.Checked = False
        Me.chkKR_KPAll.Checked = False
        Me.numKR_KPAllCount.Value = 0
        Me.chkKR_KPYear.Checked = False
        Me.numKR_KPYearMax.Value = 0
        Me.chkKR_KPSem.Checked = False
        Me.numKR_KPSemCount.Value = 0

        Me.chkCntrlKonR.Checked = False
        Me.numCntrlMaxKonR.Value = 0
        Me.chkCntrlExHours.Checked = False
        Me.chkCntrlZachHours.Checked = False
        ' Exam hour bounds follow the TypeHours scaling: 27 to 63 for TypeHours = 0, otherwise
        ' Int(20.25) = 20 to Int(47.25) = 47.
        Me.numCntrlExHoursMin.Value = IIf(Main.GetValueIsDBNull(fRup.PlanParamRow.Item("TypeHours")) = 0, 3 * 9, Int(2.25 * 9))
        Me.numCntrlExHoursMax.Value = IIf(Main.GetValueIsDBNull(fRup.PlanParamRow.Item("TypeHours")) = 0, 7 * 9, Int(5.25 * 9))
        Me.numCntrlZHoursMin.Value = 0 : Me.numCntrlZHoursMax.Value = 0
        ' Per-control norm hours: 9 and 4 for TypeHours = 0, otherwise 0.75 of each truncated,
        ' giving 6 and 3.
        Me.numNormHoursEx.Value = IIf(Main.GetValueIsDBNull(fRup.PlanParamRow.Item("TypeHours")) = 0, 9, Int(0.75 * 9))
        Me.numNormHoursZ.Value = IIf(Main.GetValueIsDBNull(fRup.PlanParamRow.Item("TypeHours")) = 0, 4, Int(0.75 * 4))

        Me.chkCntrlHasHours.Checked = False
        Me.chkCntrlHasHoursItogS.Checked = Not fRup.asAspFGT2022
        Me.chkCntrlHasHoursItogWithMod.Checked = False
        Me.chkKontSemSelect.Checked = False

        Me.chkHoursCouple.Checked = False
        Me.chkHoursKratNed.Checked = False

        ' Copies row 1 of FMyGridWeekTOFact into fRup.Plan.WeekTOFact, so this changes plan data,
        ' not only the form. The grid column for a course and term is (course-1)*CountI+term. With
        ' CountI = 2, course 2 term 1 reads column 3.
        For curkurs As Integer = 1 To fRup.Plan.CountC
            For curim As Integer = 1 To fRup.Plan.CountI
                fRup.Plan.WeekTOFact(curkurs, curim) = FMyGridWeekTOFact.Grid.Cell(1, (curkurs - 1) * fRup.Plan.CountI + curim).SingleValue
            Next
        Next

        Me.chkHoursKSRForKR.Checked = False
        Me.numHoursKSRForKRMin.Value = 0 : Me.numHoursKSRForKRMax.Value = 10
        Me.chkHoursKSRForKP.Checked = False
        Me.numHoursKSRForKPMin.Value = 0 : Me.numHoursKSRForKPMax.Value = 10

        Me.chkHoursAudSemTrue.Checked = False
        Me.chkHoursSRSSemTrue.Checked = False

        Me.chkGYPLastAtt.Checked = False
        Me.chkMaxDayGYPLastAtt.Checked = False
        ' The first three symbol items are always checked; the fourth is usable and checked only
        ' when Title.FormType = 2.
        Me.CcbSymGYP.Properties.Items(0).CheckState = CheckState.Checked
        Me.CcbSymGYP.Properties.Items(1).CheckState = CheckState.Checked
        Me.CcbSymGYP.Properties.Items(2).CheckState = CheckState.Checked
        If fRup.Title.FormType = 2 Then
            Me.CcbSymGYP.Properties.Items(3).Enabled = True
            Me.CcbSymGYP.Properties.Items(3).CheckState = CheckState.Checked
            ' The stored symbol string is rewritten to match the checked items: the FormType 2
            ' string carries one more &-terminated token than the other, just as item 3 is checked
            ' only in this branch.
            fRup.PlanParamRow.StrGYPLastAtt = "ТО&K&ПА&Э&"
        Else
            Me.CcbSymGYP.Properties.Items(3).Enabled = False
            Me.CcbSymGYP.Properties.Items(3).CheckState = CheckState.Unchecked
            fRup.PlanParamRow.StrGYPLastAtt = "ТО&K&ПА&"
        End If


        Me.chkPracticsWeeksCorrrect.Checked = True

        Me.chkItogoDaysOnCourse.Checked = (fRup.EduVPO AndAlso fRup.TypeViewGYPPivot = 1)

        Me.chkHolidaysWeeks.Checked = True
        Me.numHolidaysWeeksMin.Value = If(fRup.EduVPO, 7, 6)
        Me.numHolidaysWeeksMax.Value = If(fRup.EduVPO, 10, If(fRup.asAspFGT2022, 8, 52))

        Me.chkHolidaysWinterWeeks.Checked = False
        Me.numHolidaysWinterWeeksMin.Value = 2
        Me.numHolidaysWinterWeeksMax.Value = If(fRup.asAspFGT2022, 8, 10)


        Me.chkGYPSymInSession.Checked = False
        Me.chkPrInSessionCorrect.Checked = False
        Me.chkPrInSessionCorrect.Checked = False

        Me.chkDiscAltTrue.Checked = Not bIndPlan

        Me.chkDiscMust.Checked = True
        ' History is checked only for EduBak or EduSpec plans with OST exactly 3.75. Otherwise it
        ' is switched off.
        If Not (fRup.EduBak = True Or fRup.EduSpec = True) OrElse fRup.OST <> 3.75 Then
            'нет истории
            Me.chkRusHistory.Checked = False
        Else
            ' The academic-year text must start with a four-digit year, as Int reads its first
            ' four characters. When that year is 2023 or later, the separate history check is
            ' turned on.
            If Not fRup.MyPlanRow Is Nothing AndAlso Not fRup.MyPlanRow.IsУчебныйГодNull AndAlso
                    Not fRup.MyPlanRow.УчебныйГод.Trim = "" AndAlso
                    Int(fRup.MyPlanRow.УчебныйГод.Substring(0, 4)) >= 2023 Then
                chkRusHistory.Checked = True
                ' Removes the history fragment from the mandatory-disciplines caption so it is not
                ' listed twice. After the first removal, later calls find nothing to replace.
                chkDiscMust.Text = Replace(chkDiscMust.Text, " История,", "")
            End If
        End If

        Me.chkDiscCompTrue.Checked = Not fRup.asAspFGT2022
        Me.chkBaseDiscs.Checked = False
        Me.chkDublicateName.Checked = Not fRup.asAspFGT2022
        Me.chkDiscKafTrue.Checked = False

        ' These physical-education defaults are cleared again a few lines below and restored only
        ' in the OST = 3 block.
        Me.chkPhysZET.Checked = True : Me.numPhysZET.Value = 2
        Me.chkPhysHours.Checked = True : Me.numPhysHours.Value = 400
        If fRup.EduBak Or fRup.EduMag Or fRup.EduSpec = True Then
            Me.chkKontactPract.Checked = True
            Me.chkKontactGIA.Checked = True
        Else
            Me.chkKontactPract.Checked = False
            Me.chkKontactGIA.Checked = False
        End If
        Me.chkPhysHoursPract.Checked = ((fRup.EduBak Or fRup.EduSpec) And Not fRup.ZaochF And Not fRup.asZaochF)
        If fRup.Title.FormType <> 3 Then
            Me.numPhysHoursPract.Value = If(fRup.OST >= 3.5, 328, 360)
        Else
            Me.numPhysHoursPract.Value = 10
        End If
        Me.chkPhysZET.Checked = False
        Me.chkPhysHours.Checked = False
        If fRup.EduForm = 3 And fRup.OST < 3.5 Then
            Me.chkPhysHoursPract.Checked = False
            Me.chkElectPhysHours.Checked = False
        End If
        ' For this special code the auditorium range is forced to 24–36 and the physical-education
        ' checks are turned off. Spaces are stripped before comparing. Because And binds tighter
        ' than Or, the EduForm <> 3 condition applies only to the second code.
        If Replace(fRup.Title.SpecCode, " ", "") = "030900" Or
                Replace(fRup.Title.SpecCode, " ", "") = "030900.62" And fRup.EduForm <> 3 Then
            Me.chkDiscMust.Checked = True
            Me.numHinWAuditMin.Value = 24
            Me.numHinWAuditMax.Value = 36
            Me.numInterMin.Value = 20
            Me.chkPhysHoursPract.Checked = False
            Me.chkElectPhysHours.Checked = False
        End If
        If fRup.EduMag Or fRup.EduOrd_Int Then
            Me.chkDiscMust.Checked = False
        End If

        ' With shortened-plan settings only the value is set to 60, leaving the check as it was;
        ' otherwise the check is switched off.
        If fRup.Settings.Sokr Then
            Me.numZETPereatt.Value = 60
        Else
            Me.chkZETPereatt.Checked = False
        End If

        ' For FormType other than 1 the yearly check gets a different caption and a 75 limit,
        ' overriding the 60 chosen earlier for FormType 1 plans.
        If fRup.Title.FormType <> 1 Then
            Me.chkOOPyear.Text = "Трудоемкость ООП за учебный год не более"
            Me.NumericUpDown2.Value = 75
        End If

        ' OST = 3 plans get their own fixed profile: several checks forced on or off and the
        ' holiday and physical-education limits reset, overriding the values set above.
        If fRup.OST = 3 Then
            Me.chkZETDiscMin.Checked = True 'Обязательно
            Me.chkInter.Checked = True
            Me.chkDVVpersent1p3.Checked = True
            Me.chkDVVpersent30.Checked = False

            Me.chkHinWAuditSr.Checked = False  'Detail
            Me.chkEqZETRange.Checked = True
            Me.numEqZET36.Value = 36
            Me.chkEqZET36.Checked = True
            Me.numHolidaysWeeksMin.Value = 7
            Me.numHolidaysWeeksMax.Value = 10
            Me.chkHolidaysWinterWeeks.Checked = True
            Me.numHolidaysWinterWeeksMin.Value = 2
            Me.numHolidaysWinterWeeksMax.Value = 10

            Me.chkBaseDiscs.Checked = False
            Me.chkCntrlHasHoursItogS.Checked = False   'Detail
            Me.chkCntrlHasHoursItogWithMod.Checked = False  'Detail

            Me.chkPhysZET.Checked = True 'Detail
            Me.chkPhysHours.Checked = True 'Detail
            Me.numPhysZET.Value = 2
            Me.numPhysHours.Value = 400
        End If
        'если заоч сессия, то стоит галочка-итого  часы консультаций должно составлять >=10 % от объема всей дисциплины
        If fRup.asZaochF Then Me.chkHoursKSRForKP.Checked = True
        '=======================================================================================
        'ПОЛНЫЙ СРОК ОБУЧЕНИЯ 1 ГОД 8 МЕСЯЦЕВ
        If fRup.EduForm = 12 Then
            Me.NumericUpDown1.Value = 132
            Me.NumericUpDown2.Value = If(bIndPlan, 75, 66)
            Me.numSrokOYear.Value = 2
            Me.numLectMax.Value = 10
            Me.numHolidaysWeeksMin.Value = 8
            Me.chkAssistKanik.Checked = True
        End If
        '=======================================================================================
        Me.chkCmptPractices.Checked = False
        If fRup.OST = 3 Or fRup.EduDPO Or fRup.EduInt Then
            Me.chkCmptPractices.Visible = False
        End If
        ' Plans at OST 3.5 or below with FormType 1 leave the new yearly check off. Otherwise
        ' qualifying education levels get a limit of 60 for FormType 1 and 48 for other form
        ' types.
        If (fRup.OST <= 3.5) And (fRup.FormType = 1) Then
            Me.chkOOPYearNew.Checked = False
        ElseIf ((fRup.EduBak = True) Or (fRup.EduSpec = True) Or (fRup.EduMag = True) Or ((fRup.EduOrd_Int = True) And (fRup.OST = 3.75))) Then
            If fRup.FormType = 1 Then
                Me.NumericUpDown38.Value = 60
            Else
                Me.NumericUpDown38.Value = 48
            End If
        End If

        If fRup.OST > 3.5 Then
            Me.chkDVVpersent.Checked = False
            Me.chkLect.Checked = False
            ' The yearly limit is changed only when the shortened flag is present in the row: 80
            ' for shortened plans, else 60 for asAspFGT2022 and 70 otherwise.
            If Not fRup.MyPlanRow.IsСокращённоеNull Then
                If (fRup.MyPlanRow.Сокращённое = True) Then
                    Me.NumericUpDown2.Value = 80
                Else
                    Me.NumericUpDown2.Value = If(fRup.asAspFGT2022, 60, 70)
                End If
            End If
        End If
        Me.chkGExCmpt.Checked = False

        Me.RadioButton10.Checked = True
        Me.chkHasFacult.Checked = True
        Me.chkCountFacult.Checked = False
        If fRup.OST > 3.5 AndAlso Not fRup.asAspFGT2022 Then Me.chkMinBase.Checked = True

        ' These levels get competence checks switched off and recoloured black; the blocks below
        ' can turn chkPKDBVar back on.
        If fRup.EduAsp Or fRup.EduAssist Or fRup.EduDPO Or fRup.EduOrd_Int Then
            Me.chkCmptGIA.Checked = False
            Me.chkCmptGIA.ForeColor = System.Drawing.Color.Black
            Me.chkPKDBVar.Checked = False
            Me.chkPKDBVar.ForeColor = System.Drawing.Color.Black
        End If
        If (fRup.EduAsp = True) And (fRup.OST = 3.5) Then
            Me.chkPKDBVar.Checked = True
            Me.chkPKDBVar.ForeColor = System.Drawing.Color.MediumBlue
        End If
        ' Practice and PK checks are shown only at OST exactly 3.5, where they are also checked
        ' along with rbPkOrPsk. chkOnlyOKinBasePart is shown only for bachelor, master and
        ' specialist plans.
        If (fRup.OST <> 3.5) Then
            Me.chkCmptPractices.Checked = False
            Me.chkCmptPractices.Visible = False
            Me.chkPKDBVar.Checked = False
            Me.chkPKDBVar.Visible = False
        ElseIf (fRup.OST = 3.5) Then
            Me.chkCmptPractices.Checked = True
            Me.chkCmptPractices.Visible = True
            Me.chkPKDBVar.Checked = True
            Me.chkPKDBVar.Visible = True
            Me.rbPkOrPsk.Checked = True
            If ((fRup.EduBak = True) Or (fRup.EduMag = True) Or (fRup.EduSpec = True)) Then
                Me.chkOnlyOKinBasePart.Checked = True
                Me.chkOnlyOKinBasePart.Visible = True
            Else
                Me.chkOnlyOKinBasePart.Checked = False
                Me.chkOnlyOKinBasePart.Visible = False
            End If
        End If
        ' From OST 3.5 up, base disciplines are checked and the practice physical-education hours
        ' check is turned off, overriding earlier assignments.
        If fRup.OST >= 3.5 Then
            Me.chkBaseDiscs.Checked = True
            Me.chkCmptGIA.Checked = Not fRup.asAspFGT2022
            Me.chkPhysHoursPract.Checked = False
            Me.chkPhysHoursPract.ForeColor = System.Drawing.Color.Black
        End If

        Me.chkValidPS.Checked = False
        Me.chkCmptDublicate.Checked = False
        ' The elective physical-education check ends up on for EduBak or EduSpec plans regardless
        ' of the earlier clears, as this assignment comes last.
        Me.chkElectPhysHours.Checked = fRup.EduBak Or fRup.EduSpec
        Me.numElectPhysHours.Value = 328

        ' The re-attestation check is shown only for shortened or individual settings; its checked
        ' state was cleared earlier.
        Me.chkKontPereatt.Visible = fRup.Settings.Sokr Or fRup.Settings.Indiv

        If fRup.EduOrd_Int AndAlso fRup.OST = 3.75 Then
            Me.chkOOPYearNew.Checked = True
            Me.chkMinOneCmptTrue.Checked = True
        End If

    End Sub

    Sub FirstPositionSPO()
        ' AutoCheck runs before the assignments below, so any of these controls it changes are
        ' then overwritten by the values set here.
        Me.AutoCheck(False, Nothing)

        ' p marks the EduSPO3p and EduSPO3pp plans. Many checks below are on only for them, and
        ' some only for them when OchF is also set; the percentage checks take the opposite value.
        Dim p As Boolean = (fRup.EduSPO3p OrElse fRup.EduSPO3pp)

        Me.chkSrokO.Checked = True
        Me.chkSrokOP_Weeks.Checked = p AndAlso fRup.OchF
        Me.chkSrokEduCycle.Checked = p AndAlso fRup.OchF

        Me.chkYPr.Checked = p
        Me.chkYPrWithPr.Checked = p
        Me.chkDPr.Checked = p
        Me.chkPAtt.Checked = p AndAlso fRup.OchF
        Me.chkPVKR.Checked = p
        Me.chkVKR.Checked = p
        Me.chkKanikItogo.Checked = p AndAlso fRup.OchF

        Me.chkHinW54.Checked = True
        Me.numHinW54.Value = fRup.Norms.HInWeek
        Me.numHinWEx54.Value = fRup.Norms.HInWeekEx

        Me.chkHinWAudit.Checked = True
        ' Zaoch-type plans get whole-plan totals and others per-week values. OST above 3.5 reads
        ' the contact norms, otherwise the auditorium norms.
        If fRup.ZaochF Or fRup.asZaochF Then
            Me.numHinWAuditMin.Value = If(fRup.OST > 3.5, fRup.Norms.MinKontAll, fRup.Norms.MinAudAll)
            Me.numHinWAuditMax.Value = If(fRup.OST > 3.5, fRup.Norms.MaxKontAll, fRup.Norms.MaxAudAll)
        Else
            Me.numHinWAuditMin.Value = If(fRup.OST > 3.5, fRup.Norms.MinKontInWeek, fRup.Norms.MinAudInWeek)
            Me.numHinWAuditMax.Value = If(fRup.OST > 3.5, fRup.Norms.MaxKontInWeek, fRup.Norms.MaxAudInWeek)
        End If

        Me.chkAudItogo.Checked = fRup.OchF
        Me.chkMaxItogo.Checked = True

        Me.chkPercentAud.Checked = Not p
        Me.chkPercentVar.Checked = Not p
        Me.chkPercentEduAndPract.Checked = Not p
        Me.chkPercentPractInProfC.Checked = Not p

        Me.chkPercentMaxBaseG.Checked = fRup.isOOP_SPO

        Me.chkCntrlHasHoursItogS.Checked = True
        Me.chkCntrlEx.Checked = True
        Me.chkCntrlZach.Checked = True

        Me.numCntrlExMax.Value = 8
        Me.numCntrlExSemMax.Value = 4
        Me.numCntrlZachMax.Value = 10
        Me.numCntrlZachSemMax.Value = 5

        Me.chkPracticsWeeksCorrrect.Checked = True

        Me.chkItogoDaysOnCourse.Checked = False

        Me.chkHolidaysWeeks.Checked = True
        Me.chkHolidaysWinterWeeks.Checked = True
        Me.numHolidaysWeeksMin.Value = 8
        Me.numHolidaysWeeksMax.Value = 11

        Me.chkGYPSymInSession.Checked = False
        Me.chkPrInSessionCorrect.Checked = False
        Me.chkRusHistory.Checked = False

        ' Alternative-discipline checking is on only when at least one plan row has object type 5.
        Me.chkDiscAltTrue.Checked = (fRup.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & 5).Length > 0)
        Me.chkDiscCompTrue.Checked = True
        Me.chkMinOneCmptTrue.Checked = True

    End Sub

End Class
