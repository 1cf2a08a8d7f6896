' Applies the choices made in this view-settings dialog to the plan grid when OK is pressed, then
' records or resets the saved view state. OK_Button_Click reads the dialog's check boxes, radio
' buttons and checked combo lists. It sets IsVisible on named columns in fDesPlanMod.ColumnsColl
' and on the shared ColumnsVZColl and ColumnsCntrColl, and keeps per-semester and per-session hide
' rows in the plan's СкрытьПериод table in step. It then refilters the grid and either calls
' SaveParam or calls DefaultParam, which restores default flags on PlanParamRow and rewrites the
' СкрытьВидыРабот and СкрытьПериод rows. Column visibility must be set before those calls, because
' DefaultParam reads the HPlan columns' visibility and the IsVisible flags on the column
' collections.
Imports System.Xml.Serialization
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports SOLBEFEN
Partial Public Class DialogSetViewPlan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one new row to the plan's СкрытьВидыРабот table, tied to the current plan by
    ''' PlanParamRow.КодПлана. The itog flag is stored in the Itog field; DefaultParam passes True
    ''' for the HPlan total columns. It performs no duplicate check, so callers must first Select
    ''' for an existing row.
    ''' </summary>
    Private Sub AddRowInСкрытьВидыРабот(ByVal id As Integer, ByVal itog As Boolean)
        Dim Row As dsSOLBEFEN.СкрытьВидыРаботRow = fPlanMod.RUP.PlanDS.СкрытьВидыРабот.NewСкрытьВидыРаботRow
        Row.КодВидаРабот = id
        Row.КодПлана = PlanParamRow.КодПлана
        Row.Itog = itog
        fPlanMod.RUP.PlanDS.СкрытьВидыРабот.AddСкрытьВидыРаботRow(Row)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Stored before anything else so the row carries the save choice whatever branch runs at
        ' the end.
        PlanParamRow("FlagSaveParamView") = chkSaveParam.Checked
        With fPlanMod
            fDesPlanMod.ColumnsColl("Index").IsVisible = chkIndex.Checked
            fDesPlanMod.ColumnsColl("Cmpt").IsVisible = chkCmpt.Checked
            fDesPlanMod.ColumnsColl("Kaf").IsVisible = chkKaf.Checked
            fDesPlanMod.ColumnsColl("KafName").IsVisible = chkKafName.Checked
            fDesPlanMod.ColumnsColl("Subject").IsVisible = chkSubject.Checked
            fDesPlanMod.ColumnsColl("Level").IsVisible = chkLevel.Checked
            fDesPlanMod.ColumnsColl("ZETExp").IsVisible = chkZETExp.Checked
            fDesPlanMod.ColumnsColl("ZETFact").IsVisible = chkZETFact.Checked
            ' The ETFact column is only touched when flagUGU is set; otherwise its visibility is
            ' left as it was.
            If fPlanMod.RUP.flagUGU Then
                fDesPlanMod.ColumnsColl("ETFact").IsVisible = chkETFact.Checked
            End If

            fDesPlanMod.ColumnsColl("HoursItogo").IsVisible = chkHoursItogo.Checked
            fDesPlanMod.ColumnsColl("HPlanItogo").IsVisible = chkPHoursItogo.Checked
            fDesPlanMod.ColumnsColl("HPlanAud").IsVisible = chkPHoursAud.Checked
            fDesPlanMod.ColumnsColl("HPlanAudPercent").IsVisible = chkPHoursAudPercent.Checked

            ' Each item's Value is a key into ColumnsVZColl, and the HPlan column name is built
            ' from that entry's Name, so every listed value must exist in ColumnsVZColl.
            For Each item As CheckedListBoxItem In chkCmbHPlanVZ.Properties.Items
                fDesPlanMod.ColumnsColl("HPlan" & .ColumnsVZColl(item.Value).Name).IsVisible = item.CheckState = CheckState.Checked
                ' Only the item whose value is 103 has an extra percent column; its name uses the
                ' entry's Abbr rather than Name, and its visibility follows chkPHoursPrPercent
                ' rather than the item's own check state.
                If CInt(item.Value) = 103 Then fDesPlanMod.ColumnsColl("HPlanPercent" & fPlanMod.ColumnsVZColl(item.Value).Abbr).IsVisible = chkPHoursPrPercent.Checked
            Next

            fDesPlanMod.ColumnsColl("HPlanAudN").IsVisible = chkPHoursAudN.Checked
            fDesPlanMod.ColumnsColl("HPlanSRS").IsVisible = chkPHoursSRS.Checked
            fDesPlanMod.ColumnsColl("HPlanEx").IsVisible = chkPHoursEx.Checked
            fDesPlanMod.ColumnsColl("HPlanInter").IsVisible = chkPHoursInter.Checked
            fDesPlanMod.ColumnsColl("HPlanDist").IsVisible = chkPHoursDist.Checked
            fDesPlanMod.ColumnsColl("HPlanPrPreparing").IsVisible = chkPHoursPrPreparing.Checked

            fDesPlanMod.ColumnsColl("HinZET").IsVisible = chkHinZET.Checked
            fDesPlanMod.ColumnsColl("ZETPereatt").IsVisible = chkZETPereatt.Checked
            fDesPlanMod.ColumnsColl("HoursPereatt").IsVisible = chkHoursPereatt.Checked
            ' The HoursAudN columns for re-attestation, remaining study and the VarMax/VarAud
            ' pairs below are only updated when EduSPO_NPO is set. Each pair of Var columns shares
            ' one check box.
            If fDesPlanMod.PlanMod.RUP.EduSPO_NPO Then
                fDesPlanMod.ColumnsColl("HoursAudNPereatt").IsVisible = chkHoursPereattAudN.Checked
            End If
            fDesPlanMod.ColumnsColl("ZETOstIzuch").IsVisible = chkZETOstIzuch.Checked
            fDesPlanMod.ColumnsColl("HoursOstIzuch").IsVisible = chkHoursOstIzuch.Checked
            If fDesPlanMod.PlanMod.RUP.EduSPO_NPO Then
                fDesPlanMod.ColumnsColl("HoursAudNOstIzuch").IsVisible = chkHoursOstIzuchAudN.Checked
            End If
            If fDesPlanMod.PlanMod.RUP.EduSPO_NPO Then
                fDesPlanMod.ColumnsColl("VarMaxBase").IsVisible = chkVarMax.Checked
                fDesPlanMod.ColumnsColl("VarMaxVar").IsVisible = chkVarMax.Checked
                fDesPlanMod.ColumnsColl("VarAudBase").IsVisible = chkVarAud.Checked
                fDesPlanMod.ColumnsColl("VarAudVar").IsVisible = chkVarAud.Checked
            End If
            ' These mode flags are stored on fDesPlanMod before the per-period loop, which reads
            ' the same check boxes to decide the Inter, Dist, PrPreparing and per-week columns.
            fDesPlanMod.IsHoursInW = rbtHoursInW.Checked
            fDesPlanMod.InterHours = chkHoursInter.Checked
            fDesPlanMod.DistHours = chkHoursDist.Checked
            fDesPlanMod.PrPreparingHours = chkHoursPrPreparing.Checked

            fDesPlanMod.CtrlSession = chkCtrlInSession.Checked
            ' k counts the checked control forms so that the band caption below can choose between
            ' a short and a full text.
            Dim k As Integer = 0
            For Each item As CheckedListBoxItem In chkCmbControls.Properties.Items
                If item.CheckState = CheckState.Checked Then k += 1

                ' The flag is set both on the shared ColumnsCntrColl entry, which DefaultParam
                ' later reads, and on the grid column with the same name.
                .ColumnsCntrColl(item.Value).IsVisible = (item.CheckState = CheckState.Checked)
                fDesPlanMod.ColumnsColl(.ColumnsCntrColl(item.Value).Name).IsVisible = (item.CheckState = CheckState.Checked)
                ' The re-attestation copy of a control column, named with a trailing P, needs the
                ' form checked, chkCtrlPereatt checked and VisSokrColumn(False) to be true.
                fDesPlanMod.ColumnsColl(.ColumnsCntrColl(item.Value).Name & "P").IsVisible = (item.CheckState = CheckState.Checked) And chkCtrlPereatt.Checked _
                    And fDesPlanMod.VisSokrColumn(False)
            Next
            ' With three or fewer forms checked the band is narrow, so the abbreviated caption is
            ' used; with four or more the full caption is used.
            fDesPlanMod.MainGridHeader.Bands("grControlBandH").Caption = If(k < 4, "Формы пром. атт.", "Формы промежуточной аттестации")
            For Each item As CheckedListBoxItem In chkCmbVZ.Properties.Items
                ' The warning is shown only when AllowPAtt is off, the item is the Controls hours
                ' type and it is checked; AndAlso stops evaluation before MessageBox.Show
                ' otherwise. Pressing Cancel unchecks the item before its visibility is applied
                ' below, so the Controls column stays hidden.
                If Not fPlanMod.RUP.Settings.AllowPAtt AndAlso item.Value = HoursType.Controls AndAlso item.CheckState AndAlso MessageBox.Show("В настройках отображения видов работ выбраны часы на контроль, хотя " & If(fPlanMod.RUP.EduSPO3p3pp AndAlso fPlanMod.RUP.Settings.SPOPAttMode = 1, "в текущем плане отключена детализация часов промежуточной аттестации.",
                                                        "в СПО ФГОС-3+ эта информация не предполагается.") & vbNewLine & "Отображение данной информации рекомендуется только в случае, если у Вас по ошибке в плане были указаны часы на контроль!" & vbNewLine & "Столбец будет отображен только на время текущего сеанса работы, чтобы была возможность удаления лишних часов, и скрыт при следующей загрузке плана!" & vbNewLine &
                                                        "Если выбор был сделан непреднамеренно, нажмите кнопку Отмена", "Подтверждение", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
                    item.CheckState = CheckState.Unchecked
                End If
                ' Visibility of a work-type column is only taken from the list when rbtHours is
                ' checked; in any other display mode the existing IsVisible value is kept.
                .ColumnsVZColl(item.Value).IsVisible = If(rbtHours.Checked, item.CheckState = CheckState.Checked, .ColumnsVZColl(item.Value).IsVisible)
            Next
            ' The total, classroom and optional classroom entries are driven by their own check
            ' boxes, overriding whatever the loop above set for them.
            .ColumnsVZColl(VidRabFilters.НеВыбрано).IsVisible = chkItogo.Checked
            .ColumnsVZColl(VidRabFilters.Аудиторные).IsVisible = chkAud.Checked
            .ColumnsVZColl(VidRabFilters.АудиторныеНеОбязательные).IsVisible = chkAudN.Checked

            ' The outer loop runs over course indexes 1 to CountC; each pass sets the course
            ' columns and then either the semester columns (when CountS is 0) or the session
            ' columns.
            Dim cnt As Integer = .CountC
            For i As Integer = 1 To cnt

                fPlanMod.RUP.Settings.VisibleZETPlan = chkZET.Checked
                fPlanMod.RUP.Settings.VisibleETPlan = chkET.Checked

                Dim visible As Boolean = False
                ' A course counts as visible only if it is not hidden in the plan settings and its
                ' item, looked up by the course number as a string key, is checked.
                If Not .RUP.Settings.HideCourse(i) AndAlso chkCmbCourse.Properties.Items.Item(i.ToString).CheckState = CheckState.Checked Then visible = True

                ' Course-level columns carry a _C suffix with the course number and also need the
                ' course filter radio button to be selected.
                fDesPlanMod.ColumnsColl("ZET_C" & i.ToString).IsVisible = chkZET.Checked And rbtFilterCourse.Checked And visible

                If fPlanMod.RUP.flagUGU Then fDesPlanMod.ColumnsColl("ET_C" & i.ToString).IsVisible = chkET.Checked And rbtFilterCourse.Checked And visible
                For Each col As CColumn In .ColumnsVZColl
                    fDesPlanMod.ColumnsColl(col.Name & "_C" & i.ToString).IsVisible = col.IsVisible And rbtFilterCourse.Checked And visible
                    If col.HasPrPreparing Then
                        ' The PrPreparing course column also requires the base course column set
                        ' on the line above to be visible, so that line must run first.
                        fDesPlanMod.ColumnsColl(String.Concat(col.Name, "PrPreparing_C", i.ToString)).IsVisible = col.IsVisible And rbtFilterCourse.Checked And visible And chkHoursPrPreparing.Checked And fDesPlanMod.ColumnsColl(col.Name & "_C" & i.ToString).IsVisible
                    End If
                Next
                ' CountS of 0 means the plan has no sessions, so columns are laid out by semester;
                ' otherwise the session branch below is used.
                If fPlanMod.CountS = 0 Then
                    For j As Integer = 1 To .CountI
                        visible = False
                        If Not .RUP.Settings.HideCourse(i) Then
                            ' Semester numbers run on across courses: number = (i - 1) * CountI +
                            ' j. With CountI = 2, course 3, semester 2 gives 6, which is used as
                            ' the list key, the СкрытьПериод Номер and the column suffix.
                            If chkCmbImestr.Properties.Items.Item(((i - 1) * .CountI + j).ToString).CheckState = CheckState.Checked Then
                                visible = True
                                ' A checked semester is unhidden by deleting every СкрытьПериод
                                ' row of type Semestr with that number.
                                Dim row() As dsSOLBEFEN.СкрытьПериодRow = .RUP.PlanDS.СкрытьПериод.Select("Номер=" & (i - 1) * .CountI + j & " and Тип=" & CShowPeriod.Semestr)
                                For n As Integer = 0 To row.Length - 1
                                    row(n).Delete()
                                Next
                            Else
                                ' An unchecked semester is recorded as hidden only when the plan's
                                ' SaveParam setting is on, so the choice is not kept for plans
                                ' without it.
                                If .RUP.Settings.SaveParam Then
                                    Dim NewRow = .RUP.PlanDS.СкрытьПериод.NewСкрытьПериодRow
                                    NewRow.КодПлана = PlanParamRow.КодПлана
                                    NewRow.Номер = (i - 1) * .CountI + j
                                    NewRow.Тип = CShowPeriod.Semestr
                                    .RUP.PlanDS.СкрытьПериод.Rows.Add(NewRow)
                                End If
                            End If
                        End If
                        fDesPlanMod.ColumnsColl("ZET" & ((i - 1) * .CountI + j).ToString).IsVisible = chkZET.Checked And rbtFilterImestr.Checked And visible
                        If fPlanMod.RUP.flagUGU Then fDesPlanMod.ColumnsColl("ET" & ((i - 1) * .CountI + j).ToString).IsVisible = chkET.Checked And rbtFilterImestr.Checked And visible
                        For Each col As CColumn In .ColumnsVZColl
                            ' A semester hours column is shown when its work type is visible and
                            ' either hours mode is selected, or it is a main classroom type while
                            ' interactive or distance hours are on, or it is the total column with
                            ' chkItogo checked in an SPO/NPO plan. The semester filter and the
                            ' semester's own visibility must also hold.
                            fDesPlanMod.ColumnsColl(col.Name & ((i - 1) * .ParentPlan.CountI + j).ToString).IsVisible = (col.IsVisible AndAlso (rbtHours.Checked Or
                                                        (col.IsAud And col.IsMain And (chkHoursInter.Checked Or chkHoursDist.Checked)) Or
                                                        (col.ID = VidRabFilters.НеВыбрано AndAlso chkItogo.Checked AndAlso .RUP.EduSPO_NPO))) And rbtFilterImestr.Checked And visible
                            If col.IsAud And col.IsMain Then
                                ' Per-week columns, named with ВНед, exist only for main classroom
                                ' types and need the hours-per-week radio button.
                                fDesPlanMod.ColumnsColl(col.Name & "ВНед" & ((i - 1) * .ParentPlan.CountI + j).ToString).IsVisible = col.IsVisible _
                                    And rbtHoursInW.Checked And rbtFilterImestr.Checked And visible
                            End If
                            If col.HasInter Then
                                fDesPlanMod.ColumnsColl(col.Name & "Inter" & ((i - 1) * .ParentPlan.CountI + j).ToString).IsVisible = col.IsVisible And chkHoursInter.Checked And rbtFilterImestr.Checked And visible
                            End If
                            If col.HasDistH Then
                                fDesPlanMod.ColumnsColl(col.Name & "Dist" & ((i - 1) * .ParentPlan.CountI + j).ToString).IsVisible = col.IsVisible And chkHoursDist.Checked And rbtFilterImestr.Checked And visible
                            End If
                            If col.HasPrPreparing Then
                                fDesPlanMod.ColumnsColl(col.Name & "PrPreparing" & ((i - 1) * .ParentPlan.CountI + j).ToString).IsVisible = col.IsVisible And chkHoursPrPreparing.Checked And rbtFilterImestr.Checked And visible
                            End If
                            If fPlanMod.RUP.flagUGU AndAlso col.IsMain Then
                                ' The ET column for a work type is only updated when the lookup
                                ' returns a column, so work types without one are skipped.
                                If fDesPlanMod.ColumnsColl(col.Name & "ET" & ((i - 1) * .CountI + j).ToString) IsNot Nothing Then fDesPlanMod.ColumnsColl(col.Name & "ET" & ((i - 1) * .CountI + j).ToString).IsVisible = (col.IsVisible AndAlso chkET_VZ.Checked) And rbtFilterImestr.Checked And visible
                            End If
                        Next
                    Next
                Else
                    ' In the session branch visible starts false for each course; a course hidden
                    ' in settings therefore leaves all its session columns hidden.
                    visible = False
                    If rbtFilterCourse.Checked Then
                        If Not .RUP.Settings.HideCourse(i) Then
                            If chkCmbCourse.Properties.Items.Item(i.ToString).CheckState = CheckState.Checked Then
                                visible = True
                            End If
                            For Each col As CColumn In .ColumnsVZColl
                                ' In course mode only the per-course work-type columns are updated
                                ' here, and they also require hours mode.
                                fDesPlanMod.ColumnsColl(col.Name & "_C" & i.ToString).IsVisible = col.IsVisible And rbtHours.Checked And visible
                            Next
                        End If
                    Else
                        ' First pass: the course is treated as visible if any of its sessions is
                        ' checked, which drives the ZET column of the course's first semester.
                        For j As Integer = 1 To .CountS
                            If Not .RUP.Settings.HideCourse(i) Then
                                If chkCmbSession.Properties.Items.Item((i - 1) * .CountS + j - 1).CheckState = CheckState.Checked Then
                                    visible = True
                                End If
                            End If
                        Next
                        ' The ZET column is keyed by semester number, (i - 1) * CountI + 1, not by
                        ' session number.
                        fDesPlanMod.ColumnsColl("ZET" & ((i - 1) * .CountI + 1).ToString).IsVisible = chkZET.Checked And visible

                        For j As Integer = 1 To .CountS
                            visible = False
                            If Not .RUP.Settings.HideCourse(i) Then
                                ' chkCmbSession items are read by zero-based position: with CountS
                                ' = 3, course 2, session 1 is item 3, while its session number is
                                ' 4.
                                If chkCmbSession.Properties.Items.Item((i - 1) * .CountS + j - 1).CheckState = CheckState.Checked Then
                                    visible = True
                                    ' As with semesters, a checked session deletes its
                                    ' СкрытьПериод rows of type Session, and an unchecked one adds
                                    ' a row only when SaveParam is on.
                                    Dim row() As dsSOLBEFEN.СкрытьПериодRow = .RUP.PlanDS.СкрытьПериод.Select("Номер=" & (i - 1) * .CountS + j & " and Тип=" & CShowPeriod.Session)
                                    For n As Integer = 0 To row.Length - 1
                                        row(n).Delete()
                                    Next
                                Else
                                    If .RUP.Settings.SaveParam Then
                                        Dim NewRow = .RUP.PlanDS.СкрытьПериод.NewСкрытьПериодRow
                                        NewRow.КодПлана = PlanParamRow.КодПлана
                                        NewRow.Номер = (i - 1) * .CountS + j
                                        NewRow.Тип = CShowPeriod.Session
                                        .RUP.PlanDS.СкрытьПериод.Rows.Add(NewRow)
                                    End If
                                End If
                            End If

                            For Each col As CColumn In .ColumnsVZColl
                                ' Session columns carry an _S suffix with the session number and
                                ' follow the same hours-mode or interactive/distance rule as the
                                ' semester columns, without a filter radio button check.
                                fDesPlanMod.ColumnsColl(col.Name & "_S" & ((i - 1) * .CountS + j).ToString).IsVisible = col.IsVisible And (rbtHours.Checked Or (col.IsAud And col.IsMain And (chkHoursInter.Checked Or chkHoursDist.Checked))) And visible

                                If col.HasInter Then fDesPlanMod.ColumnsColl(col.Name & "Inter_S" & ((i - 1) * .CountS + j).ToString).IsVisible = col.IsVisible And chkHoursInter.Checked And visible
                                If col.HasDistH Then fDesPlanMod.ColumnsColl(col.Name & "Dist_S" & ((i - 1) * .CountS + j).ToString).IsVisible = col.IsVisible And chkHoursDist.Checked And visible
                                If col.HasPrPreparing Then
                                    fDesPlanMod.ColumnsColl(String.Concat(col.Name, "PrPreparing_S", ((i - 1) * .CountS + j).ToString)).IsVisible = col.IsVisible _
                                        And chkHoursPrPreparing.Checked _
                                        And visible
                                End If
                            Next
                            ' The per-session control column depends only on the session being
                            ' visible and chkCtrlInSession.
                            fDesPlanMod.ColumnsColl("Control_S" & ((i - 1) * .CountS + j).ToString).IsVisible = (visible) And chkCtrlInSession.Checked
                        Next
                    End If
                End If
            Next
            ' Called after all per-period visibility has been set; the filter flags stored next
            ' are then used by FilterData.
            fDesPlanMod.SetExInvisibleInSPO3p()
            fDesPlanMod.IsFilterCourse = rbtFilterCourse.Checked
            fDesPlanMod.IsFilterImestr = rbtFilterImestr.Checked
            fDesPlanMod.IsFilterSession = rbtFilterSession.Checked

            ' The active program code is passed through GetValueIsDBNull, so the grid is
            ' refiltered even when the plan row holds no code.
            fDesPlanMod.FilterData(GetValueIsDBNull(fPlanMod.RUP.MyPlanRow("КодАктивногоООП")))
        End With
        ' Runs only after all column flags are set, because DefaultParam reads the HPlan column
        ' and collection visibility decided above.
        If chkSaveParam.Checked Then
            SaveParam()
        Else
            DefaultParam()
        End If
        ' Marks the plan view as changed before the dialog closes with an OK result.
        fPlanMod.RUP.isChangeView = True
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets PlanParamRow to the default display flags and rewrites the hide tables to match the
    ''' columns now visible. The ET-related flags follow flagUGU, so plans without it get them off.
    ''' </summary>
    Private Sub DefaultParam()
        PlanParamRow("ShowIndex") = True
        PlanParamRow("ShowCmpt") = True
        PlanParamRow("ShowKafCode") = True
        PlanParamRow("ShowKafName") = True
        PlanParamRow("FlagShowLevelDisc") = False
        PlanParamRow("FlagShowSubjectDisc") = False
        PlanParamRow("ShowZETExp") = True
        PlanParamRow("ShowZETFact") = True
        PlanParamRow("ShowETFact") = fPlanMod.RUP.flagUGU
        PlanParamRow("ShowHFromZET") = True
        PlanParamRow("ShowHFromPlan") = True
        PlanParamRow("ShowItogoKontact") = True
        PlanParamRow("ShowItogoAud") = False
        PlanParamRow("ShowItogoSRS") = True
        PlanParamRow("ShowItogoCtrl") = True
        PlanParamRow("ShowItogoInter") = False
        PlanParamRow("ShowItogoDist") = False
        PlanParamRow("ShowItogoPrPreparing") = False
        PlanParamRow("ShowHinZET") = True
        PlanParamRow("ShowZETIm") = True
        PlanParamRow("ShowETIm") = fPlanMod.RUP.flagUGU
        PlanParamRow("ShowHItogIm") = False
        PlanParamRow("ShowHKontactIm") = False
        PlanParamRow("ShowHAudIm") = False
        PlanParamRow("ViewHinWeek") = False
        PlanParamRow("ShowHInterIm") = False
        PlanParamRow("ShowHDistIm") = False
        PlanParamRow("ShowHPrPreparingIm") = False
        PlanParamRow("ShowZETPereatt") = True
        PlanParamRow("ShowHoursPereatt") = True
        PlanParamRow("ShowZETOstIzuch") = True
        PlanParamRow("ShowHoursOstIzuch") = True
        PlanParamRow("ShowET_VZ") = fPlanMod.RUP.flagUGU
        ' row is reused for each Select result; each query comes from GetQueryVisWork for a work
        ' type and an Itog flag.
        Dim row() As dsSOLBEFEN.СкрытьВидыРаботRow = Nothing
        ' For control forms, only non-total hide rows are removed, and only when the form is
        ' currently visible; rows for hidden forms are kept.
        For Each col As CColumn In fPlanMod.ColumnsCntrColl
            row = fPlanMod.RUP.PlanDS.СкрытьВидыРабот.Select(fPlanMod.GetQueryVisWork(col.ID, False))
            If col.IsVisible And row.Length > 0 Then
                For Each r In row
                    r.Delete()
                Next
            End If
        Next
        ' Main work types other than Controls and IndividPlan get a total hide row when their
        ' HPlan column is hidden and no such row exists yet. This avoids duplicates because
        ' AddRowInСкрытьВидыРабот does not check.
        For Each col As CColumn In fPlanMod.ColumnsVZColl
            If col.IsMain And Not col.ID = HoursType.Controls And Not col.ID = HoursType.IndividPlan Then
                row = fPlanMod.RUP.PlanDS.СкрытьВидыРабот.Select(fPlanMod.GetQueryVisWork(col.ID, True))
                If Not fDesPlanMod.ColumnsColl("HPlan" & col.Name).IsVisible And row.Length = 0 Then AddRowInСкрытьВидыРабот(col.ID, True)
            End If
            ' Non-total hide rows are then dropped for every visible work type, hidden types
            ' keeping theirs.
            row = fPlanMod.RUP.PlanDS.СкрытьВидыРабот.Select(fPlanMod.GetQueryVisWork(col.ID, False))
            If col.IsVisible And row.Length > 0 Then
                For Each r In row
                    r.Delete()
                Next
            End If
        Next
        ' Every СкрытьПериод row is deleted, including any added earlier in the same OK click, so
        ' no semester or session stays hidden.
        Dim rowStr() As dsSOLBEFEN.СкрытьПериодRow = fPlanMod.RUP.PlanDS.СкрытьПериод.Select
        For Each r In rowStr
            r.Delete()
        Next
    End Sub
End Class
