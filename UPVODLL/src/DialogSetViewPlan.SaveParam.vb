' Holds the dialog logic that saves plan display settings and keeps the dialog's controls
' consistent while the user edits them. SaveParam copies each checkbox and radio state into
' PlanParamRow, then brings the hide tables of fPlanMod.RUP.PlanDS into line with the checked
' lists: a row is kept for every item left unchecked and removed for every item that is checked.
' The CheckedChanged handlers enforce dependencies between controls: a master checkbox clears its
' list, rbtHoursInW and rbtHours switch each other off and restrict other options, and the three
' filter radios decide which period list is editable through SetEnablePeriodList. Handlers set
' other controls' Checked values, which can fire further handlers, so the order of assignments
' matters.
Partial Public Class DialogSetViewPlan
    Inherits System.Windows.Forms.Form

    Private Sub SaveParam()
        PlanParamRow("ShowIndex") = chkIndex.Checked
        PlanParamRow("ShowCmpt") = chkCmpt.Checked
        PlanParamRow("ShowKafCode") = chkKaf.Checked
        PlanParamRow("ShowKafName") = chkKafName.Checked
        ' The level and subject flags keep the checkbox value only when the plan is EduOO or
        ' EduSPO_NPO; for any other plan they are saved as False whatever the checkbox shows.
        PlanParamRow("FlagShowLevelDisc") = If(fPlanMod.RUP.EduOO OrElse fPlanMod.RUP.EduSPO_NPO, chkLevel.Checked, False)
        PlanParamRow("FlagShowSubjectDisc") = If(fPlanMod.RUP.EduOO OrElse fPlanMod.RUP.EduSPO_NPO, chkSubject.Checked, False)
        PlanParamRow("ShowZETExp") = chkZETExp.Checked
        PlanParamRow("ShowZETFact") = chkZETFact.Checked
        PlanParamRow("ShowETFact") = chkETFact.Checked
        PlanParamRow("ShowHFromZET") = chkHoursItogo.Checked
        PlanParamRow("ShowHFromPlan") = chkPHoursItogo.Checked
        PlanParamRow("ShowItogoKontact") = chkPHoursAud.Checked
        PlanParamRow("ShowItogoAud") = chkPHoursAudN.Checked
        PlanParamRow("ShowItogoSRS") = chkPHoursSRS.Checked
        PlanParamRow("ShowItogoCtrl") = chkPHoursEx.Checked
        PlanParamRow("ShowItogoInter") = chkPHoursInter.Checked
        PlanParamRow("ShowItogoDist") = chkPHoursDist.Checked
        PlanParamRow("ShowItogoPrPreparing") = chkPHoursPrPreparing.Checked
        PlanParamRow("ShowHinZET") = chkHinZET.Checked
        PlanParamRow("ShowZETPereatt") = chkZETPereatt.Checked
        PlanParamRow("ShowHoursPereatt") = chkHoursPereatt.Checked
        PlanParamRow("ShowHoursAudNPereatt") = chkHoursPereattAudN.Checked
        PlanParamRow("ShowCtrlPereatt") = chkCtrlPereatt.Checked
        PlanParamRow("ShowZETOstIzuch") = chkZETOstIzuch.Checked
        PlanParamRow("ShowHoursOstIzuch") = chkHoursOstIzuch.Checked
        PlanParamRow("ShowHoursAudNOstIzuch") = chkHoursOstIzuchAudN.Checked
        PlanParamRow("ShowZETIm") = chkZET.Checked
        PlanParamRow("ShowETIm") = chkET.Checked
        PlanParamRow("ShowHItogIm") = chkItogo.Checked
        PlanParamRow("ShowHKontactIm") = chkAud.Checked
        PlanParamRow("ShowHAudIm") = chkAudN.Checked
        ' Only rbtHoursInW is stored. rbtHours is its opposite, because each radio's handler
        ' clears the other when it is turned on.
        PlanParamRow("ViewHinWeek") = rbtHoursInW.Checked
        PlanParamRow("ShowHInterIm") = chkHoursInter.Checked
        PlanParamRow("ShowHDistIm") = chkHoursDist.Checked
        PlanParamRow("ShowHPrPreparingIm") = chkHoursPrPreparing.Checked
        PlanParamRow("ShowVarMax") = chkVarMax.Checked
        PlanParamRow("ShowVarAud") = chkVarAud.Checked
        PlanParamRow("ShowCtrlInSession") = chkCtrlInSession.Checked
        PlanParamRow("ShowET_VZ") = chkET_VZ.Checked

        'работаем с контролями
        Dim VisWorkRow() As SOLBEFEN.dsSOLBEFEN.СкрытьВидыРаботRow = Nothing
        ' Each list below uses the same two-way rule. A matching row that exists while the item is
        ' checked is deleted, and a missing row while the item is unchecked is added. Every other
        ' combination leaves the table as it is, and only the first match, VisWorkRow(0), is ever
        ' deleted.
        Dim ItemCheck As DevExpress.XtraEditors.Controls.CheckedListBoxItem
        For Each ItemCheck In chkCmbControls.Properties.Items
            ' The False flag passed to GetQueryVisWork is also passed to AddRowInСкрытьВидыРабот,
            ' so the lookup and the insert address the same kind of row.
            VisWorkRow = fPlanMod.RUP.PlanDS.СкрытьВидыРабот.Select(fPlanMod.GetQueryVisWork(ItemCheck.Value, False))
            If VisWorkRow.Length > 0 And ItemCheck.CheckState = CheckState.Checked Then VisWorkRow(0).Delete()
            If VisWorkRow.Length = 0 And ItemCheck.CheckState = CheckState.Unchecked Then AddRowInСкрытьВидыРабот(ItemCheck.Value, False)
        Next

        ' The hours-plan list uses the True flag in both the lookup and the insert, which keeps
        ' its rows apart from those of the other two lists.
        For Each ItemCheck In chkCmbHPlanVZ.Properties.Items
            VisWorkRow = fPlanMod.RUP.PlanDS.СкрытьВидыРабот.Select(fPlanMod.GetQueryVisWork(ItemCheck.Value, True))
            If VisWorkRow.Length > 0 And ItemCheck.CheckState = CheckState.Checked Then VisWorkRow(0).Delete()
            If VisWorkRow.Length = 0 And ItemCheck.CheckState = CheckState.Unchecked Then AddRowInСкрытьВидыРабот(ItemCheck.Value, True)
        Next
        'работаем с видами занятий
        For Each ItemCheck In chkCmbVZ.Properties.Items
            ' This loop uses the same False flag as chkCmbControls. If a value appears in both
            ' lists, the state in this later loop decides the final rows.
            VisWorkRow = fPlanMod.RUP.PlanDS.СкрытьВидыРабот.Select(fPlanMod.GetQueryVisWork(ItemCheck.Value, False))
            If VisWorkRow.Length > 0 And ItemCheck.CheckState = CheckState.Checked Then VisWorkRow(0).Delete()
            If VisWorkRow.Length = 0 And ItemCheck.CheckState = CheckState.Unchecked Then AddRowInСкрытьВидыРабот(ItemCheck.Value, False)
        Next

        'работа с периодами
        For C = 1 To fPlanMod.RUP.CountC
            If Not fPlanMod.RUP.Settings.HideCourse(C) Then
                ' When CountS is zero, periods are saved per term with Тип=1 from chkCmbImestr;
                ' otherwise they are saved per session with Тип=2 from chkCmbSession.
                If fPlanMod.CountS = 0 Then
                    Dim Period() As SOLBEFEN.dsSOLBEFEN.СкрытьПериодRow
                    For I = 1 To fPlanMod.RUP.CountI
                        ' Номер is a running index across courses, (C-1)*CountI + I. For example,
                        ' with CountI=2, course C=3 and I=1 give Номер 5.
                        Period = fPlanMod.RUP.PlanDS.СкрытьПериод.Select("КодПлана=" & PlanParamRow.КодПлана & " and Номер=" & (C - 1) * fPlanMod.RUP.CountI + I & " and Тип=" & 1)
                        ' Term items are looked up by the running number converted to text, for
                        ' example "5", not by position.
                        If Period.Length > 0 And chkCmbImestr.Properties.Items.Item(((C - 1) * fPlanMod.RUP.CountI + I).ToString).CheckState = CheckState.Checked Then Period(0).Delete()
                        If Period.Length = 0 And chkCmbImestr.Properties.Items.Item(((C - 1) * fPlanMod.RUP.CountI + I).ToString).CheckState = CheckState.Unchecked Then
                            Dim NewPeriod As SOLBEFEN.dsSOLBEFEN.СкрытьПериодRow
                            ' The new row only marks the period as hidden in PlanDS.СкрытьПериод.
                            ' The row carries the plan code, the running number and the type.
                            NewPeriod = fPlanMod.RUP.PlanDS.СкрытьПериод.NewСкрытьПериодRow
                            NewPeriod.КодПлана = PlanParamRow.КодПлана
                            NewPeriod.Номер = (C - 1) * fPlanMod.RUP.CountI + I
                            NewPeriod.Тип = 1
                            fPlanMod.RUP.PlanDS.СкрытьПериод.Rows.Add(NewPeriod)
                        End If
                    Next
                Else
                    Dim Period() As SOLBEFEN.dsSOLBEFEN.СкрытьПериодRow
                    For I = 1 To fPlanMod.RUP.CountS
                        Period = fPlanMod.RUP.PlanDS.СкрытьПериод.Select("КодПлана=" & PlanParamRow.КодПлана & " and Номер=" & (C - 1) * fPlanMod.RUP.CountS + I & " and Тип=" & 2)
                        ' Session items are looked up by zero-based position, so the index is the
                        ' running number minus 1. For example, with CountS=3, course C=2 and I=1
                        ' give Номер 4 and item index 3.
                        If Period.Length > 0 And chkCmbSession.Properties.Items.Item((C - 1) * fPlanMod.RUP.CountS + I - 1).CheckState = CheckState.Checked Then Period(0).Delete()
                        If Period.Length = 0 And chkCmbSession.Properties.Items.Item((C - 1) * fPlanMod.RUP.CountS + I - 1).CheckState = CheckState.Unchecked Then
                            Dim NewPeriod As SOLBEFEN.dsSOLBEFEN.СкрытьПериодRow
                            NewPeriod = fPlanMod.RUP.PlanDS.СкрытьПериод.NewСкрытьПериодRow
                            NewPeriod.КодПлана = PlanParamRow.КодПлана
                            NewPeriod.Номер = (C - 1) * fPlanMod.RUP.CountS + I
                            NewPeriod.Тип = 2
                            fPlanMod.RUP.PlanDS.СкрытьПериод.Rows.Add(NewPeriod)
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' SaveParam is not called on this path, so PlanParamRow and the hide tables keep their
        ' current values.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkControls_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkControls.CheckedChanged
        ' Unchecking the master checkbox clears every item in the list. Checking it again does not
        ' restore the items.
        If chkControls.Checked = False Then
            For Each ItemCheck As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbControls.Properties.Items
                ItemCheck.CheckState = CheckState.Unchecked
            Next
        End If
    End Sub

    Private Sub chkVZ_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVZ.CheckedChanged
        If chkVZ.Checked = False Then
            For Each ItemCheck As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbVZ.Properties.Items
                ItemCheck.CheckState = CheckState.Unchecked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Select-all reaches only GroupBoxes that sit directly on the form, plus those nested inside
    ''' them through ChangeCheckedEdit. It then copies chkSelectAll's state to all three item lists.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        For Each C As Control In Me.Controls
            If TypeOf (C) Is GroupBox Then
                ChangeCheckedEdit(C, chkSelectAll.Checked)
            End If
        Next
        For Each ItemCheck As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbControls.Properties.Items
            ItemCheck.CheckState = chkSelectAll.CheckState
        Next
        For Each ItemCheck As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbVZ.Properties.Items
            ItemCheck.CheckState = chkSelectAll.CheckState
            ' The ClassExpPerAtt item is forced off when Settings.AllowPAtt is False, even when
            ' everything else is being selected.
            If Not fPlanMod.RUP.Settings.AllowPAtt AndAlso ItemCheck.Value = SOLBEFEN.Global.HoursType.ClassExpPerAtt Then
                ItemCheck.CheckState = CheckState.Unchecked
            End If
        Next
        For Each ItemCheck As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbHPlanVZ.Properties.Items
            ItemCheck.CheckState = chkSelectAll.CheckState
        Next
    End Sub

    ''' <summary>
    ''' Disabled CheckEdits are skipped, so select-all cannot turn on an option that another handler
    ''' has disabled. Nested GroupBoxes are handled by recursion.
    ''' </summary>
    Private Sub ChangeCheckedEdit(ByVal Parent As System.Windows.Forms.GroupBox, ByVal CheckedValue As Boolean)
        For Each C As System.Windows.Forms.Control In Parent.Controls
            If TypeOf (C) Is DevExpress.XtraEditors.CheckEdit Then
                If C.Enabled Then
                    CType(C, DevExpress.XtraEditors.CheckEdit).Checked = CheckedValue
                End If
            End If
            If TypeOf C Is GroupBox Then
                ChangeCheckedEdit(C, CheckedValue)
            End If
        Next
    End Sub

    ''' <summary>
    ''' This handler acts only when the radio is turned on; turning it off does nothing here.
    ''' Setting rbtHours.Checked to False re-enters rbtHours_CheckedChanged, which also ignores the
    ''' off state. Setting rbtFilterCourse.Checked to False fires the filter handler, which
    ''' refreshes the period lists.
    ''' </summary>
    Private Sub rbtHoursInW_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtHoursInW.CheckedChanged
        If rbtHoursInW.Checked Then
            rbtHours.Checked = Not rbtHoursInW.Checked
            chkHoursInter.Checked = Not rbtHoursInW.Checked
            chkHoursDist.Enabled = Not rbtHoursInW.Checked
            chkHoursDist.Checked = Not rbtHoursInW.Checked
            chkHoursPrPreparing.Enabled = Not rbtHoursInW.Checked
            chkHoursPrPreparing.Checked = Not rbtHoursInW.Checked
            rbtFilterCourse.Checked = Not rbtHoursInW.Checked
            rbtFilterCourse.Enabled = Not rbtHoursInW.Checked
            If rbtHoursInW.Checked Then
                For Each ItemCheck As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbCourse.Properties.Items
                    ItemCheck.CheckState = CheckState.Unchecked
                Next
            End If
            For Each ItemCheck As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbVZ.Properties.Items
                ' A lesson-type item stays checked only if it was already checked and its column
                ' IsAud. Items that are not IsAud are disabled so they cannot be re-selected in
                ' this mode.
                ItemCheck.CheckState = If(ItemCheck.CheckState = CheckState.Checked And fPlanMod.ColumnsVZColl(ItemCheck.Value).IsAud And rbtHoursInW.Checked, CheckState.Checked, CheckState.Unchecked)
                ItemCheck.Enabled = fPlanMod.ColumnsVZColl(ItemCheck.Value).IsAud
            Next
            ' chkItogo stays checked only if it was already checked and the plan is EduSPO_NPO.
            ' For every other plan it is cleared and disabled.
            chkItogo.Checked = (chkItogo.Checked And fPlanMod.RUP.EduSPO_NPO) OrElse Not rbtHoursInW.Checked
            chkItogo.Enabled = fPlanMod.RUP.EduSPO_NPO OrElse Not rbtHoursInW.Checked
            chkAud.Checked = Not rbtHoursInW.Checked
            chkAud.Enabled = Not rbtHoursInW.Checked
        End If
    End Sub

    ''' <summary>
    ''' Switching back to rbtHours resets every lesson-type item to its column's IsVisible value,
    ''' discarding any manual choices. Items disabled by rbtHoursInW are re-enabled.
    ''' </summary>
    Private Sub rbtHours_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtHours.CheckedChanged
        If rbtHours.Checked Then
            rbtHoursInW.Checked = Not rbtHours.Checked
            rbtFilterCourse.Enabled = True
            For Each ItemCheck As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbVZ.Properties.Items
                ItemCheck.CheckState = If(fPlanMod.ColumnsVZColl(ItemCheck.Value).IsVisible, CheckState.Checked, CheckState.Unchecked)
                ItemCheck.Enabled = rbtHours.Checked
            Next
            chkItogo.Enabled = True
            chkAud.Enabled = True
            ' This uses the same rule as SetEnablePeriodList: distance hours are enabled only
            ' under the term or session filter.
            chkHoursDist.Enabled = rbtFilterImestr.Checked Or rbtFilterSession.Checked
            chkHoursPrPreparing.Enabled = True
        End If
    End Sub

    Private Sub rbtHoursInter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If chkHoursInter.Checked Then
            rbtFilterCourse.Checked = Not chkHoursInter.Checked
            rbtFilterCourse.Enabled = Not chkHoursInter.Checked
            If chkHoursInter.Checked Then
                For Each ItemCheck As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbCourse.Properties.Items
                    ItemCheck.CheckState = CheckState.Unchecked
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the list that matches the selected filter radio has enabled items. The other two lists
    ''' keep their check states but cannot be edited.
    ''' </summary>
    Private Sub SetEnablePeriodList()
        For Each ItemCheck As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbImestr.Properties.Items
            ItemCheck.Enabled = rbtFilterImestr.Checked
        Next
        For Each ItemCheck As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbCourse.Properties.Items
            ItemCheck.Enabled = rbtFilterCourse.Checked
        Next
        For Each ItemCheck As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbSession.Properties.Items
            ItemCheck.Enabled = rbtFilterSession.Checked
        Next
        rbtHoursInW.Enabled = rbtFilterImestr.Checked
        chkHoursInter.Enabled = rbtFilterImestr.Checked Or rbtFilterSession.Checked
        chkHoursDist.Enabled = rbtFilterImestr.Checked Or rbtFilterSession.Checked
    End Sub

    ''' <summary>
    ''' One handler serves all three filter radios. A switch fires it for both the radio turned off
    ''' and the radio turned on, and running SetEnablePeriodList twice gives the same result.
    ''' </summary>
    Private Sub rbtFilterImestr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtFilterImestr.CheckedChanged, rbtFilterCourse.CheckedChanged, rbtFilterSession.CheckedChanged
        SetEnablePeriodList()
    End Sub

    ''' <summary>
    ''' Checking distance hours turns the course filter off, disables it and clears the course
    ''' items. Unchecking it does not re-enable the course filter; rbtHours_CheckedChanged does
    ''' that.
    ''' </summary>
    Private Sub chkHoursDist_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHoursDist.CheckedChanged
        If chkHoursDist.Checked Then
            rbtFilterCourse.Checked = Not chkHoursDist.Checked
            rbtFilterCourse.Enabled = Not chkHoursDist.Checked
            If chkHoursDist.Checked Then
                For Each ItemCheck As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbCourse.Properties.Items
                    ItemCheck.CheckState = CheckState.Unchecked
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unchecking the master clears and disables every hours-plan item. Checking it re-enables the
    ''' items but does not restore their previous states.
    ''' </summary>
    Private Sub chkHPlanVZ_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHPlanVZ.CheckedChanged
        For Each ItemCheck As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkCmbHPlanVZ.Properties.Items
            If chkHPlanVZ.Checked = False Then
                ItemCheck.CheckState = CheckState.Unchecked
            End If
            ItemCheck.Enabled = chkHPlanVZ.Checked
        Next
    End Sub

End Class
