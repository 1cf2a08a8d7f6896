Imports SOLBEFEN

Partial Class DialogSetViewPlan
  Inherits System.Windows.Forms.Form

  Public Sub New(vPlanMod As UPVODLL.CPlanModule, DesPlanMod As UPVODLL.CGDPlanModule)

    Me.InitializeComponent()

    Me.fPlanMod = vPlanMod
    Me.fDesPlanMod = DesPlanMod
    PlanParamRow = Me.fPlanMod.RUP.PlanParamRow

    Me.chkHoursPrPreparing.Visible = True
    Me.chkPHoursPrPreparing.Visible = True
    chkSubject.Visible = fPlanMod.RUP.EduOO OrElse fPlanMod.RUP.EduSPO_NPO
    With fDesPlanMod
      chkSaveParam.Checked = fPlanMod.RUP.EduSPO_NPO OrElse fPlanMod.RUP.Settings.SaveParam
      '1
      If PlanParamRow.IsShowIndexNull Then
        chkIndex.Checked = .ColumnsColl("Index").IsVisible
      Else
        chkIndex.Checked = GetValueIsDBNull(PlanParamRow("ShowIndex"))
      End If
      '2
      If PlanParamRow.IsShowCmptNull Then
        chkCmpt.Checked = .ColumnsColl("Cmpt").IsVisible
      Else
        chkCmpt.Checked = GetValueIsDBNull(PlanParamRow("ShowCmpt"))
      End If
      '3
      If PlanParamRow.IsShowKafCodeNull Then
        chkKaf.Checked = .ColumnsColl("Kaf").IsVisible
      Else
        chkKaf.Checked = GetValueIsDBNull(PlanParamRow("ShowKafCode"))
      End If
      '4
      If PlanParamRow.IsShowKafNameNull Then
        chkKafName.Checked = .ColumnsColl("KafName").IsVisible
      Else
        chkKafName.Checked = GetValueIsDBNull(PlanParamRow("ShowKafName"))
      End If
      '5
      If PlanParamRow.IsFlagShowLevelDiscNull Then
        chkLevel.Checked = .ColumnsColl("Level").IsVisible AndAlso (fPlanMod.RUP.EduOO OrElse fPlanMod.RUP.EduSPO_NPO)
      Else
        chkLevel.Checked = CBool(GetValueIsDBNull(PlanParamRow("FlagShowLevelDisc"))) AndAlso (fPlanMod.RUP.EduOO OrElse fPlanMod.RUP.EduSPO_NPO)
      End If

      '5 "Subject"
      If PlanParamRow.IsFlagShowSubjectDiscNull Then
        chkSubject.Checked = .ColumnsColl("Subject").IsVisible AndAlso (fPlanMod.RUP.EduOO OrElse fPlanMod.RUP.EduSPO_NPO)
      Else
        chkSubject.Checked = CBool(GetValueIsDBNull(PlanParamRow("FlagShowSubjectDisc"))) AndAlso (fPlanMod.RUP.EduOO OrElse fPlanMod.RUP.EduSPO_NPO)
      End If
      '6
      If PlanParamRow.IsShowZETExpNull Then
        chkZETExp.Checked = .ColumnsColl("ZETExp").IsVisible
      Else
        chkZETExp.Checked = GetValueIsDBNull(PlanParamRow("ShowZETExp"))
      End If
      '7
      If PlanParamRow.IsShowZETFactNull Then
        chkZETFact.Checked = .ColumnsColl("ZETFact").IsVisible
      Else
        chkZETFact.Checked = GetValueIsDBNull(PlanParamRow("ShowZETFact"))
      End If

      '7
      If PlanParamRow.IsShowHFromZETNull Then
        chkHoursItogo.Checked = .ColumnsColl("HoursItogo").IsVisible
      Else
        chkHoursItogo.Checked = GetValueIsDBNull(PlanParamRow("ShowHFromZET"))
      End If
      If PlanParamRow.IsShowHFromPlanNull Then
        chkPHoursItogo.Checked = .ColumnsColl("HPlanItogo").IsVisible
      Else
        chkPHoursItogo.Checked = GetValueIsDBNull(PlanParamRow("ShowHFromPlan"))
      End If

      '11
      If PlanParamRow.IsShowItogoKontactNull Or Not fPlanMod.RUP.Settings.SaveParam Then
        chkPHoursAud.Checked = .ColumnsColl("HPlanAud").IsVisible
      Else
        chkPHoursAud.Checked = GetValueIsDBNull(PlanParamRow("ShowItogoKontact"))
      End If

      chkPHoursAudPercent.Checked = .ColumnsColl("HPlanAudPercent").IsVisible
      If fPlanMod.ColumnsVZColl(103) IsNot Nothing Then
        chkPHoursPrPercent.Checked = .ColumnsColl("HPlanPercent" + fPlanMod.ColumnsVZColl(103).Name).IsVisible
      Else
        chkPHoursPrPercent.Visible = False
      End If
      '12
      If PlanParamRow.IsShowItogoAudNull Or Not fPlanMod.RUP.Settings.SaveParam Then
        chkPHoursAudN.Checked = .ColumnsColl("HPlanAudN").IsVisible
      Else
        chkPHoursAudN.Checked = GetValueIsDBNull(PlanParamRow("ShowItogoAud"))
      End If
      '14
      If PlanParamRow.IsShowItogoSRSNull Then
        chkPHoursSRS.Checked = .ColumnsColl("HPlanSRS").IsVisible
      Else
        chkPHoursSRS.Checked = GetValueIsDBNull(PlanParamRow("ShowItogoSRS"))
      End If
      '16
      If PlanParamRow.IsShowItogoCtrlNull Then
        chkPHoursEx.Checked = fPlanMod.RUP.Settings.AllowPAtt AndAlso .ColumnsColl("HPlanEx").IsVisible
      Else
        chkPHoursEx.Checked = fPlanMod.RUP.Settings.AllowPAtt AndAlso GetValueIsDBNull(PlanParamRow("ShowItogoCtrl"))
      End If
      chkPHoursEx.Visible = fPlanMod.RUP.Settings.AllowPAtt
      '17
      If PlanParamRow.IsShowItogoInterNull Or Not fPlanMod.RUP.Settings.SaveParam Then
        chkPHoursInter.Checked = .ColumnsColl("HPlanInter").IsVisible
      Else
        chkPHoursInter.Checked = GetValueIsDBNull(PlanParamRow("ShowItogoInter"))
      End If
      '17
      If PlanParamRow.IsShowItogoDistNull Or Not fPlanMod.RUP.Settings.SaveParam Then
        chkPHoursDist.Checked = .ColumnsColl("HPlanDist").IsVisible
      Else
        chkPHoursDist.Checked = GetValueIsDBNull(PlanParamRow("ShowItogoDist"))
      End If
      '18
      If PlanParamRow.IsShowItogoPrPreparingNull Or Not fPlanMod.RUP.Settings.SaveParam Then
        chkPHoursPrPreparing.Checked = .ColumnsColl("HPlanPrPreparing").IsVisible
      Else
        chkPHoursPrPreparing.Checked = GetValueIsDBNull(PlanParamRow("ShowItogoPrPreparing"))
      End If
      '19
      If PlanParamRow.IsShowHinZETNull Then
        chkHinZET.Checked = .ColumnsColl("HinZET").IsVisible
      Else
        chkHinZET.Checked = GetValueIsDBNull(PlanParamRow("ShowHinZET"))
      End If
      '20
      If PlanParamRow.IsShowZETPereattNull Then
        chkZETPereatt.Checked = .ColumnsColl("ZETPereatt").IsVisible And (fPlanMod.RUP.Settings.Sokr Or fPlanMod.RUP.Settings.Indiv)
      Else
        chkZETPereatt.Checked = GetValueIsDBNull(PlanParamRow("ShowZETPereatt")) And (fPlanMod.RUP.Settings.Sokr Or fPlanMod.RUP.Settings.Indiv)
      End If

      If PlanParamRow.IsShowHoursPereattNull Then
        chkHoursPereatt.Checked = .ColumnsColl("HoursPereatt").IsVisible And (fPlanMod.RUP.Settings.Sokr Or fPlanMod.RUP.Settings.Indiv)
      Else
        chkHoursPereatt.Checked = GetValueIsDBNull(PlanParamRow("ShowHoursPereatt")) And (fPlanMod.RUP.Settings.Sokr Or fPlanMod.RUP.Settings.Indiv)
      End If
      '22
      If PlanParamRow.IsShowHoursAudNPereattNull Then
        chkHoursPereattAudN.Checked = fPlanMod.RUP.EduSPO_NPO AndAlso .ColumnsColl("HoursAudNPereatt").IsVisible AndAlso (fPlanMod.RUP.Settings.Sokr OrElse fPlanMod.RUP.Settings.Indiv)
      Else
        chkHoursPereattAudN.Checked = fPlanMod.RUP.EduSPO_NPO AndAlso GetValueIsDBNull(PlanParamRow("ShowHoursAudNPereatt")) _
                                      AndAlso (fPlanMod.RUP.Settings.Sokr OrElse fPlanMod.RUP.Settings.Indiv)
      End If

      '23
      If PlanParamRow.IsShowCtrlPereattNull Then
        Dim b = False
        For Each ct As UPVODLL.CControlType In fPlanMod.ParentPlan.ControlsColl
          If fDesPlanMod.ColumnsColl(ct.ExtShortName + "P").IsVisible Then
            b = True
            Exit For
          End If
        Next
        chkCtrlPereatt.Checked = b And (fPlanMod.RUP.Settings.Sokr Or fPlanMod.RUP.Settings.Indiv)
      Else
        chkCtrlPereatt.Checked = GetValueIsDBNull(PlanParamRow("ShowCtrlPereatt")) And (fPlanMod.RUP.Settings.Sokr Or fPlanMod.RUP.Settings.Indiv)
      End If

      '28.10.10
      If PlanParamRow.IsShowZETOstIzuchNull Or Not fPlanMod.RUP.Settings.SaveParam Then
        chkZETOstIzuch.Checked = .ColumnsColl("ZETOstIzuch").IsVisible And (fPlanMod.RUP.Settings.Sokr Or fPlanMod.RUP.Settings.Indiv)
      Else
        chkZETOstIzuch.Checked = GetValueIsDBNull(PlanParamRow("ShowZETOstIzuch")) And (fPlanMod.RUP.Settings.Sokr Or fPlanMod.RUP.Settings.Indiv)
      End If
      If PlanParamRow.IsShowHoursOstIzuchNull Or Not fPlanMod.RUP.Settings.SaveParam Then
        chkHoursOstIzuch.Checked = .ColumnsColl("HoursOstIzuch").IsVisible And (fPlanMod.RUP.Settings.Sokr Or fPlanMod.RUP.Settings.Indiv)
      Else
        chkHoursOstIzuch.Checked = GetValueIsDBNull(PlanParamRow("ShowHoursOstIzuch")) And (fPlanMod.RUP.Settings.Sokr Or fPlanMod.RUP.Settings.Indiv)
      End If
      If PlanParamRow.IsShowHoursAudNOstIzuchNull Or Not fPlanMod.RUP.Settings.SaveParam Then
        chkHoursOstIzuchAudN.Checked = fPlanMod.RUP.EduSPO_NPO AndAlso .ColumnsColl("HoursAudNOstIzuch").IsVisible AndAlso (fPlanMod.RUP.Settings.Sokr OrElse fPlanMod.RUP.Settings.Indiv)
      Else
        chkHoursOstIzuchAudN.Checked = fPlanMod.RUP.EduSPO_NPO AndAlso GetValueIsDBNull(PlanParamRow("ShowHoursAudNOstIzuch")) AndAlso (fPlanMod.RUP.Settings.Sokr OrElse fPlanMod.RUP.Settings.Indiv)
      End If
      If .HasColumns("VarMaxBase") AndAlso .HasColumns("VarMaxVar") AndAlso (PlanParamRow.IsShowVarMaxNull Or Not fPlanMod.RUP.Settings.SaveParam) Then
        chkVarMax.Checked = .ColumnsColl("VarMaxBase").IsVisible Or .ColumnsColl("VarMaxVar").IsVisible
      Else
        chkVarMax.Checked = GetValueIsDBNull(PlanParamRow("ShowVarMax"))
      End If

      If .HasColumns("VarAudBase") AndAlso .HasColumns("VarAudVar") AndAlso (PlanParamRow.IsShowVarAudNull Or Not fPlanMod.RUP.Settings.SaveParam) Then
        chkVarAud.Checked = .ColumnsColl("VarAudBase").IsVisible Or .ColumnsColl("VarAudVar").IsVisible
      Else
        chkVarAud.Checked = GetValueIsDBNull(PlanParamRow("ShowVarAud"))
      End If

      chkZETPereatt.Enabled = fPlanMod.RUP.Settings.Sokr Or fPlanMod.RUP.Settings.Indiv
      chkHoursPereatt.Enabled = fPlanMod.RUP.Settings.Sokr Or fPlanMod.RUP.Settings.Indiv
      chkHoursPereattAudN.Enabled = fPlanMod.RUP.EduSPO_NPO AndAlso (fPlanMod.RUP.Settings.Sokr OrElse fPlanMod.RUP.Settings.Indiv)
      chkCtrlPereatt.Enabled = fPlanMod.RUP.Settings.Sokr Or fPlanMod.RUP.Settings.Indiv
      chkZETOstIzuch.Enabled = fPlanMod.RUP.Settings.Sokr Or fPlanMod.RUP.Settings.Indiv
      chkHoursOstIzuch.Enabled = fPlanMod.RUP.Settings.Sokr Or fPlanMod.RUP.Settings.Indiv
      chkHoursOstIzuchAudN.Enabled = fPlanMod.RUP.EduSPO_NPO AndAlso (fPlanMod.RUP.Settings.Sokr OrElse fPlanMod.RUP.Settings.Indiv)
      gbVarPart.Visible = fPlanMod.RUP.EduSPO_NPO
      '28.10.10

      'Объемный контроль
      Dim visWork() As dsSOLBEFEN.СкрытьВидыРаботRow = Nothing
      Dim col As CColumn
      For Each col In Me.fPlanMod.ColumnsCntrColl
        visWork = CType(Me.fPlanMod.RUP.PlanDS.СкрытьВидыРабот.Select(Me.fPlanMod.GetQueryVisWork(col.ID, False)), dsSOLBEFEN.СкрытьВидыРаботRow())
        Me.chkCmbControls.Properties.Items.Add(col.ID, col.FullName, If(visWork.Length = 0 And col.IsVisible, CheckState.Checked, CheckState.Unchecked), True)
      Next
      chkControls.Checked = Me.chkCmbControls.Properties.Items.GetCheckedValues.Count > 0

      'Объем ВЗ
      For Each iColVZ As UPVODLL.CColumn In fPlanMod.ColumnsVZColl
        If iColVZ.ID <> 1003 AndAlso iColVZ.IsMain Then
          If iColVZ.ID <> 108 And iColVZ.ID <> 107 Then
            visWork = CType(Me.fPlanMod.RUP.PlanDS.СкрытьВидыРабот.Select(Me.fPlanMod.GetQueryVisWork(iColVZ.ID, True)), dsSOLBEFEN.СкрытьВидыРаботRow())
            Me.chkCmbHPlanVZ.Properties.Items.Add(iColVZ.ID, iColVZ.FullName, If(.ColumnsColl("HPlan" + iColVZ.Name).IsVisible, CheckState.Checked, CheckState.Unchecked), Me.chkHPlanVZ.Checked)
          End If
          visWork = CType(Me.fPlanMod.RUP.PlanDS.СкрытьВидыРабот.Select(Me.fPlanMod.GetQueryVisWork(iColVZ.ID, False)), dsSOLBEFEN.СкрытьВидыРаботRow())
          Me.chkCmbVZ.Properties.Items.Add(iColVZ.ID, If(iColVZ.ID = 108, fPlanMod.GetDefExName(True), iColVZ.FullName), If(visWork.Length = 0 AndAlso Not (iColVZ.ID = 108 AndAlso Not Me.fPlanMod.RUP.Settings.AllowPAtt), CheckState.Checked, CheckState.Unchecked), True)
        End If
      Next
      Me.chkHPlanVZ.Checked = Me.chkCmbHPlanVZ.Properties.Items.GetCheckedValues.Count > 0
      Me.chkVZ.Checked = Me.chkCmbVZ.Properties.Items.GetCheckedValues.Count > 0

      'Интеграция, объем ВЗ
      '24
      If PlanParamRow.IsShowZETImNull Then
        chkZET.Checked = .ColumnsColl("ZET1").IsVisible Or .ColumnsColl("ZET_C1").IsVisible
      Else
        chkZET.Checked = GetValueIsDBNull(PlanParamRow("ShowZETIm"))
      End If
      '25
      If PlanParamRow.IsShowHItogImNull Then
        chkItogo.Checked = fPlanMod.RUP.EduSPO_NPO OrElse fPlanMod.ColumnsVZColl(1000).IsVisible
      Else
        chkItogo.Checked = GetValueIsDBNull(PlanParamRow("ShowHItogIm"))
      End If
      '26
      If PlanParamRow.IsShowHKontactImNull Or Not fPlanMod.RUP.Settings.SaveParam Then
        chkAud.Checked = fPlanMod.ColumnsVZColl(1002).IsVisible
      Else
        chkAud.Checked = GetValueIsDBNull(PlanParamRow("ShowHKontactIm"))
      End If
      '27
      If PlanParamRow.IsShowHAudImNull Or Not fPlanMod.RUP.Settings.SaveParam Then
        chkAudN.Checked = fPlanMod.ColumnsVZColl(1003).IsVisible
      Else
        chkAudN.Checked = GetValueIsDBNull(PlanParamRow("ShowHAudIm"))
      End If

      'НАСТРОЙКИ интеграции для курса
      chkCmbImestr.Properties.Items.Clear()

      rbtHoursInW.Enabled = Not fPlanMod.RUP.ZaochF AndAlso Not fPlanMod.RUP.asZaochF


      chkCtrlInSession.Visible = fPlanMod.RUP.ZaochF OrElse fPlanMod.RUP.asZaochF
      If fPlanMod.CountS = 0 Then
        Dim countC = fPlanMod.CountC * fPlanMod.CountI
        For i As Integer = 1 To countC
          If Not fPlanMod.RUP.Settings.HideCourse((i - 1) \ fPlanMod.CountI + 1) Then
            Dim rows() As dsSOLBEFEN.СкрытьПериодRow = CType(fPlanMod.RUP.PlanDS.СкрытьПериод.Select("КодПлана=" + CStr(Me.PlanParamRow.КодПлана) + " and Номер=" + CStr(i) + " and Тип=" + CStr(1)), dsSOLBEFEN.СкрытьПериодRow())
            If rows.Length > 0 Then
              chkCmbImestr.Properties.Items.Add(i.ToString, CheckState.Unchecked, rbtFilterImestr.Checked)
            Else
              If (fDesPlanMod.VisVisibleImestr(i) AndAlso .IsFilterImestr) OrElse (fDesPlanMod.VisVisibleCourse((i - 1) \ fPlanMod.CountI + 1) AndAlso .IsFilterCourse) Then
                chkCmbImestr.Properties.Items.Add(i.ToString, CheckState.Checked, rbtFilterImestr.Checked)
              Else
                chkCmbImestr.Properties.Items.Add(i.ToString, CheckState.Unchecked, rbtFilterImestr.Checked)
                Dim newVisPer As dsSOLBEFEN.СкрытьПериодRow = fPlanMod.RUP.PlanDS.СкрытьПериод.NewСкрытьПериодRow()
                newVisPer.КодПлана = Me.PlanParamRow.КодПлана
                newVisPer.Номер = i
                newVisPer.Тип = 1
                fPlanMod.RUP.PlanDS.СкрытьПериод.Rows.Add(newVisPer)
              End If
            End If
          End If
        Next
        rbtFilterSession.Enabled = fPlanMod.RUP.CountS > 0
        rbtFilterSession.Checked = fPlanMod.RUP.CountS > 0
      Else
        rbtFilterSession.Enabled = True
        rbtFilterSession.Checked = True
        rbtFilterImestr.Checked = False
        rbtFilterImestr.Enabled = False
        chkCmbImestr.Enabled = False
      End If


      If fPlanMod.CountS > 0 Then
        rbtFilterSession.Enabled = True
        chkCmbSession.Properties.Items.Clear()
        Dim flagIns = False
        Dim ssname = ""
        Dim itemSES As DevExpress.XtraEditors.Controls.CheckedListBoxItem = Nothing
        For kurs As Integer = fPlanMod.CountC To 1 Step -1
          For session As Integer = fPlanMod.CountS To 1 Step -1
            If Not fPlanMod.RUP.Settings.HideCourse(kurs) Or flagIns Then
              flagIns = True
              ssname = fPlanMod.RUP.NameSession(kurs, session, False) + " - " + CStr(kurs) + " курс"
              Dim rows() As dsSOLBEFEN.СкрытьПериодRow = CType(fPlanMod.RUP.PlanDS.СкрытьПериод.Select("КодПлана=" + CStr(Me.PlanParamRow.КодПлана) + " and Номер=" + CStr((kurs - 1) * fPlanMod.CountS + session) + " and Тип=" + CStr(2)), dsSOLBEFEN.СкрытьПериодRow())
              itemSES = New DevExpress.XtraEditors.Controls.CheckedListBoxItem(ssname)
              Me.chkCmbSession.Properties.Items.Insert(0, itemSES)
              If rows.Length > 0 Then
                itemSES.CheckState = CheckState.Unchecked
              Else
                If fDesPlanMod.VisVisibleSession((kurs - 1) * fPlanMod.CountS + session) Then
                  itemSES.CheckState = CheckState.Checked
                Else
                  itemSES.CheckState = CheckState.Unchecked

                  Dim newVisPer As dsSOLBEFEN.СкрытьПериодRow = fPlanMod.RUP.PlanDS.СкрытьПериод.NewСкрытьПериодRow()
                  newVisPer.КодПлана = Me.PlanParamRow.КодПлана
                  newVisPer.Номер = (kurs - 1) * fPlanMod.CountS + session
                  newVisPer.Тип = 2
                  fPlanMod.RUP.PlanDS.СкрытьПериод.Rows.Add(newVisPer)
                End If
              End If
            End If
          Next session
        Next kurs
      End If

      chkCmbCourse.Properties.Items.Clear()
      For i As Integer = 1 To fPlanMod.CountC
        If Not fPlanMod.RUP.Settings.HideCourse(i) Then
          chkCmbCourse.Properties.Items.Add(i.ToString, If(fDesPlanMod.VisVisibleCourse(i), CheckState.Checked, CheckState.Unchecked), rbtFilterCourse.Checked)
        End If
      Next i

      '28
      If PlanParamRow.IsViewHinWeekNull Then
        rbtHoursInW.Checked = DesPlanMod.IsHoursInW
      Else
        rbtHoursInW.Checked = GetValueIsDBNull(PlanParamRow("ViewHinWeek"))
      End If
      '29
      If PlanParamRow.IsShowHInterImNull Or Not fPlanMod.RUP.Settings.SaveParam Then
        chkHoursInter.Checked = DesPlanMod.VisInterHours
      Else
        chkHoursInter.Checked = GetValueIsDBNull(PlanParamRow("ShowHInterIm"))
      End If

      If PlanParamRow.IsShowHDistImNull Or Not fPlanMod.RUP.Settings.SaveParam Then
        chkHoursDist.Checked = DesPlanMod.VisDistHours
      Else
        chkHoursDist.Checked = GetValueIsDBNull(PlanParamRow("ShowHDistIm"))
      End If
      '30
      If PlanParamRow.IsShowHPrPreparingImNull Or Not fPlanMod.RUP.Settings.SaveParam Then
        chkHoursPrPreparing.Checked = DesPlanMod.VisPrPreparingHours
      Else
        chkHoursPrPreparing.Checked = GetValueIsDBNull(PlanParamRow("ShowHPrPreparingIm"))
      End If

      If PlanParamRow.IsShowCtrlInSessionNull Or Not fPlanMod.RUP.Settings.SaveParam Then
        chkCtrlInSession.Checked = DesPlanMod.VisCtrlSession
      Else
        chkCtrlInSession.Checked = GetValueIsDBNull(PlanParamRow("ShowCtrlInSession"))
      End If

      rbtFilterCourse.Checked = .IsFilterCourse
      rbtFilterImestr.Checked = .IsFilterImestr
      rbtFilterSession.Checked = .IsFilterSession
      If Not .IsFilterCourse And Not .IsFilterImestr And Not .IsFilterSession Then
        If fPlanMod.CountS = 0 Then
          rbtFilterImestr.Checked = True
          chkCmbImestr.CheckAll()
        Else
          rbtFilterSession.Checked = True
          chkCmbSession.CheckAll()
        End If
      End If
    End With
    If vPlanMod.RUP.IsWithoutZE Then
      chkHoursItogo.Text = "- экспертное"
      chkZET.Checked = False
      chkZETExp.Checked = False
      chkZETFact.Checked = False
      chkHinZET.Checked = False
      chkZETPereatt.Checked = False
      chkZETOstIzuch.Checked = False
      chkZET.Enabled = False
      chkZETExp.Enabled = False
      chkZETFact.Enabled = False
      chkHinZET.Enabled = False
      chkZETPereatt.Enabled = False
      chkZETOstIzuch.Enabled = False
      GroupBoxZET.Visible = False
    End If


    If vPlanMod.RUP.EduDPO Then
      chkZETExp.Checked = Not vPlanMod.RUP.IsWithoutZE
      chkZETFact.Checked = Not vPlanMod.RUP.IsWithoutZE
      chkHinZET.Checked = Not vPlanMod.RUP.IsWithoutZE
      chkHoursItogo.Checked = Not vPlanMod.RUP.IsWithoutZE
      fDesPlanMod.ColumnsColl("ZETFact").IsVisible = chkZETFact.Checked
      GroupBoxZET.Enabled = Not vPlanMod.RUP.IsWithoutZE
      chkZET.Checked = chkZET.Checked And Not vPlanMod.RUP.IsWithoutZE
      chkZET.Enabled = Not vPlanMod.RUP.IsWithoutZE
      If vPlanMod.RUP.IsWithoutZE Then
        chkHoursItogo.Text = "- экспертное"
      End If

      GroupBox10.Visible = vPlanMod.RUP.Settings.Indiv OrElse vPlanMod.RUP.Settings.Sokr
      GroupBox11.Visible = vPlanMod.RUP.Settings.Indiv OrElse vPlanMod.RUP.Settings.Sokr
    End If


    If vPlanMod.RUP.EduOO Then
      chkZETExp.Checked = False
      chkZETFact.Checked = False
      chkHinZET.Checked = False
      GroupBoxZET.Visible = False
      chkCmpt.Checked = False
      chkCmpt.Visible = False
      chkControls.Checked = False
      GroupBox10.Visible = False
      GroupBox11.Visible = False
      chkHoursItogo.Checked = False
      chkHoursItogo.Visible = False
      chkPHoursEx.Checked = False
      chkPHoursEx.Visible = False
      chkPHoursDist.Checked = False
      chkPHoursDist.Visible = False
      chkPHoursInter.Checked = False
      chkPHoursInter.Visible = False
      chkPHoursPrPreparing.Checked = False
      chkPHoursPrPreparing.Visible = False

      chkPHoursSRS.Location = chkPHoursAudN.Location
      chkPHoursAudN.Location = chkPHoursAud.Location
      chkPHoursAud.Location = chkPHoursItogo.Location
      chkPHoursItogo.Location = chkHoursItogo.Location
      chkZET.Checked = False
      chkZET.Visible = False
      chkItogo.Location = chkZET.Location

      chkPHoursAudPercent.Visible = False
      chkHoursInter.Visible = False
      chkHoursDist.Visible = False
      chkHoursPrPreparing.Visible = False
      chkCtrlInSession.Visible = False

      rbtFilterCourse.Text = "По классам"
      rbtFilterImestr.Text = If(fPlanMod.RUP.CountI = 2, "По п/годиям", "По четвертям")
      rbtFilterSession.Visible = False
      chkCmbSession.Visible = False
      GroupBox2.Height = 103
      GroupBox12.Location = New System.Drawing.Point(GroupBox12.Location.X, 193)
      GroupBox12.Height = 70
      GroupBox3.Height = 320
      GroupBox6.Height = 270

      Me.Height = 430
    ElseIf Not vPlanMod.RUP.EduSPO_NPO Then
      chkLevel.Checked = False
      chkLevel.Visible = False
      chkIndex.Location = New System.Drawing.Point(chkIndex.Location.X, chkZETExp.Location.Y)
      chkCmpt.Location = New System.Drawing.Point(chkCmpt.Location.X, chkZETExp.Location.Y)
      chkKaf.Location = New System.Drawing.Point(chkKaf.Location.X, chkHinZET.Location.Y)
      chkKafName.Location = New System.Drawing.Point(chkKafName.Location.X, chkHinZET.Location.Y)
    End If

    chkETFact.Visible = vPlanMod.RUP.flagUGU
    If PlanParamRow.IsShowETFactNull Then
      chkETFact.Checked = vPlanMod.RUP.flagUGU AndAlso Me.fDesPlanMod.ColumnsColl("ETFact").IsVisible
    Else
      chkETFact.Checked = (vPlanMod.RUP.flagUGU AndAlso CBool(PlanParamRow("ShowETFact")))
    End If

    chkET.Visible = vPlanMod.RUP.flagUGU
    If PlanParamRow.IsShowETImNull Then
      chkET.Checked = vPlanMod.RUP.flagUGU AndAlso (Me.fDesPlanMod.ColumnsColl("ET1").IsVisible OrElse Me.fDesPlanMod.ColumnsColl("ET_C1").IsVisible)
    Else
      chkET.Checked = (vPlanMod.RUP.flagUGU AndAlso CBool(PlanParamRow("ShowETIm")))
    End If

    chkET_VZ.Visible = vPlanMod.RUP.flagUGU
    If PlanParamRow.IsShowET_VZNull Then
      Dim b = False
      For Each vz As cVidZan In vPlanMod.ParentPlan.CollVZ
        b = Me.fDesPlanMod.ColumnsColl(vz.Abbr + "ET1").IsVisible
        If b Then Exit For
      Next
      chkET_VZ.Checked = If(vPlanMod.RUP.flagUGU, b, False)
    Else
      chkET_VZ.Checked = (vPlanMod.RUP.flagUGU AndAlso CBool(PlanParamRow("ShowET_VZ")))
    End If

  End Sub
End Class
