' Fills the plan-check settings form from the plan's parameter row fRup.PlanParamRow. Each column
' is read through Main.GetValueIsDBNull and assigned to a checkbox, radio button or numeric field.
' Which columns feed which controls depends on state held in fRup: the part-time flags ZaochF and
' asZaochF, the standard level OST, EduForm, Title.FormType and Settings.Sokr. A week-multiplicity
' grid row is filled from this plan's КратностьЧасов rows or, when there are none, from the
' schedule data in fRup.GYP. Some steps write defaults back into PlanParamRow, and a closing block
' forces certain controls off, so those steps must stay after the loads they override. LoadParam
' takes no arguments and reads everything from fRup, so fRup must be fully set before it runs.
Partial Public Class frmParamGlobalCheck
    Inherits Form

#Region "Загрузка настроек в форму"
    Private Sub LoadParam()
        ' Every value below comes through Main.GetValueIsDBNull and goes straight into Checked or
        ' Value, so each column must hold something the control property accepts. A numeric
        ' field's Value must also fit between its Minimum and Maximum, which is why the part-time
        ' branch below widens two maxima first.
        Me.chkFillTitle.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_FillTitle"))
        Me.chkSrokO.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_SrokO"))
        Me.numSrokOYear.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("SrokOYear"))
        Me.numSrokOMonth.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("SrokOMonth"))
        Me.numSrokOWeeks.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("SrokOWeek"))
        ' The two radio buttons take opposite values from the one column FlagSrokAccurateToDay, so
        ' exactly one of them ends up checked whatever flag is stored.
        Me.rbtAccurateToDay.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagSrokAccurateToDay"))
        Me.rbtAccurateToWeek.Checked = Not Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagSrokAccurateToDay"))

        Me.chkOOPItog.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_OOPItog"))
        Me.NumericUpDown1.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("OOPItog"))
        Me.chkOOPyear.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_OOPyear"))
        Me.NumericUpDown2.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("OOPyear"))

        Me.chkZETdelta.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_ZETdelta"))
        Me.chkDVVpersent.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DVVpersent"))
        Me.chkDVVpersent1p3.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DVVpersent1p3"))
        Me.NumericUpDown44.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("DVVpersent30Max"))

        Me.NumericUpDown45.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("DVVpersent30Min"))

        Me.chkZETDiscMin.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_ZETDiscMin"))
        Me.NumericUpDown5.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("ZETDiscMin"))
        Me.chkZETDiscMinNotDB.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("ZETDiscMinNotDB"))
        Me.chkZETDiscMinNotRazdel.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("ZETDiscMinNotRazdel"))
        Me.chkDiscZETIsInt.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DiscZETIsInt"))
        ' VB's Or evaluates both reads, and the box is on when either the per-course or the
        ' per-semester integer flag is set.
        Me.chkZETisInt.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DiscZETYearIsInt")) Or Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DiscZETImestrIsInt"))
        Me.rbtIntCourseZET.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DiscZETYearIsInt"))
        Me.rbtIntImestrZET.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DiscZETImestrIsInt"))
        ' When neither flag is stored, a default radio is picked from fRup.CountI, the value that
        ' later splits semester numbers into courses. CountI = 2 checks rbtIntImestrZET, CountI =
        ' 1 checks rbtIntCourseZET, and CountI = 0 leaves both unchecked.
        If Not Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DiscZETYearIsInt")) And Not Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DiscZETImestrIsInt")) Then
            Me.rbtIntImestrZET.Checked = Me.fRup.CountI > 1
            Me.rbtIntCourseZET.Checked = Me.fRup.CountI = 1
        End If
        Me.chkZETExpertTrue.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_ZETExpertTrue"))

        Me.chkMinBase.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagMinBase"))
        Me.numMinBase.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("MinPercBase"))
        Me.chkOOPYearNew.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_OOPYearNew"))
        Me.NumericUpDown38.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("OOPYearNew"))

        Me.chkHinW54.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HinW54"))
        Me.numHinW54.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("HinW54"))
        Me.numHinWEx54.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("HinWEx54"))
        Me.chkHinWAuditMin.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HinWAuditMin"))
        Me.numMinKontact.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("HinWAuditMin"))
        ' Part-time plans (ZaochF or asZaochF) load a reduced set of audit-hour controls: the flag
        ' plus a single numeric field fed from the HinWAuditMax column. The average-hours controls
        ' are not assigned in this branch.
        If Me.fRup.ZaochF OrElse Me.fRup.asZaochF Then
            ' Both maxima are raised to 999 before any Value is written, so stored part-time
            ' values above the designed limits can be shown.
            Me.numHinWAuditMin.Maximum = 999
            Me.numHinAuditSrMin.Maximum = 999
            Me.chkHinWAudit.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HinWAudit"))
            Me.numHinWAuditMin.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("HinWAuditMax"))
        Else
            Me.chkHinWAudit.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HinWAudit"))
            Me.numHinWAuditMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("HinWAuditMax"))
            Me.numHinWAuditMin.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("HinWAuditMin"))
            Me.chkHinWAuditSr.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HinWAuditSr"))
            Me.numHinAuditSrMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("HinWAuditSrMax"))
            Me.numHinAuditSrMin.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("HinWAuditSrMin"))
        End If
        Me.chkLect.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_Lect"))
        Me.numLectMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("LectMax"))
        Me.numLectMin.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("LectMin"))
        Me.chkInter.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_Inter"))
        Me.numInterMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("InterMax"))
        Me.numInterMin.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("InterMin"))

        Me.chkEqZET36.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_EqZET36"))
        ' A stored EqZET36 of zero or below is replaced by 36, so the field does not start at a
        ' non-positive value. For example, a stored 0 shows 36 and a stored 27 shows 27.
        If Main.GetValueIsDBNull(Me.fRup.PlanParamRow("EqZET36")) > 0 Then
            Me.numEqZET36.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("EqZET36"))
        Else
            Me.numEqZET36.Value = 36
        End If

        Me.chkEqZETRange.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_EqZETDis32_38"))

        Me.chkLecOP.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagLecOP"))
        Me.chkSemOP.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagSemOP"))
        Me.numMaxLecOP.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("MaxLecOP"))
        Me.numMaxSemOP.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("MaxSemOP"))

        ' The control-form blocks follow one pattern: a flag column feeds the checkbox and the
        ' matching columns feed the numeric limits. Column names do not always match control
        ' names; for example numKPYearMax reads CntrlKPMax and numCntrlMaxKonR reads
        ' CntrlKRMaxKonR.
        Me.chkKontB1.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_KontB1"))
        Me.chkKontPereatt.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_KontPereatt"))
        Me.numKontB1PercentMin.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("KontB1_PercentMin"))
        Me.numKontB1PercentMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("KontB1_PercentMax"))
        Me.chkCntrlEx.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_CntrlEx"))
        Me.numCntrlExMin.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("CntrlExMin"))
        Me.numCntrlExMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("CntrlExMax"))
        Me.chkCntrlExSem.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_CntrlExSem"))
        Me.numCntrlExSemMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("CntrlExSemMax"))
        Me.chkCntrlZach.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_CntrlZach"))
        Me.numCntrlZachMin.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("CntrlZachMin"))
        Me.numCntrlZachMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("CntrlZachMax"))
        Me.chkCntrlZachSem.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_CntrlZachSem"))
        Me.numCntrlZachSemMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("CntrlZachSemMax"))
        Me.chkCntrlKP.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_CntrlKP"))
        Me.chkKPAll.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagKPAll"))
        Me.numKPAllCount.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("KPAllCount"))

        Me.chkKPYear.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagKPYear"))
        Me.numKPYearMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("CntrlKPMax"))

        Me.chkKPSem.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagKPSem"))
        Me.numKPSemCount.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("KPSemCount"))

        Me.chkCntrlKR.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_CntrlKR"))
        Me.chkKRAll.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagKRAll"))
        Me.numKRAllCount.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("KRAllCount"))

        Me.chkKRYear.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagKRYear"))
        Me.numKRYearMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("CntrlKRMax"))

        Me.chkKRSem.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagKRSem"))
        Me.numKRSemCount.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("KRSemCount"))
        Me.chkCntrlKR_KP.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagCtrlKR_KP"))
        Me.chkKR_KPAll.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagAllKR_KP"))
        Me.numKR_KPAllCount.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("KR_KPAllCount"))

        Me.chkKR_KPYear.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagKR_KPYear"))
        Me.numKR_KPYearMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("CntrlKR_KPMax"))

        Me.chkKR_KPSem.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagKR_KPSem"))
        Me.numKR_KPSemCount.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("KR_KPSemCount"))
        Me.chkCntrlKonR.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_CntrlKonR"))
        Me.numCntrlMaxKonR.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("CntrlKRMaxKonR"))
        Me.chkCntrlExHours.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_CntrlExHours"))
        ' The exam and credit hour controls split the same way as the audit-hour block. Part-time
        ' plans load the two norm-hour fields; other plans load min and max ranges for exams and
        ' credits plus the credit-hours flag. chkCntrlExHours is set above in both cases.
        If Me.fRup.ZaochF OrElse Me.fRup.asZaochF Then
            Me.numNormHoursEx.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("NormHoursEx"))
            Me.numNormHoursZ.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("NormHoursZ"))
        Else
            Me.numCntrlExHoursMin.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("CntrlExHoursMin"))
            Me.numCntrlExHoursMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("CntrlExHoursMax"))
            Me.chkCntrlZachHours.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_CntrlZachHours"))
            Me.numCntrlZHoursMin.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("CntrlZHoursMin"))
            Me.numCntrlZHoursMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("CntrlZHoursMax"))
        End If
        Me.chkCntrlHasHours.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_CntrlHasHours"))

        Me.chkKontSemSelect.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("KontSemSelect"))
        Me.chkCntrlHasHoursItogS.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_CntrlHasHoursItogS"))
        Me.chkCntrlHasHoursItogWithMod.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_CntrlHasHoursItogWithMod"))

        Me.chkHoursCouple.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HoursCouple"))
        Me.chkHoursKratNed.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HoursKratNed"))

        ' This pair also takes opposite values of one column, Flag_HoursKratNedFirstPos, so one of
        ' the two is always checked.
        Me.rbtHoursKratNedVZ.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HoursKratNedFirstPos"))
        Me.rbtHoursKratNedSum.Checked = Not Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HoursKratNedFirstPos"))
        ' Rows for this plan are found with a DataTable.Select filter on КодПлана, built by
        ' concatenating the plan code into the expression.
        Dim dr() As SOLBEFEN.dsSOLBEFEN.КратностьЧасовRow = Me.fRup.PlanDS.КратностьЧасов.Select("КодПлана=" & Me.fRup.PlanParamRow.КодПлана)
        ' With no stored rows, grid row 1 is filled from the schedule: each semester's nW_T goes
        ' to column (Course - 1) * Plan.CountI + Sem. For example, with 2 semesters per course,
        ' course 2 semester 1 lands in column 3.
        If dr.Length = 0 Then
            For Course As Integer = 1 To Me.fRup.Plan.CountC
                For Sem As Integer = 1 To Me.fRup.Plan.CountI
                    Me.FMyGridWeekTOFact.Grid.Cell(1, (Course - 1) * Me.fRup.Plan.CountI + Sem).Text = Me.fRup.GYP(Course)(Sem).nW_T
                Next Sem
            Next Course
        Else
            For Each dR1 As SOLBEFEN.dsSOLBEFEN.КратностьЧасовRow In dr
                ' Rows missing either the semester or the multiplicity are skipped, and their
                ' cells keep whatever text the grid already held.
                If Not dR1.IsСеместрNull And Not dR1.IsКратностьNull Then
                    ' Семестр is treated as a running number across the plan and split into course
                    ' and semester-within-course. With CountI = 2, Семестр 5 gives IntCurs = 4 \ 2
                    ' + 1 = 3 and Ssm = 5 - 4 = 1, so it lands in column (3 - 1) * Plan.CountI +
                    ' 1, which is 5 when Plan.CountI is also 2.
                    Dim IntCurs As Integer = (dR1.Семестр - 1) \ Me.fRup.CountI + 1
                    Dim Ssm As Integer = dR1.Семестр - (IntCurs - 1) * Me.fRup.CountI
                    Me.FMyGridWeekTOFact.Grid.Cell(1, (IntCurs - 1) * Me.fRup.Plan.CountI + Ssm).Text = dR1.Кратность
                End If
            Next
        End If
        ' There are three cases here. asZaochF plans reuse the two KSR checkboxes for
        ' Flag_HoursDPSess and Flag_HoursDPNegftive. Plans that are neither part-time kind load
        ' the KSR flags with their hour ranges. Plans with only ZaochF set leave all of these
        ' controls untouched.
        If Me.fRup.asZaochF Then
            Me.chkHoursKSRForKR.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HoursDPSess"))
            Me.chkHoursKSRForKP.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HoursDPNegftive"))
        ElseIf Not Me.fRup.ZaochF AndAlso Not Me.fRup.asZaochF Then
            Me.chkHoursKSRForKR.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HoursKSRForKR"))
            Me.numHoursKSRForKRMin.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("HoursKSRForKRMin"))
            Me.numHoursKSRForKRMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("HoursKSRForKRMax"))
            Me.chkHoursKSRForKP.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HoursKSRForKP"))
            Me.numHoursKSRForKPMin.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("HoursKSRForKPMin"))
            Me.numHoursKSRForKPMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("HoursKSRForKPMax"))
        End If
        Me.chkHoursAudSemTrue.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HoursAudSemTrue"))
        Me.chkHoursSRSSemTrue.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HoursSRSSemTrue"))
        Me.chkHoursKontactSemTrue.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HoursAudSemTrueWithKSR"))
        Me.chkGYPLastAtt.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_GYPLastAtt"))
        Me.numGYPLastAttMin.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("MinGYPLastAtt"))
        Me.numGYPLastAttMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("MaxGYPLastAtt"))
        Me.chkMaxDayGYPLastAtt.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagMaxDayLastAtt"))

        ' Each of the four list items is checked when its code occurs anywhere in the stored
        ' StrGYPLastAtt string. InStrRev matches substrings, so the order and separators in the
        ' string do not matter.
        If Main.GetStrValueIsDBNull(Me.fRup.PlanParamRow("StrGYPLastAtt")) <> "" Then

            If InStrRev(Main.GetStrValueIsDBNull(Me.fRup.PlanParamRow("StrGYPLastAtt")), "ТО") > 0 Then
                Me.CcbSymGYP.Properties.Items(0).CheckState = CheckState.Checked
            Else
                Me.CcbSymGYP.Properties.Items(0).CheckState = CheckState.Unchecked
            End If

            If InStrRev(Main.GetStrValueIsDBNull(Me.fRup.PlanParamRow("StrGYPLastAtt")), "К") > 0 Then
                Me.CcbSymGYP.Properties.Items(1).CheckState = CheckState.Checked
            Else
                Me.CcbSymGYP.Properties.Items(1).CheckState = CheckState.Unchecked
            End If

            If InStrRev(Main.GetStrValueIsDBNull(Me.fRup.PlanParamRow("StrGYPLastAtt")), "ПА") > 0 Then
                Me.CcbSymGYP.Properties.Items(2).CheckState = CheckState.Checked
            Else
                Me.CcbSymGYP.Properties.Items(2).CheckState = CheckState.Unchecked
            End If

            If InStrRev(Main.GetStrValueIsDBNull(Me.fRup.PlanParamRow("StrGYPLastAtt")), "Э") > 0 Then
                Me.CcbSymGYP.Properties.Items(3).CheckState = CheckState.Checked
            Else
                Me.CcbSymGYP.Properties.Items(3).CheckState = CheckState.Unchecked
            End If
        Else
            ' An empty string is replaced in the row by a default that depends on Title.FormType,
            ' with 2 getting the longer list. The list items are not updated from it during this
            ' call, and the row itself is changed just by loading.
            If Me.fRup.Title.FormType = 2 Then
                Me.fRup.PlanParamRow.StrGYPLastAtt = "ТО&K&Э&"
            Else
                Me.fRup.PlanParamRow.StrGYPLastAtt = "ТО&K&"
            End If
        End If
        Me.chkPracticsWeeksCorrrect.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_PracticsWeeksCorrrect"))
        Me.chkItogoDaysOnCourse.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagItogoDaysOnCourse"))

        Me.chkHolidaysWeeks.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HolidaysWeeks"))
        Me.numHolidaysWeeksMin.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("HolidaysWeeksMin"))
        Me.numHolidaysWeeksMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("HolidaysWeeksMax"))
        Me.chkHolidaysWinterWeeks.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_HolidaysWinterWeeks"))
        Me.numHolidaysWinterWeeksMin.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("HolidaysWinterWeeksMin"))
        Me.numHolidaysWinterWeeksMax.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("HolidaysWinterWeeksMax"))
        ' The NPD check can only start checked for plans with IsNewGYP; for other plans it is
        ' cleared regardless of the stored flag.
        Me.chkNPDCorrect.Checked = (Me.fRup.IsNewGYP AndAlso Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagNPDCorrect")))
        Me.chkAssistKanik.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagAssistKanik"))
        Me.chkGYPSymInSession.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagGYPSymbolInSessionZ"))
        Me.chkIncludeDiffPr.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagGYPSymbolIncludeDiffPr"))
        ' This overrides the value just read into chkGYPSymInSession, clearing it when TypeGYP is
        ' null or 0. OrElse keeps TypeGYP from being read when the column is null, which a typed
        ' row property would reject with an exception.
        If Me.fRup.PlanParamRow.IsTypeGYPNull OrElse Me.fRup.PlanParamRow.TypeGYP = 0 Then
            Me.chkGYPSymInSession.Checked = False
        End If
        ' The session symbols use the same substring test, mapped to items 0 to 5 in list order.
        ' When the stored string is empty, the row receives the default "К" instead and the list
        ' is left as it is.
        If Main.GetStrValueIsDBNull(Me.fRup.PlanParamRow("strGYPSymbolInSessionZ")) <> "" Then
            Me.CcbSymGYPinSession.Properties.Items(0).CheckState = If(InStrRev(Main.GetStrValueIsDBNull(Me.fRup.PlanParamRow("strGYPSymbolInSessionZ")), "К") > 0, CheckState.Checked, CheckState.Unchecked)
            Me.CcbSymGYPinSession.Properties.Items(1).CheckState = If(InStrRev(Main.GetStrValueIsDBNull(Me.fRup.PlanParamRow("strGYPSymbolInSessionZ")), "У") > 0, CheckState.Checked, CheckState.Unchecked)
            Me.CcbSymGYPinSession.Properties.Items(2).CheckState = If(InStrRev(Replace(Main.GetStrValueIsDBNull(Me.fRup.PlanParamRow("strGYPSymbolInSessionZ")), "Пд", ""), "П") > 0, CheckState.Checked, CheckState.Unchecked)
            ' InStrRev finds substrings, so "Пд" is removed before the "П" test on the line
            ' above. A string with only "Пд" therefore checks item 3 alone.
            Me.CcbSymGYPinSession.Properties.Items(3).CheckState = If(InStrRev(Main.GetStrValueIsDBNull(Me.fRup.PlanParamRow("strGYPSymbolInSessionZ")), "Пд") > 0, CheckState.Checked, CheckState.Unchecked)
            Me.CcbSymGYPinSession.Properties.Items(4).CheckState = If(InStrRev(Main.GetStrValueIsDBNull(Me.fRup.PlanParamRow("strGYPSymbolInSessionZ")), "Д") > 0, CheckState.Checked, CheckState.Unchecked)
            Me.CcbSymGYPinSession.Properties.Items(5).CheckState = If(InStrRev(Main.GetStrValueIsDBNull(Me.fRup.PlanParamRow("strGYPSymbolInSessionZ")), "Г") > 0, CheckState.Checked, CheckState.Unchecked)
        Else
            Me.fRup.PlanParamRow.strGYPSymbolInSessionZ = "К"
        End If
        Me.chkPrInSessionCorrect.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagPrInSesCorrect"))
        Me.chkIsSessionIntersect.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagSessionIntersect"))

        Me.chkDiscAltTrue.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DiscAltTrue"))
        Me.chkDiscMust.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DiscDiscMust"))
        Me.chkRusHistory.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagDiscRusHistory"))
        Me.chkDiscCompTrue.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DiscCompTrue"))
        ' Below standard 3.5, chkBaseDiscs shows Flag_BaseDiscCompTrue; from 3.5 up the same
        ' checkbox shows CmptWithoutGIA instead.
        If Me.fRup.OST < 3.5 Then
            Me.chkBaseDiscs.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_BaseDiscCompTrue"))
        Else
            Me.chkBaseDiscs.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("CmptWithoutGIA"))
        End If
        Me.chkMinOneCmptTrue.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DiscMinOneCompTrue"))

        Me.chkMinOneDiscTrue.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_CmptMinOneDiscTrue"))
        Me.chkDublicateName.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DiscFatalCoincidence"))
        Me.chkDiscKafTrue.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DiscKafTrue"))

        ' For OST 3.5 and above, the three Flag_DiscPhys columns are cleared in the row itself
        ' before being read. As a result chkPhysZET and chkPhysHours start unchecked, and the
        ' cleared values stay in PlanParamRow; the third column is not read in this method.
        If Me.fRup.OST >= 3.5 Then
            Me.fRup.PlanParamRow("Flag_DiscPhysCZET") = False
            Me.fRup.PlanParamRow("Flag_DiscPhysCHours") = False
            Me.fRup.PlanParamRow("Flag_DiscJustificationZETLocationForCourses") = False
        End If
        Me.chkPhysZET.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DiscPhysCZET"))
        Me.numPhysZET.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("DiscPhysCZET"))

        Me.chkPhysHours.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DiscPhysCHours"))
        Me.numPhysHours.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("DiscPhysCHours"))

        Me.chkKontactPract.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_KontactPract"))
        Me.chkKontactGIA.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_KontactGIA"))
        Me.chkElectPhysHours.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_PhysCHours"))
        Me.numElectPhysHours.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("PhysCHours"))
        Me.chkPhysHoursPract.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_DiscPhysCHoursPractices"))
        Me.numPhysHoursPract.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("DiscPhysCHoursPractices"))
        Me.chkHasFacult.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagIsFacult"))
        Me.chkCountFacult.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_CountFacult"))
        Me.chkCmptPractices.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagCmptPractics"))
        Me.chkCmptGIA.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagCmptGIA"))
        Me.chkPKDBVar.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagPKDBVar"))

        ''Базовая часть только ОК
        Me.chkOnlyOKinBasePart.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_OnlyPKinBaseDisc"))

        ''Вариативная часть только ОПК (нет ОК)
        Me.chkOPKinVarPart.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagOPKInVarPart"))

        ''В базовой части не бывает ПК организаций 
        Me.chkPKOrgInBasePart.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagPKOrgInBasePart"))

        ''Не бывает ПКО во в вариативной части
        Me.chkPKO.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagNotPKOInVarPart"))

        ''Не бывает ПКР в базовой части
        Me.chkPKR.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagNotPKRInBasePart"))
        Me.chkValidPS.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagValidPS"))

        Me.chkCmptDublicate.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("FlagCmptFatalCoincidence"))
        ''ПК и ПСК обл как отдельные с приставкой ПК/ПСК или обл как одни и те же с приставкой П(К/СК)
        If Main.GetValueIsDBNull(Me.fRup.PlanParamRow("PKPSKTogether")) = 0 Then
            Me.rbPkOrPsk.Checked = True
        Else
            Me.rbPkAndPsk.Checked = True
        End If

        Me.chkGExCmpt.Checked = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_GExCompDisc"))
        ''0-1 оценка/Общий компонент =  2-5 оценки/Компонент диссицпины 
        If Main.GetValueIsDBNull(Me.fRup.PlanParamRow("GExCompEqualDisc")) = 0 Then
            Me.RadioButton10.Checked = True
        Else
            Me.RadioButton9.Checked = True
        End If

        ' These overrides act on controls only, not on the row, and must run after the loads above
        ' or the loaded values would win. EduForm 3 clears the four physical-hours checkboxes here
        ' and chkDiscMust in the next block.
        If Me.fRup.EduForm = 3 Then
            Me.chkPhysZET.Checked = False
            Me.chkPhysHours.Checked = False
            Me.chkPhysHoursPract.Checked = False
            Me.chkElectPhysHours.Checked = False
        End If
        If Me.fRup.EduForm = 3 Then
            Me.chkDiscMust.Checked = False
        End If
        ' For OST 3.5 and above, part-time plans also get chkPhysHoursPract cleared, on top of any
        ' EduForm override.
        If Me.fRup.OST >= 3.5 Then
            If Me.fRup.ZaochF OrElse Me.fRup.asZaochF Then
                Me.chkPhysHoursPract.Checked = False
            End If
        End If

        ' chkZETPereatt shows its stored flag only when Settings.Sokr is set and is cleared
        ' otherwise, while numZETPereatt is loaded in every case.
        Me.chkZETPereatt.Checked = If(Me.fRup.Settings.Sokr, Main.GetValueIsDBNull(Me.fRup.PlanParamRow("Flag_ZET_Pereat")), False)
        Me.numZETPereatt.Value = Main.GetValueIsDBNull(Me.fRup.PlanParamRow("ZET_Pereat"))
        ' OST must equal 3.5 exactly here. Together with Title.FormType 3, this overwrites the
        ' OOPyear value loaded near the top with 75, so the stored OOPyear is not shown for such
        ' plans.
        If Me.fRup.OST = 3.5 AndAlso Me.fRup.Title.FormType = 3 Then
            Me.NumericUpDown2.Value = 75
        End If
    End Sub
#End Region

End Class
