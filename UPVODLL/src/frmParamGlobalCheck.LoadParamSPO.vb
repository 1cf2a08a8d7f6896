' Loads the states of this form's check boxes, numeric editors, radio buttons, block tree, grid
' and symbol list from the plan parameter row fRup.PlanParamRow and related plan data held by
' fRup. Most values pass through GetValueIsDBNull; the session symbol string is read through
' GetStrValueIsDBNull. Flags on fRup (EduSPO3p, EduSPO3pp, ZaochF, asZaochF) decide which columns
' fill some shared editors and whether some controls are loaded at all. The grid's first row is
' filled either from the plan's КратностьЧасов rows or, when the plan has none, from the nW_T
' values of the fRup.GYP schedule. The method also writes to the row once: an empty session symbol
' string is replaced by "К".
Partial Public Class frmParamGlobalCheck
    Inherits Form

    Private Sub LoadParamSPO()
        ' Most lines pair a check box with a Flag column and one or two numeric editors with the
        ' limit columns from the same row. Each control is set from its own column, so columns and
        ' controls can be added or moved independently.
        chkFillTitle.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_FillTitle"))
        chkSrokO.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_SrokO"))
        numSrokOYear.Value = GetValueIsDBNull(fRup.PlanParamRow("SrokOYear"))
        numSrokOMonth.Value = GetValueIsDBNull(fRup.PlanParamRow("SrokOMonth"))
        numSrokOWeeks.Value = GetValueIsDBNull(fRup.PlanParamRow("SrokOWeek"))
        chkSrokOP_Weeks.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagSrokOPWeeks"))
        numSrokOP_Weeks.Value = GetValueIsDBNull(fRup.PlanParamRow("SrokOPWeeks"))
        chkSrokEduCycle.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagSrokEduCycle"))
        numSrokEduCycle.Value = GetValueIsDBNull(fRup.PlanParamRow("SrokEduCycleW"))
        chkSrokEduCycleWithYPr.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagSrokEduCycleWithYPr"))
        chkYPr.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagYPr"))
        numYPr.Value = GetValueIsDBNull(fRup.PlanParamRow("YPrWeeks"))
        chkYPrWithPr.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagYPrWithPr"))
        chkPr.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagPr"))
        numPr.Value = GetValueIsDBNull(fRup.PlanParamRow("PrWeeks"))
        chkDPr.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagDPr"))
        numDPr.Value = GetValueIsDBNull(fRup.PlanParamRow("DPrWeeks"))
        chkPAtt.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagPAtt"))
        numPAtt.Value = GetValueIsDBNull(fRup.PlanParamRow("PAttWeeks"))
        chkPVKR.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagPVKR"))
        numPVKR.Value = GetValueIsDBNull(fRup.PlanParamRow("PVKRWeeks"))
        chkVKR.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagVKR"))
        numVKR.Value = GetValueIsDBNull(fRup.PlanParamRow("VKRWeeks"))
        chkKanikItogo.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagKanikItogo"))
        numKanikItogo.Value = GetValueIsDBNull(fRup.PlanParamRow("KanikItogoWeeks"))
        chkHinW54.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_HinW54"))
        numHinW54.Value = GetValueIsDBNull(fRup.PlanParamRow("HinW54"))
        numHinWEx54.Value = GetValueIsDBNull(fRup.PlanParamRow("HinWEx54"))
        ' For EduSPO3p or EduSPO3pp plans, the audit check box and the min/max editors read
        ' Flag_HinWAudit and the AudOld columns. Other plans read Flag_HinWAuditSr and the
        ' HinWAudit columns. The same three controls show different columns depending on these
        ' flags.
        If fRup.EduSPO3p OrElse fRup.EduSPO3pp Then
            chkHinWAudit.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_HinWAudit"))
            ' Within each branch, ZaochF or asZaochF selects the plain min/max pair, and every
            ' other form of study selects the in-week pair (AudOldInWeek or HinWAuditSr).
            If fRup.ZaochF OrElse fRup.asZaochF Then
                numHinWAuditMin.Value = GetValueIsDBNull(fRup.PlanParamRow("AudOldMin"))
                numHinWAuditMax.Value = GetValueIsDBNull(fRup.PlanParamRow("AudOldMax"))
            Else
                numHinWAuditMin.Value = GetValueIsDBNull(fRup.PlanParamRow("AudOldInWeekMin"))
                numHinWAuditMax.Value = GetValueIsDBNull(fRup.PlanParamRow("AudOldInWeekMax"))
            End If
        Else
            chkHinWAudit.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_HinWAuditSr"))
            If fRup.ZaochF OrElse fRup.asZaochF Then
                numHinWAuditMin.Value = GetValueIsDBNull(fRup.PlanParamRow("HinWAuditMin"))
                numHinWAuditMax.Value = GetValueIsDBNull(fRup.PlanParamRow("HinWAuditMax"))
            Else
                numHinWAuditMin.Value = GetValueIsDBNull(fRup.PlanParamRow("HinWAuditSrMin"))
                numHinWAuditMax.Value = GetValueIsDBNull(fRup.PlanParamRow("HinWAuditSrMax"))
            End If
        End If
        chkAudItogo.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_AuditAll"))
        numAudItogoMin.Value = GetValueIsDBNull(fRup.PlanParamRow("AuditAllMin"))
        numAudItogoMax.Value = GetValueIsDBNull(fRup.PlanParamRow("AudetAllMax"))
        chkMaxItogo.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_OOPItog"))
        numMaxItogoMax.Value = GetValueIsDBNull(fRup.PlanParamRow("OOPItog"))
        numMaxItogoMin.Value = GetValueIsDBNull(fRup.PlanParamRow("OOPItogMin"))

        ' Only the top-level nodes of tlBlocks are enumerated here; each is handed to
        ' SetBlockChecked.
        For Each root As DevExpress.XtraTreeList.Nodes.TreeListNode In tlBlocks.Nodes
            SetBlockChecked(root)
        Next
        chkPercentAud.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagMinBase"))
        numPercentAud.Value = GetValueIsDBNull(fRup.PlanParamRow("MinPercBase"))
        chkPercentVar.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagPercentVar"))
        numPercentVar.Value = GetValueIsDBNull(fRup.PlanParamRow("PercentVar"))
        chkPercentEduAndPract.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagPercentEduAndPract"))
        numPercentEduAndPract.Value = GetValueIsDBNull(fRup.PlanParamRow("PercentEduAndPract"))
        chkPercentPractInProfC.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagPercentPractInProfC"))
        numPercentPractInProfC.Value = GetValueIsDBNull(fRup.PlanParamRow("PercentPractInProfC"))

        chkPercentMaxBaseG.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagPercentGBase"))
        numPercentMaxBaseG.Value = GetValueIsDBNull(fRup.PlanParamRow("PercentGBase"))

        chkCntrlHasHoursItogS.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_CntrlHasHoursItogS"))
        chkCntrlHasHoursItogWithMod.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_CntrlHasHoursItogWithMod"))
        chkCntrlHasHours.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_CntrlHasHours"))
        chkKontSemSelect.Checked = GetValueIsDBNull(fRup.PlanParamRow("KontSemSelect"))
        chkCntrlEx.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_CntrlEx"))
        numCntrlExMin.Value = GetValueIsDBNull(fRup.PlanParamRow("CntrlExMin"))
        numCntrlExMax.Value = GetValueIsDBNull(fRup.PlanParamRow("CntrlExMax"))
        chkCntrlExSem.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_CntrlExSem"))
        numCntrlExSemMax.Value = GetValueIsDBNull(fRup.PlanParamRow("CntrlExSemMax"))
        chkCntrlZach.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_CntrlZach"))
        numCntrlZachMin.Value = GetValueIsDBNull(fRup.PlanParamRow("CntrlZachMin"))
        numCntrlZachMax.Value = GetValueIsDBNull(fRup.PlanParamRow("CntrlZachMax"))
        chkCntrlZachSem.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_CntrlZachSem"))
        numCntrlZachSemMax.Value = GetValueIsDBNull(fRup.PlanParamRow("CntrlZachSemMax"))

        chkCntrlKP.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_CntrlKP"))
        chkKPAll.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagKPAll"))
        numKPAllCount.Value = GetValueIsDBNull(fRup.PlanParamRow("KPAllCount"))
        chkKPYear.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagKPYear"))
        ' The year-maximum editors for KP, KR and KR_KP read the CntrlKPMax, CntrlKRMax and
        ' CntrlKR_KPMax columns, not columns named after the year.
        numKPYearMax.Value = GetValueIsDBNull(fRup.PlanParamRow("CntrlKPMax"))
        chkKPSem.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagKPSem"))
        numKPSemCount.Value = GetValueIsDBNull(fRup.PlanParamRow("KPSemCount"))
        chkCntrlKR.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_CntrlKR"))
        chkKRAll.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagKRAll"))
        numKRAllCount.Value = GetValueIsDBNull(fRup.PlanParamRow("KRAllCount"))
        chkKRYear.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagKRYear"))
        numKRYearMax.Value = GetValueIsDBNull(fRup.PlanParamRow("CntrlKRMax"))
        chkKRSem.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagKRSem"))
        numKRSemCount.Value = GetValueIsDBNull(fRup.PlanParamRow("KRSemCount"))
        chkCntrlKR_KP.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagCtrlKR_KP"))
        chkKR_KPAll.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagAllKR_KP"))
        numKR_KPAllCount.Value = GetValueIsDBNull(fRup.PlanParamRow("KR_KPAllCount"))
        chkKR_KPYear.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagKR_KPYear"))
        numKR_KPYearMax.Value = GetValueIsDBNull(fRup.PlanParamRow("CntrlKR_KPMax"))
        chkKR_KPSem.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagKR_KPSem"))
        numKR_KPSemCount.Value = GetValueIsDBNull(fRup.PlanParamRow("KR_KPSemCount"))
        chkCntrlKonR.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_CntrlKonR"))
        ' The KonR maximum editor reads the CntrlKRMaxKonR column.
        numCntrlMaxKonR.Value = GetValueIsDBNull(fRup.PlanParamRow("CntrlKRMaxKonR"))

        ' The exam-hours check box is loaded for every plan, while its min/max editors further
        ' down are loaded only when EduSPO3p is false.
        chkCntrlExHours.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_CntrlExHours"))

        ' Only ZaochF is tested here, not asZaochF. For any other plan the KontRH controls are not
        ' assigned by this method and keep whatever values they already hold.
        If fRup.ZaochF Then
            chkKontRH.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagKontRH"))
            chkKontRHYear.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagKontRHYear"))
            numKontRHYearMax.Value = GetValueIsDBNull(fRup.PlanParamRow("KontRHYearMax"))
            chkKontRHObj.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagKontRHObj"))
            numKontRHObjMax.Value = GetValueIsDBNull(fRup.PlanParamRow("KontRHObjMax"))
        End If

        ' Only EduSPO3p excludes these editors, so an EduSPO3pp plan still loads them. When they
        ' are skipped, the controls keep their current values.
        If Not fRup.EduSPO3p Then
            numCntrlExHoursMin.Value = GetValueIsDBNull(fRup.PlanParamRow("CntrlExHoursMin"))
            numCntrlExHoursMax.Value = GetValueIsDBNull(fRup.PlanParamRow("CntrlExHoursMax"))
            chkCntrlZachHours.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_CntrlZachHours"))
            numCntrlZHoursMin.Value = GetValueIsDBNull(fRup.PlanParamRow("CntrlZHoursMin"))
            numCntrlZHoursMax.Value = GetValueIsDBNull(fRup.PlanParamRow("CntrlZHoursMax"))
        End If

        chkHoursCouple.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_HoursCouple"))
        chkHoursKratNed.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_HoursKratNed"))
        ' Both radio buttons are derived from the same Flag_HoursKratNedFirstPos value, one direct
        ' and one negated. The two therefore always end up in opposite states.
        rbtHoursKratNedVZ.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_HoursKratNedFirstPos"))
        rbtHoursKratNedSum.Checked = Not GetValueIsDBNull(fRup.PlanParamRow("Flag_HoursKratNedFirstPos"))
        Dim drv() As SOLBEFEN.dsSOLBEFEN.КратностьЧасовRow
        ' The filter string is built by appending the plan's numeric КодПлана to the column name,
        ' which selects only the multiplicity rows of the current plan.
        drv = fRup.PlanDS.КратностьЧасов.Select("КодПлана=" + CStr(fRup.PlanParamRow.КодПлана))
        ' With no stored multiplicity rows, grid row 1 is filled from the schedule. The column for
        ' course c and semester s is (c-1)*CountI+s. For example, with CountI = 2, course 2,
        ' semester 1 goes to column 3.
        If drv.Length = 0 Then
            For Course As Integer = 1 To fRup.Plan.CountC
                For Sem As Integer = 1 To fRup.Plan.CountI
                    ' The cell receives the week value nW_T that fRup.GYP holds for that course
                    ' and semester.
                    Me.FMyGridWeekTOFact.Grid.Cell(1, (Course - 1) * fRup.Plan.CountI + Sem).Text = fRup.GYP(Course)(Sem).nW_T
                Next
            Next
        Else
            For Each dr As SOLBEFEN.dsSOLBEFEN.КратностьЧасовRow In drv
                ' A row is skipped when either its semester or its multiplicity is null, so the
                ' cells for those semesters keep their previous text.
                If Not dr.IsСеместрNull And Not dr.IsКратностьNull Then
                    ' The absolute semester number is split into a course and a semester within
                    ' the course using fRup.CountI. For example, with CountI = 2 and Семестр = 5,
                    ' Course = 4\2+1 = 3 and Semestr = 5-4 = 1.
                    Dim Course As Integer = (dr.Семестр - 1) \ fRup.CountI + 1
                    Dim Semestr As Integer = dr.Семестр - (Course - 1) * fRup.CountI
                    ' The column is rebuilt with fRup.Plan.CountI. In the example above, (3-1)*2+1
                    ' = 5. When fRup.CountI and fRup.Plan.CountI hold the same value, the column
                    ' equals the stored semester number.
                    FMyGridWeekTOFact.Grid.Cell(1, (Course - 1) * fRup.Plan.CountI + Semestr).Text = dr.Кратность
                End If
            Next
        End If

        chkHoursAudSemTrue.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_HoursAudSemTrue"))
        chkHoursSRSSemTrue.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_HoursSRSSemTrue"))
        chkHoursKontactSemTrue.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_HoursAudSemTrueWithKSR"))

        chkPracticsWeeksCorrrect.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_PracticsWeeksCorrrect"))
        chkHolidaysWeeks.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_HolidaysWeeks"))
        numHolidaysWeeksMin.Value = GetValueIsDBNull(fRup.PlanParamRow("HolidaysWeeksMin"))
        numHolidaysWeeksMax.Value = GetValueIsDBNull(fRup.PlanParamRow("HolidaysWeeksMax"))
        chkHolidaysWinterWeeks.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_HolidaysWinterWeeks"))
        numHolidaysWinterWeeksMin.Value = GetValueIsDBNull(fRup.PlanParamRow("HolidaysWinterWeeksMin"))
        numHolidaysWinterWeeksMax.Value = GetValueIsDBNull(fRup.PlanParamRow("HolidaysWinterWeeksMax"))
        ' This check box is set from the row first and may then be overridden by the TypeGYP test
        ' that follows, so the order of these lines matters.
        chkGYPSymInSession.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagGYPSymbolInSessionZ"))
        chkIncludeDiffPr.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagGYPSymbolIncludeDiffPr"))
        ' When TypeGYP is null or 0, the session symbol option is shown unchecked whatever Flag
        ' GYPSymbolInSessionZ holds.
        If fRup.PlanParamRow.IsTypeGYPNull OrElse fRup.PlanParamRow.TypeGYP = 0 Then
            chkGYPSymInSession.Checked = False
        End If
        ' The stored string lists the schedule symbols allowed in a session. Item indexes 0 to 7
        ' are tied to the symbols in this exact order, so reordering the list items breaks the
        ' mapping. Matching is by substring. The two-letter symbols "Пд", "Дп" and "Гп" are removed
        ' before the one-letter symbols they contain are matched.
        If GetStrValueIsDBNull(fRup.PlanParamRow("strGYPSymbolInSessionZ")) <> "" Then
            CcbSymGYPinSession.Properties.Items(0).CheckState = If(InStrRev(GetStrValueIsDBNull(fRup.PlanParamRow("strGYPSymbolInSessionZ")), "К") > 0, CheckState.Checked, CheckState.Unchecked)
            CcbSymGYPinSession.Properties.Items(1).CheckState = If(InStrRev(GetStrValueIsDBNull(fRup.PlanParamRow("strGYPSymbolInSessionZ")), "У") > 0, CheckState.Checked, CheckState.Unchecked)
            ' For example, the string "КПд" checks item 0 and item 3 but leaves item 2 unchecked,
            ' because removing "Пд" leaves "К" with no "П".
            CcbSymGYPinSession.Properties.Items(2).CheckState = If(InStrRev(Replace(GetStrValueIsDBNull(fRup.PlanParamRow("strGYPSymbolInSessionZ")), "Пд", ""), "П") > 0, CheckState.Checked, CheckState.Unchecked)
            CcbSymGYPinSession.Properties.Items(3).CheckState = If(InStrRev(GetStrValueIsDBNull(fRup.PlanParamRow("strGYPSymbolInSessionZ")), "Пд") > 0, CheckState.Checked, CheckState.Unchecked)
            ' For example, "Дп" alone checks item 6 and leaves item 4 unchecked, while "ДДп"
            ' checks both.
            CcbSymGYPinSession.Properties.Items(4).CheckState = If(InStrRev(Replace(GetStrValueIsDBNull(fRup.PlanParamRow("strGYPSymbolInSessionZ")), "Дп", ""), "Д") > 0, CheckState.Checked, CheckState.Unchecked)
            ' This works the same way as the Д case: "Гп" checks only item 7, and a separate "Г"
            ' is needed to check item 5.
            CcbSymGYPinSession.Properties.Items(5).CheckState = If(InStrRev(Replace(GetStrValueIsDBNull(fRup.PlanParamRow("strGYPSymbolInSessionZ")), "Гп", ""), "Г") > 0, CheckState.Checked, CheckState.Unchecked)
            CcbSymGYPinSession.Properties.Items(6).CheckState = If(InStrRev(GetStrValueIsDBNull(fRup.PlanParamRow("strGYPSymbolInSessionZ")), "Дп") > 0, CheckState.Checked, CheckState.Unchecked)
            CcbSymGYPinSession.Properties.Items(7).CheckState = If(InStrRev(GetStrValueIsDBNull(fRup.PlanParamRow("strGYPSymbolInSessionZ")), "Гп") > 0, CheckState.Checked, CheckState.Unchecked)
        Else
            ' When the string is empty, the row itself is set to "К" and none of the eight list
            ' items are touched here. Their check states stay as they were before this method ran.
            fRup.PlanParamRow.strGYPSymbolInSessionZ = "К"
        End If
        ' These remaining flags are independent check boxes with no numeric limits, each set from
        ' its own column of the parameter row.
        chkPrInSessionCorrect.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagPrInSesCorrect"))

        chkIsSessionIntersect.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagSessionIntersect"))
        chkDiscAltTrue.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_DiscAltTrue"))
        ' chkDiscsFromFGOS reads the Flag_DiscDiscMust column, and chkDublicateName below reads
        ' Flag_DiscFatalCoincidence, so these control and column names do not match.
        chkDiscsFromFGOS.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_DiscDiscMust"))
        chkDiscsFromFGOS_NoInd.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagDiscsFromFGOSNoInd"))
        chkHasFacult.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagIsFacult"))
        chkCountFacult.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_CountFacult"))
        chkDublicateName.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_DiscFatalCoincidence"))
        chkDiscKafTrue.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_DiscKafTrue"))
        chkDiscCompTrue.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_DiscCompTrue"))
        chkEveryPrCmptTrue.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagCmptPractics"))
        chkMinOneCmptTrue.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_DiscMinOneCompTrue"))
        chkMinOneDiscTrue.Checked = GetValueIsDBNull(fRup.PlanParamRow("Flag_CmptMinOneDiscTrue"))
        chkCmptDublicate.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagCmptFatalCoincidence"))
        ' The last four check boxes read the VDProfMod, OneVDOneProfMod, PKSumProfMod and
        ' PKProfMod flag columns, and they are the final values loaded by this method.
        chkVDProfMod.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagVDProfMod"))
        chkOneVDOneProfMod.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagOneVDOneProfMod"))
        chkPKSumProfMod.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagPKSumProfMod"))
        chkPKProfMod.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagPKProfMod"))


    End Sub
End Class
