' Sets up this form's check options for SPO plans and keeps them consistent while the user edits
' them. SetPropertiesSPO first resets every check box, label and numeric box on all tab pages to
' black through DefaultControlsProperty. It then moves some controls onto tpGeneralOneSPO and
' tpGeneralTwoSPO, marks the checks that apply in MediumBlue, rewrites texts and hides what the
' plan kind in fRup does not use; SetProperties only does the reset. Checks that it both clears
' and hides go into fHiddenCleared, which AutoCheck reads so that ticking all leaves them clear.
' The other handlers enable value fields from their checks and raise each max field when its min
' field goes above it.
Imports MMIS.UPVO_SPO.PlanDataSet
Imports MMIS.UPVO_SPO.PlanDataSetTableAdapters
Imports MMIS.UPVO_SPO.ОКСODataSetTableAdapters
Imports System.Windows.Forms

Partial Public Class frmParamGlobalCheck : Inherits System.Windows.Forms.Form

    ' Checks cleared and hidden by SetPropertiesSPO. AutoCheck does not tick them.
    Private ReadOnly fHiddenCleared As New List(Of CheckBox)


    ''' <summary>
    ''' Each step depends on the plan flags of fRup, so it must run after fRup is set. Controls
    ''' hidden here keep their Checked state, so only those also added to fHiddenCleared are spared
    ''' when the user ticks all.
    ''' </summary>
    Public Sub SetPropertiesSPO()
        ' The reset must come before the colour assignments below, or MediumBlue from an earlier
        ' setup would stay on controls this plan kind does not mark.
        For Each pg As TabPage In TabControlGlCheck.TabPages
            DefaultControlsProperty(pg)
        Next

        ' Setting Parent takes the control out of its old container and shows it on this tab page
        ' instead.
        chkFillTitle.Parent = tpGeneralOneSPO

        grbSrokO.Parent = tpGeneralOneSPO
        chkSrokO.ForeColor = Color.MediumBlue
        numSrokOYear.ForeColor = Color.MediumBlue
        lblSrokOYear.ForeColor = Color.MediumBlue
        lblSrokOAnd.ForeColor = Color.MediumBlue
        numSrokOMonth.ForeColor = Color.MediumBlue
        lblSrokOMonth.ForeColor = Color.MediumBlue
        ' Only plans with EduSPO3p or EduSPO3pp mark these duration and practice fields and get
        ' the reworded weeks check; for other plans they stay black from the reset.
        If fRup.EduSPO3p OrElse fRup.EduSPO3pp Then
            chkSrokOP_Weeks.ForeColor = Color.MediumBlue
            numSrokOP_Weeks.ForeColor = Color.MediumBlue
            lblSrokOP_Weeks.ForeColor = Color.MediumBlue
            chkSrokEduCycle.ForeColor = Color.MediumBlue
            numSrokEduCycle.ForeColor = Color.MediumBlue
            lblSrokEduCycle.ForeColor = Color.MediumBlue

            chkYPr.ForeColor = Color.MediumBlue
            numYPr.ForeColor = Color.MediumBlue
            lblYPr.ForeColor = Color.MediumBlue

            chkDPr.ForeColor = Color.MediumBlue
            numDPr.ForeColor = Color.MediumBlue
            lblDPr.ForeColor = Color.MediumBlue

            chkPAtt.ForeColor = Color.MediumBlue
            numPAtt.ForeColor = Color.MediumBlue
            lblPAtt.ForeColor = Color.MediumBlue

            chkPVKR.ForeColor = Color.MediumBlue
            numPVKR.ForeColor = Color.MediumBlue
            lblPVKR.ForeColor = Color.MediumBlue

            chkVKR.ForeColor = Color.MediumBlue
            numVKR.ForeColor = Color.MediumBlue
            lblVKR.ForeColor = Color.MediumBlue

            chkKanikItogo.ForeColor = Color.MediumBlue
            numKanikItogo.ForeColor = Color.MediumBlue
            lblKanikItogo.ForeColor = Color.MediumBlue

            chkPracticsWeeksCorrrect.Text = "Сверять количество недель на практики и ГИА в графике учебного процесса и листе ""План"""
        End If

        ' These four hours-per-week controls are moved together so the check, its box and its
        ' labels appear on the same page.
        chkHinW54.Parent = tpGeneralTwoSPO
        lblHinWTO.Parent = tpGeneralTwoSPO
        numHinW54.Parent = tpGeneralTwoSPO
        lblHinWEx.Parent = tpGeneralTwoSPO

        lblHinWTO.Visible = Not fRup.EduSPO3p AndAlso Not fRup.asOldSPO ' не в 3+
        lblHinWEx.Visible = Not fRup.EduSPO3p AndAlso Not fRup.asOldSPO

        numHinWEx54.Visible = Not fRup.EduSPO3p AndAlso Not fRup.asOldSPO

        lblHinWEx.Text = "в период пром. атт"
        ' Both boxes get width 55 and take the X of numPercentAud while keeping their own Y, so
        ' they line up in one column with it.
        numHinW54.Width = 55
        numHinWEx54.Width = 55
        numHinW54.Location = New Point(numPercentAud.Location.X, numHinW54.Location.Y)
        numHinWEx54.Location = New Point(numPercentAud.Location.X, numHinWEx54.Location.Y)
        numHinWEx54.Parent = tpGeneralTwoSPO

        chkHinWAudit.Parent = tpGeneralTwoSPO
        lblHinWAuditMin.Parent = tpGeneralTwoSPO
        numHinWAuditMin.Parent = tpGeneralTwoSPO
        lblHinWAuditMax.Parent = tpGeneralTwoSPO
        numHinWAuditMax.Parent = tpGeneralTwoSPO

        ' Fixed Y positions: 48 for the check and 59 for the whole min/max row, so the labels and
        ' boxes sit on one line below it.
        chkHinWAudit.Location = New Point(chkHinWAudit.Location.X, 48)
        lblHinWAuditMin.Location = New Point(lblHinWAuditMin.Location.X, 59)
        numHinWAuditMin.Location = New Point(numHinWAuditMin.Location.X, 59)
        lblHinWAuditMax.Location = New Point(lblHinWAuditMax.Location.X, 59)
        numHinWAuditMax.Location = New Point(numHinWAuditMax.Location.X, 59)
        numHinWAuditMax.Width = 55

        chkHinW54.ForeColor = Color.MediumBlue
        lblHinWTO.ForeColor = Color.MediumBlue
        numHinW54.ForeColor = Color.MediumBlue
        lblHinWEx.ForeColor = Color.MediumBlue
        numHinWEx54.ForeColor = Color.MediumBlue
        chkHinWAudit.ForeColor = Color.MediumBlue
        lblHinWAuditMax.ForeColor = Color.MediumBlue
        numHinWAuditMax.ForeColor = Color.MediumBlue

        ' The wording depends on the plan kind: 3p and 3pp plans name the required load, the
        ' others build the text from fRup.LabelContactR.
        chkHinWAudit.Text = "Объем " + If(fRup.EduSPO3p OrElse fRup.EduSPO3pp, "обязательной нагрузки", "занятий " & fRup.LabelContactR(False, -1)) & " в неделю"
        ' Runs after the line above and overrides its text for the ZaochF or asZaochF forms,
        ' switching the unit from a week to a year.
        If fRup.ZaochF OrElse fRup.asZaochF Then chkHinWAudit.Text = "Объем " & If(fRup.EduSPO3p OrElse fRup.EduSPO3pp, "обязательных занятий", "занятий " & fRup.LabelContactR(False, -1)) + " в год"

        ' For plans that are neither 3p nor 3pp the min box stays black while the totals, cycle
        ' and percentage checks are marked and two of them get new texts.
        If Not fRup.EduSPO3p AndAlso Not fRup.EduSPO3pp Then
            numHinWAuditMin.ForeColor = Color.Black

            chkMaxItogo.Text = "Общий объем программы"

            chkMaxItogo.ForeColor = Color.MediumBlue
            lblMaxItogo.ForeColor = Color.MediumBlue
            numMaxItogoMin.ForeColor = Color.MediumBlue
            numMaxItogoMax.ForeColor = Color.MediumBlue
            chkAudItogo.Text = "Общая обязательная учебная нагрузка"
            gbCycle.ForeColor = Color.MediumBlue
            chkPercentAud.ForeColor = Color.MediumBlue
            numPercentAud.ForeColor = Color.MediumBlue
            lblPercentAud.ForeColor = Color.MediumBlue
            chkPercentVar.ForeColor = Color.MediumBlue
            numPercentVar.ForeColor = Color.MediumBlue
            lblPercentVar.ForeColor = Color.MediumBlue
            chkPercentEduAndPract.ForeColor = Color.MediumBlue
            numPercentEduAndPract.ForeColor = Color.MediumBlue
            lblPercentEduAndPr.ForeColor = Color.MediumBlue
            chkPercentPractInProfC.ForeColor = Color.MediumBlue
            numPercentPractInProfC.ForeColor = Color.MediumBlue
            lblPercentPrProfInC.ForeColor = Color.MediumBlue
        End If

        ' isOOP_SPO is read once and drives all three visibility settings below, so the check, box
        ' and label always show or hide together.
        Dim fIsOOP_SPO As Boolean = fRup.isOOP_SPO
        chkPercentMaxBaseG.ForeColor = Color.MediumBlue
        numPercentMaxBaseG.ForeColor = Color.MediumBlue
        lblPercentMaxBaseG.ForeColor = Color.MediumBlue
        chkPercentMaxBaseG.Visible = fIsOOP_SPO
        numPercentMaxBaseG.Visible = fIsOOP_SPO
        lblPercentMaxBaseG.Visible = fIsOOP_SPO

        ' Only EduSPO3p hides the exam and credit hours limits; an EduSPO3pp plan keeps them
        ' visible.
        If fRup.EduSPO3p Then
            chkCntrlExHours.Visible = False
            lblCntrlExHoursMin.Visible = False
            numCntrlExHoursMin.Visible = False
            lblCntrlExHoursMax.Visible = False
            numCntrlExHoursMax.Visible = False
            chkCntrlZachHours.Visible = False
            lblCntrlZHoursMin.Visible = False
            numCntrlZHoursMin.Visible = False
            lblCntrlZHoursMax.Visible = False
            numCntrlZHoursMax.Visible = False
        End If

        chkCntrlHasHoursItogS.ForeColor = Color.MediumBlue
        chkCntrlEx.ForeColor = Color.MediumBlue
        lblCntrlExMax.ForeColor = Color.MediumBlue
        numCntrlExMax.ForeColor = Color.MediumBlue
        chkCntrlZach.ForeColor = Color.MediumBlue
        lblCntrlZachMax.ForeColor = Color.MediumBlue
        numCntrlZachMax.ForeColor = Color.MediumBlue

        ' не проверяется
        chkHoursKSRForKR.Visible = False
        lblHoursKSRForKRMin.Visible = False
        numHoursKSRForKRMin.Visible = False
        lblHoursKSRForKRMax.Visible = False
        numHoursKSRForKRMax.Visible = False
        chkHoursKSRForKP.Visible = False
        lblHoursKSRForKPMin.Visible = False
        numHoursKSRForKPMin.Visible = False
        lblHoursKSRForKPMax.Visible = False
        numHoursKSRForKPMax.Visible = False

        grbHoursSemTrue.Height = 110
        grbGYPLastAtt.Visible = False

        chkNPDCorrect.Visible = False
        chkAssistKanik.Visible = False
        grbPereatt.Visible = False

        chkPracticsWeeksCorrrect.ForeColor = Color.MediumBlue
        chkHolidaysWeeks.ForeColor = Color.MediumBlue
        lblHolidayWeeksMax.ForeColor = Color.MediumBlue
        numHolidaysWeeksMax.ForeColor = Color.MediumBlue
        chkHolidaysWinterWeeks.ForeColor = Color.MediumBlue
        lblHolidaysWinterWeeksMax.ForeColor = Color.MediumBlue
        numHolidaysWinterWeeksMax.ForeColor = Color.MediumBlue

        ' Both session checks are shown only when asZaochF is set.
        chkPrInSessionCorrect.Visible = fRup.asZaochF
        chkIsSessionIntersect.Visible = fRup.asZaochF


        chkRusHistory.Visible = False
        ' DataTable.Select returns the plan rows whose ТипОбъекта equals ТипыСтрокПлана.Дис_КВ;
        ' the check shows when at least one such row exists. For example, a plan with no such rows
        ' gets a zero-length array and the check is hidden.
        chkDiscAltTrue.Visible = fRup.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & ТипыСтрокПлана.Дис_КВ).Length > 0

        chkKontactPract.Visible = False
        chkKontactGIA.Visible = False

        grbPE.Visible = False

        chkDiscMust.Visible = False

        chkDiscCompTrue.Text = "Проверять формирование компетенций"
        chkDiscCompTrue.ForeColor = Color.MediumBlue

        chkTypeCmpt.Visible = False
        lblCmpt.Visible = False

        chkBaseDiscs.Visible = False

        chkMinOneCmptTrue.ForeColor = Color.MediumBlue

        ' This check is only ever shown here; for other plan kinds its visibility is left as it
        ' was before the call.
        If fRup.EduSPO3p OrElse fRup.EduSPO3pp Then chkEveryPrCmptTrue.Visible = True

        chkCmptGIA.Visible = False
        chkPKDBVar.Visible = False
        grbPKDB.Visible = False
        chkCmptPractices.Visible = False
        chkOnlyOKinBasePart.Visible = False
        chkPKO.Visible = False
        chkGExCmpt.Visible = False
        grbGexCmpt.Visible = False
        chkPKR.Visible = False
        chkOPKinVarPart.Visible = False

        chkPKOrgInBasePart.Visible = False
        btnDefault.Visible = False

        ' For EduSPO_NPO plans the block columns depend on OST. With OST 3 the aud columns show,
        ' captions use the load wording and the header row is 45 high; with OST 4 the aud columns
        ' are hidden and captions use the programme-volume wording.
        If fRup.EduSPO_NPO Then
            colAudMax.Visible = fRup.OST < 4
            colAudMin.Visible = fRup.OST < 4
            ' The max column shows only when TypeViewSvod is 0.
            colЗЕТмакс.Visible = fRup.PlanParamRow.TypeViewSvod = 0
            colЗЕТмин.Caption = If(fRup.OST < 4, "Макс. нагр. (мин)", "Объём ОП (мин)")
            colЗЕТмакс.Caption = If(fRup.OST < 4, "Макс. нагр. (макс)", "Объём ОП (макс)")
            colAudMin.Caption = "Обяз. нагр. (мин)"
            colAudMax.Caption = "Обяз. нагр. (макс)"
            If fRup.OST < 4 Then tlBlocks.ColumnPanelRowHeight = 45
        End If
        ' The weeks box and its labels are hidden when the plan row's weeks value compares equal
        ' to 0; otherwise their visibility is left unchanged.
        If Main.GetValueIsDBNull(fRup.MyPlanRow!СрокОбученияНедель) = 0 Then
            ' если нет данных
            lblSrokOAnd2.Visible = False
            numSrokOWeeks.Visible = False
            lblSrokOWeeks.Visible = False
        End If
        ' IsTypeGYPNull is tested before TypeGYP because AndAlso stops at the first False, and a
        ' typed DataRow throws when a null column is read. The group shows only for asZaochF plans
        ' with TypeGYP equal to 1.
        grbGYPSymbInSession.Visible = fRup.asZaochF AndAlso Not fRup.PlanParamRow.IsTypeGYPNull AndAlso fRup.PlanParamRow.TypeGYP = 1
        GroupBoxKontRH.Visible = fRup.ZaochF
        ' Clearing raises each check's CheckedChanged. Recording the checks in fHiddenCleared
        ' keeps ticking all from setting them again while the group is hidden.
        If fRup.ZaochF = False Then
            chkKontRH.Checked = False
            chkKontRHYear.Checked = False
            chkKontRHObj.Checked = False
            fHiddenCleared.AddRange({chkKontRH, chkKontRHYear, chkKontRHObj})
        End If
        ' Below OST 4 the professional-module checks are cleared, hidden and recorded, in the same
        ' way as the group above.
        If fRup.OST < 4 Then
            chkVDProfMod.Checked = False
            chkOneVDOneProfMod.Checked = False
            chkPKSumProfMod.Checked = False
            chkPKProfMod.Checked = False
            chkVDProfMod.Visible = False
            chkOneVDOneProfMod.Visible = False
            chkPKSumProfMod.Visible = False
            chkPKProfMod.Visible = False
            fHiddenCleared.AddRange({chkVDProfMod, chkOneVDOneProfMod, chkPKSumProfMod, chkPKProfMod})
        Else
            ' With OST 4 or higher the dependent check starts enabled only if chkVDProfMod is
            ' already ticked.
            chkOneVDOneProfMod.Enabled = chkVDProfMod.Checked
        End If

    End Sub

    ''' <summary>
    ''' Resets the colour of check boxes, labels and numeric boxes to black at every depth under
    ''' vCntl. Other control types keep their colours. The recursion reaches controls nested in
    ''' group boxes and panels.
    ''' </summary>
    Private Sub DefaultControlsProperty(vCntl As Control)

        For Each cntl As Control In vCntl.Controls
            If TypeOf cntl Is CheckBox Then DirectCast(cntl, CheckBox).ForeColor = Color.Black
            If TypeOf cntl Is Label Then DirectCast(cntl, Label).ForeColor = Color.Black
            If TypeOf cntl Is NumericUpDown Then DirectCast(cntl, NumericUpDown).ForeColor = Color.Black
            ' Recursing into every child, not just containers, lets controls that hold their own
            ' child controls be reset too.
            If cntl.Controls IsNot Nothing Then
                DefaultControlsProperty(cntl)
            End If
        Next


    End Sub

    ''' <summary>
    ''' The value box can be edited only while its check is ticked.
    ''' </summary>
    Private Sub chkEqZET36_CheckedChanged(sender As Object, e As EventArgs) Handles chkEqZET36.CheckedChanged
        numEqZET36.Enabled = chkEqZET36.Checked
    End Sub

    ''' <summary>
    ''' The max value box follows the check's state.
    ''' </summary>
    Private Sub chkCntrlKonR_CheckedChanged(sender As Object, e As EventArgs) Handles chkCntrlKonR.CheckedChanged
        numCntrlMaxKonR.Enabled = chkCntrlKonR.Checked
    End Sub

    ''' <summary>
    ''' numMinKontact follows this check's state.
    ''' </summary>
    Private Sub chkHinWAuditMin_CheckedChanged(sender As Object, e As EventArgs) Handles chkHinWAuditMin.CheckedChanged
        numMinKontact.Enabled = chkHinWAuditMin.Checked
    End Sub

    ''' <summary>
    ''' Both rounding choices follow the check; their selection is kept while they are disabled.
    ''' </summary>
    Private Sub chkZETisInt_CheckedChanged(sender As Object, e As EventArgs) Handles chkZETisInt.CheckedChanged
        rbtIntCourseZET.Enabled = chkZETisInt.Checked
        rbtIntImestrZET.Enabled = chkZETisInt.Checked
    End Sub

    ''' <summary>
    ''' Keeps NumericUpDown44 at or above NumericUpDown45. For example, with 45 set to 5 and 44 at
    ''' 3, 44 becomes 5; with 45 at 2 and 44 at 3, nothing changes.
    ''' </summary>
    Private Sub NumericUpDown45_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown45.ValueChanged
        If NumericUpDown44.Value < NumericUpDown45.Value Then
            If NumericUpDown44.Minimum > NumericUpDown45.Value Then NumericUpDown44.Minimum = NumericUpDown45.Value
            NumericUpDown44.Value = NumericUpDown45.Value
        End If
    End Sub

    ''' <summary>
    ''' For ZaochF, asZaochF, EduAsp and EduOrd_Int plans the two fields are independent, so the min
    ''' may end up above the max.
    ''' </summary>
    Private Sub numHinWAuditMin_ValueChanged(sender As Object, e As EventArgs) Handles numHinWAuditMin.ValueChanged
        If fRup.ZaochF OrElse fRup.asZaochF OrElse fRup.EduAsp OrElse fRup.EduOrd_Int Then Return
        ' Otherwise the max is raised to the min whenever it falls below, so min 20 and max 18
        ' give max 20.
        If numHinWAuditMax.Value < numHinWAuditMin.Value Then
            If numHinWAuditMax.Minimum > numHinWAuditMin.Value Then numHinWAuditMax.Minimum = numHinWAuditMin.Value
            numHinWAuditMax.Value = numHinWAuditMin.Value
        End If
    End Sub

    ''' <summary>
    ''' Same min/max rule: the max box is raised to match a larger min.
    ''' </summary>
    Private Sub numHinAuditSrMin_ValueChanged(sender As Object, e As EventArgs) Handles numHinAuditSrMin.ValueChanged
        If numHinAuditSrMax.Value < numHinAuditSrMin.Value Then
            If numHinAuditSrMax.Minimum > numHinAuditSrMin.Value Then numHinAuditSrMax.Minimum = numHinAuditSrMin.Value
            numHinAuditSrMax.Value = numHinAuditSrMin.Value
        End If
    End Sub

    ''' <summary>
    ''' Lecture max is raised to the new min when the min goes above it.
    ''' </summary>
    Private Sub numLectMin_ValueChanged(sender As Object, e As EventArgs) Handles numLectMin.ValueChanged
        If numLectMax.Value < numLectMin.Value Then
            If numLectMax.Minimum > numLectMin.Value Then numLectMax.Minimum = numLectMin.Value
            numLectMax.Value = numLectMin.Value
        End If
    End Sub

    ''' <summary>
    ''' The max is kept at or above the min in the same way.
    ''' </summary>
    Private Sub numInterMin_ValueChanged(sender As Object, e As EventArgs) Handles numInterMin.ValueChanged
        If numInterMax.Value < numInterMin.Value Then
            If numInterMax.Minimum > numInterMin.Value Then numInterMax.Minimum = numInterMin.Value
            numInterMax.Value = numInterMin.Value
        End If
    End Sub

    ''' <summary>
    ''' Keeps the exam count max at or above its min.
    ''' </summary>
    Private Sub numCntrlExMin_ValueChanged(sender As Object, e As EventArgs) Handles numCntrlExMin.ValueChanged
        If numCntrlExMax.Value < numCntrlExMin.Value Then
            If numCntrlExMax.Minimum > numCntrlExMin.Value Then numCntrlExMax.Minimum = numCntrlExMin.Value
            numCntrlExMax.Value = numCntrlExMin.Value
        End If
    End Sub

    ''' <summary>
    ''' Keeps the credit count max at or above its min.
    ''' </summary>
    Private Sub numCntrlZachMin_ValueChanged(sender As Object, e As EventArgs) Handles numCntrlZachMin.ValueChanged
        If numCntrlZachMax.Value < numCntrlZachMin.Value Then
            If numCntrlZachMax.Minimum > numCntrlZachMin.Value Then numCntrlZachMax.Minimum = numCntrlZachMin.Value
            numCntrlZachMax.Value = numCntrlZachMin.Value
        End If
    End Sub


    ''' <summary>
    ''' Keeps the exam hours max at or above its min; SetPropertiesSPO hides these boxes for
    ''' EduSPO3p plans.
    ''' </summary>
    Private Sub numCntrlExHoursMin_ValueChanged(sender As Object, e As EventArgs) Handles numCntrlExHoursMin.ValueChanged
        If numCntrlExHoursMax.Value < numCntrlExHoursMin.Value Then
            If numCntrlExHoursMax.Minimum > numCntrlExHoursMin.Value Then numCntrlExHoursMax.Minimum = numCntrlExHoursMin.Value
            numCntrlExHoursMax.Value = numCntrlExHoursMin.Value
        End If

    End Sub

    ''' <summary>
    ''' Keeps the credit hours max at or above its min.
    ''' </summary>
    Private Sub numCntrlZHoursMin_ValueChanged(sender As Object, e As EventArgs) Handles numCntrlZHoursMin.ValueChanged
        If numCntrlZHoursMax.Value < numCntrlZHoursMin.Value Then
            If numCntrlZHoursMax.Minimum > numCntrlZHoursMin.Value Then numCntrlZHoursMax.Minimum = numCntrlZHoursMin.Value
            numCntrlZHoursMax.Value = numCntrlZHoursMin.Value
        End If

    End Sub

    ''' <summary>
    ''' The pair stays ordered even though SetPropertiesSPO hides these boxes.
    ''' </summary>
    Private Sub numHoursKSRForKRMin_ValueChanged(sender As Object, e As EventArgs) Handles numHoursKSRForKRMin.ValueChanged
        If numHoursKSRForKRMax.Value < numHoursKSRForKRMin.Value Then
            If numHoursKSRForKRMax.Minimum > numHoursKSRForKRMin.Value Then numHoursKSRForKRMax.Minimum = numHoursKSRForKRMin.Value
            numHoursKSRForKRMax.Value = numHoursKSRForKRMin.Value
        End If
    End Sub

    ''' <summary>
    ''' Keeps the max at or above the min for the second pair of hidden KSR boxes.
    ''' </summary>
    Private Sub numHoursKSRForKPMin_ValueChanged(sender As Object, e As EventArgs) Handles numHoursKSRForKPMin.ValueChanged
        If numHoursKSRForKPMax.Value < numHoursKSRForKPMin.Value Then
            If numHoursKSRForKPMax.Minimum > numHoursKSRForKPMin.Value Then numHoursKSRForKPMax.Minimum = numHoursKSRForKPMin.Value
            numHoursKSRForKPMax.Value = numHoursKSRForKPMin.Value
        End If
    End Sub

    ''' <summary>
    ''' Keeps the holiday weeks max at or above its min; for example, min 11 with max 10 sets max to
    ''' 11.
    ''' </summary>
    Private Sub numHolidaysWeeksMin_ValueChanged(sender As Object, e As EventArgs) Handles numHolidaysWeeksMin.ValueChanged
        If numHolidaysWeeksMax.Value < numHolidaysWeeksMin.Value Then
            If numHolidaysWeeksMax.Minimum > numHolidaysWeeksMin.Value Then numHolidaysWeeksMax.Minimum = numHolidaysWeeksMin.Value
            numHolidaysWeeksMax.Value = numHolidaysWeeksMin.Value
        End If
    End Sub

    ''' <summary>
    ''' The same rule, written as a block If, for winter holiday weeks.
    ''' </summary>
    Private Sub numHolidaysWinterWeeksMin_ValueChanged(sender As Object, e As EventArgs) Handles numHolidaysWinterWeeksMin.ValueChanged
        If numHolidaysWinterWeeksMax.Value < numHolidaysWinterWeeksMin.Value Then
            If numHolidaysWinterWeeksMax.Minimum > numHolidaysWinterWeeksMin.Value Then
                numHolidaysWinterWeeksMax.Minimum = numHolidaysWinterWeeksMin.Value
            End If
            numHolidaysWinterWeeksMax.Value = numHolidaysWinterWeeksMin.Value
        End If
    End Sub

    ''' <summary>
    ''' Both winter holiday bounds follow the check, so neither can be edited while it is clear.
    ''' </summary>
    Private Sub chkHolidaysWinterWeeks_CheckedChanged(sender As Object, e As EventArgs) Handles chkHolidaysWinterWeeks.CheckedChanged
        If chkHolidaysWinterWeeks.Checked = True Then
            numHolidaysWinterWeeksMax.Enabled = True
            numHolidaysWinterWeeksMin.Enabled = True
        Else
            numHolidaysWinterWeeksMax.Enabled = False
            numHolidaysWinterWeeksMin.Enabled = False
        End If
    End Sub

    Private Sub tpDisciplines_Click(sender As Object, e As EventArgs) Handles tpDisciplines.Click

    End Sub

    ''' <summary>
    ''' The max lecture box is editable only while this check is ticked.
    ''' </summary>
    Private Sub chkLecOP_CheckedChanged(sender As Object, e As EventArgs) Handles chkLecOP.CheckedChanged
        If chkLecOP.Checked = True Then
            numMaxLecOP.Enabled = True
        Else
            numMaxLecOP.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The max seminar box follows this check.
    ''' </summary>
    Private Sub chkSemOP_CheckedChanged(sender As Object, e As EventArgs) Handles chkSemOP.CheckedChanged
        If chkSemOP.Checked = True Then
            numMaxSemOP.Enabled = True
        Else
            numMaxSemOP.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' numMinBase follows this check.
    ''' </summary>
    Private Sub chkMinBase_CheckedChanged(sender As Object, e As EventArgs) Handles chkMinBase.CheckedChanged
        If chkMinBase.Checked = True Then
            numMinBase.Enabled = True
        Else
            numMinBase.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' NumericUpDown38 follows this check.
    ''' </summary>
    Private Sub chkOOPYearNew_CheckedChanged(sender As Object, e As EventArgs) Handles chkOOPYearNew.CheckedChanged
        If chkOOPYearNew.Checked = True Then
            NumericUpDown38.Enabled = True
        Else
            NumericUpDown38.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Ticks every check through AutoCheck(True). An exception stops the walk partway, and checks
    ''' already changed stay changed.
    ''' </summary>
    Private Sub ОтметитьВсеToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ОтметитьВсеToolStripMenuItem.Click
        Try
            AutoCheck(True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears every check and TreeList node through AutoCheck(False), including the recorded hidden
    ''' ones.
    ''' </summary>
    Private Sub СнятьВсеToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles СнятьВсеToolStripMenuItem.Click
        Try
            AutoCheck(False)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Walks the whole control tree from the form, or from pc when given. It sets every CheckBox,
    ''' visible or hidden, except that checks cleared and hidden by SetPropertiesSPO are not ticked,
    ''' and every TreeList node. Each assignment raises CheckedChanged, so
    ''' dependent fields are enabled or disabled along the way. RadioButtons are not CheckBoxes and
    ''' are left as they are.
    ''' </summary>
    Private Sub AutoCheck(check As Boolean, Optional pc As Control = Nothing)
        ' The walk starts at the form's own controls unless a parent control is passed in.
        Dim enm As System.Windows.Forms.Layout.ArrangedElementCollection = Me.Controls
        If pc IsNot Nothing Then enm = pc.Controls
        Dim cnt As Control
        For Each cnt In enm
            ' Clearing applies to every CheckBox; ticking skips those recorded in fHiddenCleared.
            If TypeOf cnt Is CheckBox AndAlso Not (check AndAlso fHiddenCleared.Contains(DirectCast(cnt, CheckBox))) Then
                DirectCast(cnt, CheckBox).Checked = check
            End If
            If TypeOf cnt Is DevExpress.XtraTreeList.TreeList Then
                Dim tl As DevExpress.XtraTreeList.TreeList = DirectCast(cnt, DevExpress.XtraTreeList.TreeList)
                ' tl.Nodes holds only the top-level nodes; AutoCheckTl walks down to the nested
                ' ones.
                For Each tn As DevExpress.XtraTreeList.Nodes.TreeListNode In tl.Nodes
                    AutoCheckTl(check, tn)
                Next
            End If
            ' Every control is visited again as a parent, so the walk goes as deep as the controls
            ' are nested, including into TreeLists and CheckBoxes.
            AutoCheck(check, cnt)
        Next

    End Sub

    ''' <summary>
    ''' Sets the node, then each of its children depth-first, so a whole branch ends in the same
    ''' state.
    ''' </summary>
    Private Sub AutoCheckTl(check As Boolean, tn As DevExpress.XtraTreeList.Nodes.TreeListNode)
        tn.Checked = check
        For Each subTn As DevExpress.XtraTreeList.Nodes.TreeListNode In tn.Nodes
            AutoCheckTl(check, subTn)
        Next
    End Sub

    ''' <summary>
    ''' Both radio buttons follow the check; their selection is kept while they are disabled.
    ''' </summary>
    Private Sub chkPKDBVar_CheckedChanged(sender As Object, e As EventArgs) Handles chkPKDBVar.CheckedChanged
        If chkPKDBVar.Checked = True Then
            rbPkOrPsk.Enabled = True
            rbPkAndPsk.Enabled = True
        Else
            rbPkOrPsk.Enabled = False
            rbPkAndPsk.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' When cleared, chkKontPereatt is unticked before it is disabled, so it cannot stay ticked
    ''' while it cannot be changed.
    ''' </summary>
    Private Sub chkKontB1_CheckedChanged(sender As Object, e As EventArgs) Handles chkKontB1.CheckedChanged
        If chkKontB1.Checked = True Then
            numKontB1PercentMin.Enabled = True
            numKontB1PercentMax.Enabled = True
            chkKontPereatt.Enabled = True
        Else
            numKontB1PercentMin.Enabled = False
            numKontB1PercentMax.Enabled = False
            chkKontPereatt.Checked = False
            chkKontPereatt.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' RadioButton9 and RadioButton10 follow this check.
    ''' </summary>
    Private Sub chkGExCmpt_CheckedChanged(sender As Object, e As EventArgs) Handles chkGExCmpt.CheckedChanged
        If chkGExCmpt.Checked = True Then
            RadioButton9.Enabled = True
            RadioButton10.Enabled = True
        Else
            RadioButton9.Enabled = False
            RadioButton10.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Higher-education plans keep the designer layout of the checks; the controls get their
    ''' default colours, as SetPropertiesSPO does before it highlights the SPO checks.
    ''' </summary>
    Public Sub SetProperties()
        For Each pg As TabPage In TabControlGlCheck.TabPages
            DefaultControlsProperty(pg)
        Next
    End Sub


End Class
