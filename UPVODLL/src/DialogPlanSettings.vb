' Implements a modal settings dialog that edits one plan's parameters, held in the PlanParamRow of
' a CRUP object, plus a few values in its Settings object. The constructor and the Load handler
' choose which tabs and groups are visible for the plan's education kind and OST value, then copy
' stored values into the controls. OK_Button_Click checks the elective-discipline options and
' compares each control with its stored value before writing it back. Each difference is recorded
' in a public isChange flag, which can be read after the dialog returns OK. Several combo-box
' handlers update fields or rows as soon as the selection changes.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors

Public Class DialogPlanSettings
    ''' <summary>
    ''' Plan whose parameter row and settings are read on Load and written on OK; it is supplied
    ''' once through the constructor.
    ''' </summary>
    Private fRup As CRUP
    ''' <summary>
    ''' Tracks the block-name combo's current index through its SelectedIndexChanged handler; on OK
    ''' it is compared with Settings.TypeNameVB to decide whether that setting changed.
    ''' </summary>
    Dim iTypeNameVB As Integer = 0
    Dim iTypeIndexVB As Integer = 0
    ''' <summary>
    ''' Change flags: each is set on OK when a control's value differs from the stored one, and most
    ''' are combined with OrElse so a flag that is already True stays True.
    ''' </summary>
    Public isChangeEqualsDV As Boolean = False
    Public isChangeEqualsCtrl As Boolean = False
    Public isChangeEqualsVZ As Boolean = False
    Public isChangeEqualsOther As Boolean = False
    Public isChangeDifPrInSes As Boolean = False
    Public isPrKafFromPlan As Boolean = False
    Public isChangeVisibleDatePr As Boolean = False
    Public isChangeGYPSymbols As Boolean = False
    Public isChangeCmptDVB As Boolean = False
    Public isChangeAbbrEx As Boolean = False
    Public isChangeHinDayRezerv As Boolean = False
    Public isChangeFlagCmpt As Boolean = False
    Public isChangeTypeNameVB As Boolean = False
    Public isChangeTypeIndexVB As Boolean = False
    Public isChangeTypeViewIndex As Boolean = False
    Public isChangeSortIndex As Boolean = False

    Public isChangedYPrWithTO As Boolean = False
    Public isChangeDiffHinZET As Boolean = False
    Public isChangeTypeOST As Boolean = False
    Public isChangePeriodAttr As Boolean = False
    Public isChangeCollapseDVB As Boolean = False
    Public isChangeHinWAsOldSPO As Boolean = False
    Public isChangeMarkingCxcFK As Boolean = False
    Public isChangeSPOPAttMode As Boolean = False
    Public isChangeFooterSettings As Boolean = False

    ''' <summary>
    ''' Takes the plan and rearranges the layout before any values are loaded, because the Load
    ''' handler only toggles visibility and reads data.
    ''' </summary>
    Public Sub New(ByVal vRUP As CRUP)

        ' Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()

        ' Добавьте код инициализации проекта после вызова InitializeComponent().
        fRup = vRUP
        ' DPO plans move the control-work group into the load group's place and show the field for
        ' the learners' name.
        If fRup.EduDPO = True Then
            GroupBoxKontR.Location = GroupBoxNagr.Location
            grbNameStud.Visible = True

        End If
        ' OO plans keep only the "other" tab, hide the OST, period-name and postgraduate groups,
        ' and shrink the tab control and the form to fit.
        If fRup.EduOO = True Then
            TabControlPlanSetting.TabPages.Clear()
            TabControlPlanSetting.TabPages.AddRange({tpOther})
            chkCmptParentFromChild.Visible = False
            GroupBoxOST.Visible = False
            GroupBoxPeriodName.Visible = False
            GroupBoxEduTypeAsp.Visible = False
            GroupBoxIndex.Location = chkCmptParentFromChild.Location
            TabControlPlanSetting.Height = 120
            Me.Height = 190
        End If
    End Sub

    ''' <summary>
    ''' Layout that depends on plan data is set first, then each control is filled from PlanParamRow
    ''' or Settings, column by column.
    ''' </summary>
    Private Sub DialogPlanSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If fRup.OST < 3.5 Then
            Label9.Visible = False
            Label10.Visible = False
            cmbBlockName.Visible = False
            cmbBlockIndex.Visible = False
            GroupBoxGIA.Visible = False
        End If

        chkHinW54OldSPO.Visible = fRup.EduSPO_NPO AndAlso fRup.OST > 3.5
        chkSPOPAttMode.Visible = fRup.EduSPO3pp
        grFooterSettings.Visible = fRup.EduSPO3pp
        chkPractInPr.Visible = fRup.EduSPO_NPO
        chkNotIncludePhizk.Visible = fRup.EduVPO
        chkRedactEduType.Visible = Not fRup.EduAsp
        GroupBoxEduTypeAsp.Visible = fRup.EduAsp
        gbEduPartCaption.Visible = fRup.EduAsp

        ' And binds tighter than Or, so the reserve group is hidden for any OchF plan, or for a
        ' ZaochF plan whose CountS is 0.
        If fRup.OchF Or fRup.ZaochF And fRup.CountS = 0 Then
            GroupBoxReserve.Visible = False
        End If

        If (fRup.ZaochF OrElse fRup.asZaochF) Then
            chkKontRInSvod.Text = "отображать обязательную и необязательную контактную работу"
            If fRup.CountS > 0 Then
                GroupBoxPeriodName.Visible = False
            End If
        End If
        If (fRup.asAspFGT2022 AndAlso fRup.HasTracks) Then
            rbtSUOS.Text = "Самостоятельно установленные требования (СУТ)"
        End If
        chkOnlyGinGYP.Enabled = Not fRup.DetailGiA
        With fRup.PlanParamRow
            chkYPrWithTO.Enabled = fRup.EduSPO3p3pp
            chkYPrWithTO.Checked = (Not .IsYPrWithTONull) AndAlso .YPrWithTO

            ' A stored True is shown unchecked when the plan is not EduSPO3p3pp, which matches the
            ' box being disabled on the line above.
            If chkYPrWithTO.Checked Then If Not fRup.EduSPO3p3pp Then chkYPrWithTO.Checked = False

            rbtEqual.Checked = .IsEqualsDV
            rbtNotEqual.Checked = Not .IsEqualsDV

            chkNotEqualVZ.Checked = .IsNotEqualsVZ
            chkNotEqualCtrl.Checked = .IsNotEqualsCtrl
            ' Checking this box fires its CheckedChanged handler, which also checks VZ and Ctrl.
            ' For example, IsEqualsDV False with VZ and Ctrl both False shows "any difference"
            ' plus both specific boxes checked.
            chkNotEqualAny.Checked = .IsNotEqualsOther Or (Not .IsEqualsDV And Not .IsNotEqualsVZ And Not .IsNotEqualsCtrl)

            chkElectDiscInBasePart.Checked = GetValueIsDBNull(fRup.PlanParamRow("ElectDiscInBasePart"))
            chkDVBInDVB.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagDVBinDVB"))

            chkCollapseBlkInOtherTab.Checked = GetValueIsDBNull(fRup.PlanParamRow("CollapseBlkInOtherTab"))

            chkNotIncludePhizk.Checked = GetValueIsDBNull(fRup.PlanParamRow("IsNotIncludePhizk"))
            chkNotIncludeFacult.Checked = GetValueIsDBNull(fRup.PlanParamRow("IsNotIncludeFacult"))
            chkDiffPrInSes.Checked = GetValueIsDBNull(fRup.PlanParamRow("DifPrInSes"))
            chkPractInPr.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagPractInPrH"))
            chkImportKafFromPlan.Checked = GetValueIsDBNull(fRup.PlanParamRow("PrKafFromPlan"))
            chkShowDatePract.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagVisibleDatePr"))
            chkOnlyGinGYP.Checked = GetValueIsDBNull(fRup.PlanParamRow("OnlyGinGYP"))

            chkNoCmptInHeadDVB.Checked = GetValueIsDBNull(fRup.PlanParamRow("NoCmptInHeadDVB"))

            ' Setting SelectedIndex fires cmbBlockName_SelectedIndexChanged, which also updates
            ' iTypeNameVB.
            cmbBlockName.SelectedIndex = GetValueIsDBNull(fRup.PlanParamRow("TypeNameVB"))
            iTypeNameVB = GetValueIsDBNull(fRup.PlanParamRow("TypeNameVB"))
            cmbBlockIndex.SelectedIndex = GetValueIsDBNull(fRup.PlanParamRow("TypeIndexDV"))
            iTypeIndexVB = GetValueIsDBNull(fRup.PlanParamRow("TypeIndexDV"))

            ' Stored modes 1 to 4 map to the four radio buttons; any other stored value selects
            ' the first button, so saving turns it into 1.
            Select Case GetValueIsDBNull(fRup.PlanParamRow("SesReserveMode"))
                Case 1
                    rbtKontactHAndCtrlH.Checked = True
                Case 2
                    rbtKontactH.Checked = True
                Case 3
                    rbtAudH.Checked = True
                Case 4
                    rbtOnlyAudHAndCtrlH.Checked = True
                Case Else
                    rbtKontactHAndCtrlH.Checked = True
            End Select
            rbtFGOS.Text = fRup.OSTName(0)
            rbtSUOS.Text = fRup.OSTName(1)
            ' Only 0 and 1 are matched here; OK writes 1 when SUOS is checked and 0 otherwise.
            Select Case GetValueIsDBNull(fRup.PlanParamRow("TypeOST"))
                Case 0
                    rbtFGOS.Checked = True
                Case 1
                    rbtSUOS.Checked = True
            End Select
            ' A value that reads as 0 is shown as a default: 8 hours for SPO/NPO plans and 9 for
            ' all others.
            SetValueNumericUpDown(NumericUpDownDay, If(GetValueIsDBNull(fRup.PlanParamRow("HoursInDayForRezervZ")) = 0, _
                                    If(fRup.EduSPO_NPO, 8, 9), fRup.PlanParamRow("HoursInDayForRezervZ")))
            chkCmptParentFromChild.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagCmptParentByChilds"))
            ' The columns store "hide" flags, so the "show" checkboxes use the inverse; OK inverts
            ' them again on save.
            chkKontRSumInSvod.Checked = Not GetValueIsDBNull(fRup.PlanParamRow("FlagHideKontRSumInSvod"))
            chkKontRInSvod.Checked = Not GetValueIsDBNull(fRup.PlanParamRow("FlagHideKontRInSvod"))
            ' 0 means index with zero and 1 means without zero; every other value selects the
            ' editable option, and OK saves it as 2.
            Select Case GetValueIsDBNull(fRup.PlanParamRow("TypeViewIndex"))
                Case 0 : rbtIndexWithZero.Checked = True
                Case 1 : rbtIndexWithoutZero.Checked = True
                Case Else : rbtIndexRedact.Checked = True
            End Select
            ' This fires cmbEduTypeAsp_SelectedIndexChanged, which writes the index and item text
            ' straight into the plan rows. Those rows are therefore updated during Load and are
            ' not restored on Cancel.
            cmbEduTypeAsp.SelectedIndex = GetValueIsDBNull(fRup.PlanParamRow("TypeNameEduType"))
            txtEduPartCaption.Text = If(.IsaspEduPartCaptionNull, "План образовательной деятельности", .aspEduPartCaption)

            chkNotAutoSortIndex.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagNotAutoSortIndex"))
            chkIsDifferentHinZET.Checked = GetValueIsDBNull(fRup.PlanParamRow("IsDifferentHinZET"))
            txtPeriodName.Text = If(.IsPeriodNameNull, "Семестр", .PeriodName)
            txtPeriodAbbr.Text = If(.IsPeriodAbbrNull, "Сем.", .PeriodAbbr)
            chkShowHideProgramm.Checked = GetValueIsDBNull(fRup.PlanParamRow("FlagShowProgrammInTitle"))
            chkHinW54OldSPO.Checked = fRup.asOldSPO
            If fRup.EduDPO Then
                txtNameStud.Text = If(GetStrValueIsDBNull(fRup.PlanParamRow("NameStud")) <> "", .NameStud, "Обучающихся")
            End If
            ' For plans that are not Asp, TypeNameEduType 1 means the edu-type name is edited by
            ' hand. OK writes 1 or 0 back and clears EduTypeName.
            If Not fRup.EduAsp Then chkRedactEduType.Checked = GetValueIsDBNull(fRup.PlanParamRow("TypeNameEduType")) = 1
            If fRup.EduSPO3pp Then
                chkSPOPAttMode.Checked = GetValueIsDBNull(fRup.PlanParamRow("spoPAttMode")) = 1
                chkWithoutPAtt.Checked = fRup.Settings.spoTotalWithoutPAtt
                chkWithoutOP.Checked = fRup.Settings.spoTotalWithoutOP
            End If
        End With

        chkUseNotCalcInNagr.Checked = GetValueIsDBNull(fRup.PlanParamRow("UseOptionNotCalcInNagr"))
        chkUseNotCalcInNagr.Visible = Not OfflineDB
        chkMarkingCxcFK.Checked = fRup.Settings.MarkingCxcFK
        chkNotIncludeDistH.Checked = GetValueIsDBNull(fRup.PlanParamRow("flagNotIncludeDistHinRezervZ"))
    End Sub

    ''' <summary>
    ''' If "not equal" is chosen with none of the three difference boxes checked, a warning is shown
    ''' and nothing is written, so the dialog stays open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If rbtNotEqual.Checked And chkNotEqualVZ.Checked = False And
            chkNotEqualCtrl.Checked = False And chkNotEqualAny.Checked = False Then
            MsgBox("Не указано, чем могут отличаться дисциплины по выбору.", MsgBoxStyle.Exclamation)
        Else

            With fRup.PlanParamRow
                ' On each line the comparison runs before the assignment after the colon, so the
                ' flag compares the old stored value with the control's value.
                isChangeEqualsDV = isChangeEqualsDV OrElse .IsEqualsDV <> rbtEqual.Checked : .IsEqualsDV = rbtEqual.Checked
                isChangeEqualsVZ = isChangeEqualsVZ OrElse .IsNotEqualsVZ <> chkNotEqualVZ.Checked : .IsNotEqualsVZ = chkNotEqualVZ.Checked
                isChangeEqualsCtrl = isChangeEqualsCtrl OrElse .IsNotEqualsCtrl <> chkNotEqualCtrl.Checked : .IsNotEqualsCtrl = chkNotEqualCtrl.Checked
                isChangeEqualsOther = isChangeEqualsOther OrElse .IsNotEqualsOther <> chkNotEqualAny.Checked : .IsNotEqualsOther = chkNotEqualAny.Checked
                .IsSetEquals = True
                .ElectDiscInBasePart = chkElectDiscInBasePart.Checked
                .FlagDVBinDVB = chkDVBInDVB.Checked
                ' The column is read through GetValueIsDBNull here, not the typed property, to
                ' compare the stored value before overwriting it.
                isChangeCollapseDVB = isChangeCollapseDVB OrElse GetValueIsDBNull(fRup.PlanParamRow("CollapseBlkInOtherTab")) <> chkCollapseBlkInOtherTab.Checked : .CollapseBlkInOtherTab = chkCollapseBlkInOtherTab.Checked
                .IsNotIncludePhizk = chkNotIncludePhizk.Checked
                .IsNotIncludeFacult = chkNotIncludeFacult.Checked
                isChangeDifPrInSes = isChangeDifPrInSes OrElse .DifPrInSes <> chkDiffPrInSes.Checked : .DifPrInSes = chkDiffPrInSes.Checked
                isPrKafFromPlan = isPrKafFromPlan OrElse .PrKafFromPlan <> chkImportKafFromPlan.Checked : .PrKafFromPlan = chkImportKafFromPlan.Checked
                isChangeVisibleDatePr = isChangeVisibleDatePr OrElse .FlagVisibleDatePr <> chkShowDatePract.Checked : .FlagVisibleDatePr = chkShowDatePract.Checked
                .FlagPractInPrH = chkPractInPr.Checked
                isChangeGYPSymbols = isChangeGYPSymbols OrElse .OnlyGinGYP <> chkOnlyGinGYP.Checked : .OnlyGinGYP = chkOnlyGinGYP.Checked

                isChangeCmptDVB = isChangeCmptDVB OrElse .NoCmptInHeadDVB <> chkNoCmptInHeadDVB.Checked : .NoCmptInHeadDVB = chkNoCmptInHeadDVB.Checked

                isChangeSortIndex = isChangeSortIndex OrElse .FlagNotAutoSortIndex <> chkNotAutoSortIndex.Checked : .FlagNotAutoSortIndex = chkNotAutoSortIndex.Checked
                If rbtKontactHAndCtrlH.Checked Then
                    .SesReserveMode = 1
                ElseIf rbtKontactH.Checked Then
                    .SesReserveMode = 2
                ElseIf rbtAudH.Checked Then
                    .SesReserveMode = 3
                Else
                    .SesReserveMode = 4
                End If
                ' This flag is assigned outright rather than OR-ed. It is True only when the
                ' selection moves from 0 to SUOS or from 1 to FGOS.
                isChangeTypeOST = (rbtSUOS.Checked And GetValueIsDBNull(fRup.PlanParamRow("TypeOST")) = 0) Or (rbtFGOS.Checked And GetValueIsDBNull(fRup.PlanParamRow("TypeOST")) = 1)
                If rbtSUOS.Checked Then
                    .TypeOST = 1
                Else
                    .TypeOST = 0
                End If
                ' The stored hours are compared with the NumericUpDown's Value; for example, 9
                ' stored and 8 chosen sets the flag and writes 8.
                isChangeHinDayRezerv = isChangeHinDayRezerv OrElse .HoursInDayForRezervZ <> NumericUpDownDay.Value : .HoursInDayForRezervZ = NumericUpDownDay.Value
                isChangeFlagCmpt = isChangeFlagCmpt OrElse .FlagCmptParentByChilds <> chkCmptParentFromChild.Checked : .FlagCmptParentByChilds = chkCmptParentFromChild.Checked
                .FlagHideKontRSumInSvod = Not chkKontRSumInSvod.Checked
                .FlagHideKontRInSvod = Not chkKontRInSvod.Checked
                ' The flag compares Settings.TypeNameVB with iTypeNameVB, which the combo handler
                ' keeps equal to the current selection. The row is then written from the combo.
                isChangeTypeNameVB = isChangeTypeNameVB OrElse fRup.Settings.TypeNameVB <> iTypeNameVB : .TypeNameVB = cmbBlockName.SelectedIndex
                isChangeTypeIndexVB = isChangeTypeIndexVB OrElse fRup.Settings.TypeIndexVB <> iTypeIndexVB : .TypeIndexDV = cmbBlockIndex.SelectedIndex

                ' The radio buttons map to 0, 1 or 2, the same mapping that Load reads, so
                ' reopening the dialog shows the saved choice.
                isChangeTypeViewIndex = isChangeTypeViewIndex OrElse GetValueIsDBNull(fRup.PlanParamRow("TypeViewIndex")) <> If(rbtIndexWithZero.Checked, 0, If(rbtIndexWithoutZero.Checked, 1, 2))
                If rbtIndexWithZero.Checked Then
                    fRup.PlanParamRow("TypeViewIndex") = 0
                ElseIf rbtIndexWithoutZero.Checked Then
                    fRup.PlanParamRow("TypeViewIndex") = 1
                Else
                    fRup.PlanParamRow("TypeViewIndex") = 2
                End If
                If fRup.EduSPO3p3pp Then
                    ' A null value is first set to False, so the comparison below treats a missing
                    ' value as unchecked; the change flag is set only when the value actually
                    ' differs.
                    If .IsYPrWithTONull Then .YPrWithTO = False
                    If .YPrWithTO <> chkYPrWithTO.Checked Then .YPrWithTO = chkYPrWithTO.Checked : isChangedYPrWithTO = True
                End If
                If .IsDifferentHinZET <> chkIsDifferentHinZET.Checked Then isChangeDiffHinZET = True
                .IsDifferentHinZET = chkIsDifferentHinZET.Checked

                ' The text box is trimmed and both sides are lower-cased for the comparison, but
                ' the untrimmed text is what gets stored. Changing only the letter case neither
                ' writes the value nor sets the flag.
                If LCase(Trim(txtPeriodName.Text)) <> LCase(fRup.Settings.PeriodName) Then fRup.Settings.PeriodName = txtPeriodName.Text : isChangePeriodAttr = True
                If LCase(Trim(txtPeriodAbbr.Text)) <> LCase(fRup.Settings.PeriodAbbr) Then fRup.Settings.PeriodAbbr = txtPeriodAbbr.Text : isChangePeriodAttr = True
                .FlagShowProgrammInTitle = chkShowHideProgramm.Checked
                ' Uses the same condition as the checkbox's visibility in Load, so a hidden
                ' checkbox always saves False.
                Dim iWasOldSPO As Boolean = chkHinW54OldSPO.Checked AndAlso
                                            fRup.EduSPO_NPO AndAlso fRup.OST > 3.5
                If .IsFlagHinWAsOldSPONull Then .FlagHinWAsOldSPO = False
                If iWasOldSPO <> .FlagHinWAsOldSPO Then .FlagHinWAsOldSPO = iWasOldSPO : isChangeHinWAsOldSPO = True
                .UseOptionNotCalcInNagr = chkUseNotCalcInNagr.Checked
                ' MarkingCxcFK lives in Settings rather than the parameter row and is written only
                ' when it changed.
                If fRup.Settings.MarkingCxcFK <> chkMarkingCxcFK.Checked Then
                    isChangeMarkingCxcFK = True
                    fRup.Settings.MarkingCxcFK = chkMarkingCxcFK.Checked
                End If
                .flagNotIncludeDistHinRezervZ = chkNotIncludeDistH.Checked
                If fRup.EduDPO Then .NameStud = txtNameStud.Text.Trim()
                If Not fRup.EduAsp Then
                    .TypeNameEduType = If(chkRedactEduType.Checked, 1, 0)
                    fRup.MyPlanRow.EduTypeName = ""
                End If
                If fRup.EduSPO3pp Then
                    ' The old mode is read before overwriting, so the flag on the next lines
                    ' reflects a real change between 0 and 1.
                    Dim iSPOOldAttMode As Integer = GetValueIsDBNull(fRup.PlanParamRow("spoPAttMode"))
                    fRup.PlanParamRow.spoPAttMode = If(chkSPOPAttMode.Checked, 1, 0)
                    isChangeSPOPAttMode = Not (iSPOOldAttMode = fRup.PlanParamRow.spoPAttMode)

                    Dim iOldSettWoPAtt = fRup.Settings.spoTotalWithoutPAtt
                    fRup.Settings.spoTotalWithoutPAtt = chkWithoutPAtt.Checked
                    ' The footer flag is first assigned from the PAtt comparison, then OR-ed with
                    ' the OP comparison, so a change to either one sets it.
                    isChangeFooterSettings = Not (iOldSettWoPAtt = fRup.Settings.spoTotalWithoutPAtt)

                    Dim iOldSettWoOP = fRup.Settings.spoTotalWithoutOP
                    fRup.Settings.spoTotalWithoutOP = chkWithoutOP.Checked
                    isChangeFooterSettings = isChangeFooterSettings OrElse Not (iOldSettWoOP = fRup.Settings.spoTotalWithoutOP)
                End If
            End With

            ' Setting DialogResult before Close lets the code that showed the dialog tell OK from
            ' Cancel.
            DialogResult = System.Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Cancel writes no values; only the edu-type combo handler changes the rows during editing.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub rbtNotEqual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtNotEqual.CheckedChanged
        ChangeEnable()
    End Sub

    ''' <summary>
    ''' Choosing "equal" clears all three difference boxes, so OK stores them all as False in that
    ''' mode.
    ''' </summary>
    Private Sub rbtEqual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtEqual.CheckedChanged
        chkNotEqualVZ.Checked = False
        chkNotEqualCtrl.Checked = False
        chkNotEqualAny.Checked = False
        ChangeEnable()
    End Sub

    ''' <summary>
    ''' The three difference checkboxes can be changed only while "not equal" is selected.
    ''' </summary>
    Private Sub ChangeEnable()
        chkNotEqualAny.Enabled = rbtNotEqual.Checked
        chkNotEqualCtrl.Enabled = rbtNotEqual.Checked
        chkNotEqualVZ.Enabled = rbtNotEqual.Checked
    End Sub

    ''' <summary>
    ''' Checking "any difference" also checks VZ and Ctrl; unchecking it leaves them as they are.
    ''' </summary>
    Private Sub chkNotEqualAny_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNotEqualAny.CheckedChanged
        If chkNotEqualAny.Checked Then
            chkNotEqualVZ.Checked = True
            chkNotEqualCtrl.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps iTypeNameVB equal to the current selection for the comparison made on OK.
    ''' </summary>
    Private Sub cmbBlockName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBlockName.SelectedIndexChanged
        iTypeNameVB = cmbBlockName.SelectedIndex
    End Sub

    ''' <summary>
    ''' Writes to the plan rows as soon as the selection changes, including the change made during
    ''' Load, rather than waiting for OK.
    ''' </summary>
    Private Sub cmbEduTypeAsp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEduTypeAsp.SelectedIndexChanged
        fRup.PlanParamRow.TypeNameEduType = cmbEduTypeAsp.SelectedIndex
        fRup.MyPlanRow.EduTypeName = cmbEduTypeAsp.SelectedItem
    End Sub

    ''' <summary>
    ''' Keeps iTypeIndexVB equal to the current selection for the comparison made on OK against
    ''' Settings.TypeIndexVB.
    ''' </summary>
    Private Sub cmbBlockIndex_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBlockIndex.SelectedIndexChanged
        iTypeIndexVB = cmbBlockIndex.SelectedIndex
    End Sub
End Class
