' Copies the SPO check settings from the form's check boxes, numeric editors, block tree and
' symbol list into fRup.PlanParamRow, and on load builds the tab set and fills the controls for
' the current plan kind. Both routines share fRup: its plan kind flags choose the tabs and the
' target columns, and its PlanDS receives the hour-multiplicity rows. SaveParamGlSPO depends on
' Load having run first in the SPO branch, because it reads symbol items at positions 6 and 7, and
' Load appends "Дп" and "Гп" in exactly that order. Load clears the tabs, re-adds those for the
' plan kind, then fills the controls from stored parameters or from the FirstPosition routine.
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList
Imports SOLBEFEN

Partial Public Class frmParamGlobalCheck
    Inherits System.Windows.Forms.Form

#Region "Private variables"
#End Region

    ''' <summary>
    ''' Writes every SPO-relevant control into the parameter row and upserts one КратностьЧасов row
    ''' per visible semester. Columns not assigned here, such as the KontRH group for non-ZaochF
    ''' plans, keep whatever the row already held.
    ''' </summary>
    Public Sub SaveParamGlSPO()
        ' Every unqualified member assignment below targets fRup.PlanParamRow, so the row must
        ' exist before this method is called.
        With fRup.PlanParamRow
            .Flag_FillTitle = chkFillTitle.Checked
            .Flag_SrokO = chkSrokO.Checked
            .SrokOYear = numSrokOYear.Value
            .SrokOMonth = numSrokOMonth.Value
            .SrokOWeek = numSrokOWeeks.Value

            .FlagSrokOPWeeks = chkSrokOP_Weeks.Checked
            .SrokOPWeeks = numSrokOP_Weeks.Value

            .FlagSrokEduCycle = chkSrokEduCycle.Checked
            .SrokEduCycleW = numSrokEduCycle.Value

            .FlagSrokEduCycleWithYPr = chkSrokEduCycleWithYPr.Checked

            .FlagYPr = chkYPr.Checked
            .YPrWeeks = numYPr.Value

            .FlagYPrWithPr = chkYPrWithPr.Checked

            .FlagPr = chkPr.Checked
            .PrWeeks = numPr.Value

            .FlagDPr = chkDPr.Checked
            .DPrWeeks = numDPr.Value

            .FlagPAtt = chkPAtt.Checked
            .PAttWeeks = numPAtt.Value

            .FlagPVKR = chkPVKR.Checked
            .PVKRWeeks = numPVKR.Value

            .FlagVKR = chkVKR.Checked
            .VKRWeeks = numVKR.Value

            .FlagKanikItogo = chkKanikItogo.Checked
            .KanikItogoWeeks = numKanikItogo.Value

            .Flag_HinW54 = chkHinW54.Checked
            .HinW54 = numHinW54.Value
            .HinWEx54 = numHinWEx54.Value

            'идиотизм, но, чтобы старые чек-боксы не всплывали (переименовали и поменяли соответственно)
            If fRup.EduSPO3p Or fRup.EduSPO3pp Then
                ' One set of three controls feeds different columns: EduSPO3p or EduSPO3pp plans
                ' use the AudOld columns, and other plans use the HinWAudit columns. Within each
                ' branch, ZaochF or asZaochF chooses the plain Min/Max pair over the InWeek/Sr
                ' pair.
                .Flag_HinWAudit = chkHinWAudit.Checked
                If fRup.ZaochF Or fRup.asZaochF Then
                    .AudOldMin = numHinWAuditMin.Value
                    .AudOldMax = numHinWAuditMax.Value
                Else
                    .AudOldInWeekMin = numHinWAuditMin.Value
                    .AudOldInWeekMax = numHinWAuditMax.Value
                End If
            Else
                .Flag_HinWAuditSr = chkHinWAudit.Checked
                If fRup.ZaochF Or fRup.asZaochF Then
                    .HinWAuditMin = numHinWAuditMin.Value
                    .HinWAuditMax = numHinWAuditMax.Value
                Else
                    .HinWAuditSrMin = numHinWAuditMin.Value
                    .HinWAuditSrMax = numHinWAuditMax.Value
                End If
            End If

            .Flag_AuditAll = chkAudItogo.Checked
            .AuditAllMin = numAudItogoMin.Value
            .AudetAllMax = numAudItogoMax.Value

            .Flag_OOPItog = chkMaxItogo.Checked
            .OOPItog = numMaxItogoMax.Value
            .OOPItogMin = numMaxItogoMin.Value

            ' GetBlockChecked is called once for each top-level node of tlBlocks, in tree order.
            For Each tlNode As TreeListNode In tlBlocks.Nodes
                GetBlockChecked(tlNode)
            Next

            .FlagMinBase = chkPercentAud.Checked
            .MinPercBase = numPercentAud.Value
            .FlagPercentVar = chkPercentVar.Checked
            .PercentVar = numPercentVar.Value
            .FlagPercentEduAndPract = chkPercentEduAndPract.Checked
            .PercentEduAndPract = numPercentEduAndPract.Value
            .FlagPercentPractInProfC = chkPercentPractInProfC.Checked
            .PercentPractInProfC = numPercentPractInProfC.Value

            .FlagPercentGBase = chkPercentMaxBaseG.Checked
            .PercentGBase = numPercentMaxBaseG.Value

            .Flag_CntrlHasHoursItogS = chkCntrlHasHoursItogS.Checked
            .Flag_CntrlHasHoursItogWithMod = chkCntrlHasHoursItogWithMod.Checked
            .Flag_CntrlHasHours = chkCntrlHasHours.Checked

            .KontSemSelect = chkKontSemSelect.Checked

            .Flag_CntrlEx = chkCntrlEx.Checked
            .CntrlExMin = numCntrlExMin.Value
            .CntrlExMax = numCntrlExMax.Value
            .Flag_CntrlExSem = chkCntrlExSem.Checked
            .CntrlExSemMax = numCntrlExSemMax.Value

            .Flag_CntrlZach = chkCntrlZach.Checked
            .CntrlZachMin = numCntrlZachMin.Value
            .CntrlZachMax = numCntrlZachMax.Value
            .Flag_CntrlZachSem = chkCntrlZachSem.Checked
            .CntrlZachSemMax = numCntrlZachSemMax.Value

            .Flag_CntrlKP = chkCntrlKP.Checked
            .FlagKPAll = chkKPAll.Checked
            .KPAllCount = numKPAllCount.Value
            .FlagKPYear = chkKPYear.Checked
            .FlagKPSem = chkKPSem.Checked
            .KPSemCount = numKPSemCount.Value
            .CntrlKPMax = numKPYearMax.Value

            .Flag_CntrlKR = chkCntrlKR.Checked
            .CntrlKRMax = numKRYearMax.Value
            .FlagKRAll = chkKRAll.Checked
            .KRAllCount = numKRAllCount.Value
            .FlagKRYear = chkKRYear.Checked
            .FlagKRSem = chkKRSem.Checked
            .KRSemCount = numKRSemCount.Value

            .FlagCtrlKR_KP = chkCntrlKR_KP.Checked
            .FlagAllKR_KP = chkKR_KPAll.Checked
            .KR_KPAllCount = numKR_KPAllCount.Value
            .FlagKR_KPYear = chkKR_KPYear.Checked
            .FlagKR_KPSem = chkKR_KPSem.Checked
            .KR_KPSemCount = numKR_KPSemCount.Value
            .CntrlKPMax = numKPYearMax.Value

            .Flag_CntrlKonR = chkCntrlKonR.Checked
            .CntrlKRMaxKonR = numCntrlMaxKonR.Value

            .Flag_CntrlExHours = chkCntrlExHours.Checked
            ' Only ZaochF plans write the KontRH settings. asZaochF plans fall outside this test,
            ' unlike in the audit branch above.
            If fRup.ZaochF Then
                .FlagKontRH = chkKontRH.Checked
                .FlagKontRHYear = chkKontRHYear.Checked
                .KontRHYearMax = numKontRHYearMax.Value
                .FlagKontRHObj = chkKontRHObj.Checked
                .KontRHObjMax = numKontRHObjMax.Value
            End If
            ' EduSPO3p plans skip the exam and credit hour ranges, so the stored values stay
            ' unchanged for them.
            If Not fRup.EduSPO3p Then
                .CntrlExHoursMin = numCntrlExHoursMin.Value
                .CntrlExHoursMax = numCntrlExHoursMax.Value

                .Flag_CntrlZachHours = chkCntrlZachHours.Checked
                .CntrlZHoursMin = numCntrlZHoursMin.Value
                .CntrlZHoursMax = numCntrlZHoursMax.Value
            End If

            .Flag_HoursCouple = chkHoursCouple.Checked
            .Flag_HoursKratNed = chkHoursKratNed.Checked
            ' The flag is true only when the VZ radio button is selected, so choosing the Sum
            ' button saves False.
            .Flag_HoursKratNedFirstPos = rbtHoursKratNedVZ.Checked

            Dim rowsKrat() As dsSOLBEFEN.КратностьЧасовRow

            ' Runs over courses 1..CountC and semesters-in-course 1..CountI. Courses hidden by
            ' Settings.HideCourse are skipped, so their existing multiplicity rows are neither
            ' updated nor created.
            For iCour As Integer = 1 To fRup.Plan.CountC
                If fRup.Settings.HideCourse(iCour) Then Continue For
                For iInSem As Integer = 1 To fRup.Plan.CountI
                    ' The absolute semester number is (iCour - 1) * CountI + iInSem. For example,
                    ' with CountI = 2, course 3 and its second semester give (3 - 1) * 2 + 2 = 6.
                    rowsKrat = fRup.PlanDS.КратностьЧасов.
                        Select("КодПлана=" & .КодПлана & " and Семестр=" & (iCour - 1) * fRup.Plan.CountI + iInSem)
                    ' This is an upsert. If the filter matches, only the first matching row gets
                    ' the new WeekTOFact value. If nothing matches, a new row with the same plan
                    ' code and semester is added to PlanDS.
                    If rowsKrat.Length > 0 Then
                        rowsKrat(0).Кратность = fRup.Plan.WeekTOFact(iCour, iInSem)
                    Else
                        Dim rowKrat As dsSOLBEFEN.КратностьЧасовRow
                        rowKrat = fRup.PlanDS.КратностьЧасов.NewКратностьЧасовRow
                        rowKrat.КодПлана = .КодПлана
                        rowKrat.Семестр = (iCour - 1) * fRup.Plan.CountI + iInSem
                        rowKrat.Кратность = fRup.Plan.WeekTOFact(iCour, iInSem)
                        fRup.PlanDS.КратностьЧасов.Rows.Add(rowKrat)
                    End If
                Next
            Next

            .Flag_HoursAudSemTrue = chkHoursAudSemTrue.Checked
            .Flag_HoursSRSSemTrue = chkHoursSRSSemTrue.Checked

            .Flag_HoursAudSemTrueWithKSR = chkHoursKontactSemTrue.Checked

            .Flag_PracticsWeeksCorrrect = chkPracticsWeeksCorrrect.Checked
            .Flag_HolidaysWeeks = chkHolidaysWeeks.Checked
            .HolidaysWeeksMin = numHolidaysWeeksMin.Value
            .HolidaysWeeksMax = numHolidaysWeeksMax.Value
            .Flag_HolidaysWinterWeeks = chkHolidaysWinterWeeks.Checked
            .HolidaysWinterWeeksMin = numHolidaysWinterWeeksMin.Value
            .HolidaysWinterWeeksMax = numHolidaysWinterWeeksMax.Value

            .FlagGYPSymbolInSessionZ = chkGYPSymInSession.Checked
            .FlagGYPSymbolIncludeDiffPr = chkIncludeDiffPr.Checked
            ' Rebuilt from empty on each save. Each checked symbol is appended with a trailing
            ' "&", so checking items 0 and 2 gives "К&П&", and checking none leaves the empty
            ' string. Items 6 and 7 exist only after the SPO branch of Load has appended them.
            .strGYPSymbolInSessionZ = ""
            If CcbSymGYPinSession.Properties.Items.Item(0).CheckState = CheckState.Checked Then .strGYPSymbolInSessionZ += "К&"
            If CcbSymGYPinSession.Properties.Items.Item(1).CheckState = CheckState.Checked Then .strGYPSymbolInSessionZ += "У&"
            If CcbSymGYPinSession.Properties.Items.Item(2).CheckState = CheckState.Checked Then .strGYPSymbolInSessionZ += "П&"
            If CcbSymGYPinSession.Properties.Items.Item(3).CheckState = CheckState.Checked Then .strGYPSymbolInSessionZ += "Пд&"
            If CcbSymGYPinSession.Properties.Items.Item(4).CheckState = CheckState.Checked Then .strGYPSymbolInSessionZ += "Д&"
            If CcbSymGYPinSession.Properties.Items.Item(5).CheckState = CheckState.Checked Then .strGYPSymbolInSessionZ += "Г&"
            If CcbSymGYPinSession.Properties.Items.Item(6).CheckState = CheckState.Checked Then .strGYPSymbolInSessionZ += "Дп&"
            If CcbSymGYPinSession.Properties.Items.Item(7).CheckState = CheckState.Checked Then .strGYPSymbolInSessionZ += "Гп&"

            .FlagPrInSesCorrect = chkPrInSessionCorrect.Checked
            .FlagSessionIntersect = chkIsSessionIntersect.Checked

            .Flag_DiscAltTrue = chkDiscAltTrue.Checked
            .Flag_DiscDiscMust = chkDiscsFromFGOS.Checked
            .FlagDiscsFromFGOSNoInd = chkDiscsFromFGOS_NoInd.Checked

            .FlagIsFacult = chkHasFacult.Checked

            .Flag_CountFacult = chkCountFacult.Checked

            .Flag_DiscFatalCoincidence = chkDublicateName.Checked

            .Flag_DiscKafTrue = chkDiscKafTrue.Checked
            .Flag_DiscCompTrue = chkDiscCompTrue.Checked
            .FlagCmptPractics = chkEveryPrCmptTrue.Checked

            .Flag_DiscMinOneCompTrue = chkMinOneCmptTrue.Checked
            .Flag_CmptMinOneDiscTrue = chkMinOneDiscTrue.Checked
            .FlagCmptFatalCoincidence = chkCmptDublicate.Checked

            .FlagVDProfMod = chkVDProfMod.Checked
            .FlagOneVDOneProfMod = chkOneVDOneProfMod.Checked
            .FlagPKSumProfMod = chkPKSumProfMod.Checked
            .FlagPKProfMod = chkPKProfMod.Checked
        End With
    End Sub

    ''' <summary>
    ''' Enables the week multiplicity grid and both mode radio buttons only while chkHoursKratNed is
    ''' checked, and disables them otherwise.
    ''' </summary>
    Private Sub chkHoursKratNed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHoursKratNed.CheckedChanged
        Me.GridWeekTO.Enabled = Me.chkHoursKratNed.Checked
        Me.rbtHoursKratNedVZ.Enabled = Me.chkHoursKratNed.Checked
        Me.rbtHoursKratNedSum.Enabled = Me.chkHoursKratNed.Checked
    End Sub

    Private Sub frmParamGlobalCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Resets the progress bar each time the form loads.
        ProgressBar1.Value = 0
        With TabControlGlCheck.TabPages
            ' The tab set is rebuilt from scratch. Non-SPO plans get tpGeneralOne and
            ' tpGeneralTwo, SPO plans get the SPO pair, and the five shared tabs are always added
            ' after them. The pair that is not shown is passed to AutoCheck(False, ...) before the
            ' visible pair is added.
            .Clear()
            If Not fRup.EduSPO_NPO Then
                AutoCheck(False, tpGeneralOneSPO)
                AutoCheck(False, tpGeneralTwoSPO)
                .Add(tpGeneralOne)

                .Add(tpGeneralTwo)

            Else
                AutoCheck(False, tpGeneralOne)
                AutoCheck(False, tpGeneralTwo)
                .Add(tpGeneralOneSPO)
                .Add(tpGeneralTwoSPO)

                'и дополняем ... в CcbSymGYPinSession
                CcbSymGYPinSession.Properties.Items.Add(New DevExpress.XtraEditors.Controls.CheckedListBoxItem("Дп"))
                CcbSymGYPinSession.Properties.Items.Add(New DevExpress.XtraEditors.Controls.CheckedListBoxItem("Гп"))
            End If

            .Add(tpControl)
            .Add(tpHours)
            .Add(tpPractAndKanik)
            .Add(tpDisciplines)
            .Add(tpCmpt)
        End With
        If fRup.EduSPO_NPO Then
            ' SPO plans get an extra AutoCheck(False, Nothing) call after the tab set is built.
            AutoCheck(False, Nothing)
        End If


        ' A count above 1 sends the plan to the LoadParam or LoadParamSPO routine for its kind.
        ' Otherwise the matching FirstPosition routine fills the controls.
        If fRup.PlanParamRow.count > 1 Then
            If Not fRup.EduSPO_NPO Then
                LoadParam()
            Else
                LoadParamSPO()
            End If

        Else
            If Not fRup.EduSPO_NPO Then
                FirstPosition()
            Else
                FirstPositionSPO()
            End If

        End If

        ' The competency type list is filled only when OST is at least 3.5, so 3.5 qualifies and 3
        ' does not. A stored CmptListForCheck value is applied to chkTypeCmpt unless it reads "0".
        If fRup.OST >= 3.5 Then
            FillTypeCmpt()
            If GetStrValueIsDBNull(fRup.PlanParamRow("CmptListForCheck")) <> "0" Then
                Me.chkTypeCmpt.SetEditValue(GetStrValueIsDBNull(fRup.PlanParamRow("CmptListForCheck")))
            End If
        End If

        ' The property setup for the plan kind runs after the controls have been filled from the
        ' loading step.
        If Not fRup.EduSPO_NPO Then
            SetProperties()
        Else
            SetPropertiesSPO()
        End If

        'менять лейбл
        If fRup.TypeWorkIndicator <> 0 Then
            ' A nonzero TypeWorkIndicator widens the duplicate-check label to mention indicators
            ' as well as competency wordings.
            chkCmptDublicate.Text = "Проверять наличие дубликатов формулировок компетенций и индикаторов"
        End If

    End Sub

End Class
