' Builds the label rows of the plan grid's footer: the "Name" column gets one custom summary item
' per footer line, and the footer height is then sized to the number of items. UpdateSummaryName
' picks which labels to add from flags on fRUP and fModPlan, and StrTHour supplies the hour-unit
' prefix used inside most labels. Besides the grid passed in, the method writes the class fields
' CountSummary and MainGridFooter.FooterPanelHeight.
Imports FastReport
Imports System.Linq
Imports System.Data.SqlClient
Imports System.Exception
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors

Partial Public Class CGDPlanModule

#Region "Создание строки суммы по колонке Name"
    ''' <summary>
    ''' Rebuilds the footer label column from scratch on each call, so it can be rerun whenever plan
    ''' flags change.
    ''' </summary>
    Sub UpdateSummaryName(ByRef vGrid As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView)
        ' Clearing first keeps repeated calls from piling up duplicate label rows.
        vGrid.Columns("Name").Summary.Clear()
        ' Worked case: with IsWithoutZE false, academic hours, EduSPO3p and YPrWithTO both true, s
        ' becomes " Итого з.е./акад.часов (без факультативов и пр. практик)"; with IsWithoutZE
        ' true the "з.е./" part is dropped.
        Dim s As String = " Итого " & If(fRUP.IsWithoutZE, "", "з.е./") + StrTHour() + "часов (без факультативов" &
                          (If(fRUP.EduSPO3p,
                                " и" & If(fRUP.YPrWithTO, " пр.", "") & " практик",
                               "")) & ")"

        ' Under EduSPO3pp the label built above is discarded and replaced entirely.
        If fRUP.EduSPO3pp Then
            s = " Итого по обязательной и вариативной частям, " & StrTHour() & "часов"
        End If

        ' In this overload the third argument is the display format, so the label text itself is
        ' what the footer cell shows; "Itogi" is the field name stored with the item.
        vGrid.Columns("Name").Summary.Add(DevExpress.Data.SummaryItemType.Custom,
                                             "Itogi",
                                             s)

        ' When VisInfoOnCourses is set, only the total row exists, so the footer ends up one row
        ' high.
        If (Not VisInfoOnCourses) Then
            If fRUP.EduSPO_NPO Then
                If Not showCtrlFooter Then
                    ' Each practice label gets " (в т.ч. рассред.)" only if at least one plan row
                    ' has РассредПрактика = 1 with the matching ВидПрактики code, and ends in
                    ' weeks under EduSPO3p or in hours otherwise.
                    vGrid.Columns("Name").Summary.Add(DevExpress.Data.SummaryItemType.Custom,
                                                         "NamePrY",
                                                         " Учебные практики" &
                                                         If(fRUP.PlanDS.ПланыСтроки.Select("РассредПрактика = 1 AND ВидПрактики = " & 6).Length > 0,
                                                            " (в т.ч. рассред.)", "") &
                                                         If(fRUP.EduSPO3p,
                                                            ", нед.", ", " & StrTHour() & "часов"))
                    vGrid.Columns("Name").Summary.Add(DevExpress.Data.SummaryItemType.Custom,
                                                         "NamePrO",
                                                         " Производственные практики" &
                                                         If(fRUP.PlanDS.ПланыСтроки.Select("РассредПрактика = 1 AND ВидПрактики = " & 7).Length > 0,
                                                            " (в т.ч. рассред.)", "") &
                                                         If(fRUP.EduSPO3p,
                                                            ", нед.", ", " & StrTHour() & "часов"))
                    vGrid.Columns("Name").Summary.Add(DevExpress.Data.SummaryItemType.Custom,
                                                         "NamePrD",
                                                         " Производственная практика (преддипломная)" &
                                                         If(fRUP.PlanDS.ПланыСтроки.Select("РассредПрактика = 1 AND ВидПрактики = " & 72).Length > 0,
                                                            " (в т.ч. рассред.)", "") &
                                                         If(fRUP.EduSPO3p,
                                                            ", нед.", ", " & StrTHour() & "часов"))
                Else
                    ' Control types are looked up by the string keys "1", "2" and "3" in turn;
                    ' each label is the upper-cased name followed by the abbreviation, e.g. name
                    ' "abc" with abbreviation "x" gives " ABC (x)".
                    Dim iC As Integer = 1
                    Dim ctrlType = fModPlan.RUP.Plan.ControlsColl(iC.ToString)
                    vGrid.Columns("Name").Summary.Add(DevExpress.Data.SummaryItemType.Custom,
                                                      "NameFooCtrlEx",
                                              " " & UCase(ctrlType.Name) & " (" & ctrlType.Abbr & ")")
                    iC = 2
                    ctrlType = fModPlan.RUP.Plan.ControlsColl(iC.ToString)
                    vGrid.Columns("Name").Summary.Add(DevExpress.Data.SummaryItemType.Custom,
                                                   "NameFooCtrlZ",
                                              " " & UCase(ctrlType.Name) & " (" & ctrlType.Abbr & ")")

                    iC = 3
                    ctrlType = fModPlan.RUP.Plan.ControlsColl(iC.ToString)
                    vGrid.Columns("Name").Summary.Add(DevExpress.Data.SummaryItemType.Custom,
                                                "NameFooCtrlZo",
                                              " " & UCase(ctrlType.Name) & " (" & ctrlType.Abbr & ")")
                End If
                ' These two rows are added after either the practice or the control rows, and only
                ' within the EduSPO_NPO branch.
                If fRUP.EduSPO3pp Then
                    vGrid.Columns("Name").Summary.Add(DevExpress.Data.SummaryItemType.Custom,
                                                 "NamePAtt",
                                                 " Промежуточная аттестация, " & StrTHour() & "часов")
                    vGrid.Columns("Name").Summary.Add(DevExpress.Data.SummaryItemType.Custom,
                                                 "NameSPO3ppSum",
                                                (If(fModPlan.RUP.Settings.Spo3ppFooterSettingsON,
                                                    "Итого, ",
                                                    " Общий объем ОП, ") & StrTHour() & "часов (Макс. / Обяз.)"))
                End If
            End If
            ' AndAlso binds tighter than OrElse, so "году" is chosen when (ZaochF and CountI = 1)
            ' or asZaochF alone holds.
            vGrid.Columns("Name").Summary.Add(DevExpress.Data.SummaryItemType.Custom,
                                                 "WNagr",
                                        (If(fRUP.EduSPO3p OrElse fRUP.EduSPO3pp,
                                            " Максимальная", " Недельная") & " нагрузка в " &
                                             If(fRUP.ZaochF AndAlso fRUP.CountI = 1 OrElse fRUP.asZaochF,
                                                "году", "периодах обучения") &
                                              " (" & StrTHour() & "час/нед)"))
            If fRUP.EduSPO3p OrElse fRUP.EduSPO3pp Then
                vGrid.Columns("Name").Summary.Add(DevExpress.Data.SummaryItemType.Custom,
                                                 "ANagrN",
                                              " " & fRUP.LabelAudR(False, 0) &
                                                 If(fRUP.ZaochF, " (" & StrTHour() & "час/год)",
                                                                 " (" & StrTHour() & "час/нед)"))
            Else
                ' Here the condition reads ZaochF OrElse (OZF AndAlso CountS > 0); the
                ' physical-culture note is inserted when KontRForPhysCult(0) is positive.
                vGrid.Columns("Name").Summary.Add(DevExpress.Data.SummaryItemType.Custom,
                                             "ANagr",
                                          " " & fRUP.LabelContactR(False, 0) & If(fRUP.ModulPlan.KontRForPhysCult(0) > 0, "(без элек. дисц. по ф.к. и спорту)", "") &
                                If(fRUP.ZaochF OrElse fRUP.OZF AndAlso fRUP.CountS > 0, " (" & StrTHour() & "час/год)",
                                                                  " (" & StrTHour() & "час/нед)"))
            End If
            ' And evaluates both operands; when this test fails, the ZETCourse row still appears
            ' only if IsWithoutZE is false, so the footer may gain no row here.
            If fModPlan.CountS > 0 And fRUP.CountI = 1 Then
                vGrid.Columns("Name").Summary.Add(DevExpress.Data.SummaryItemType.Custom,
                                                 "Rezerv",
                                        " Резерв времени по сессиям")
            Else
                If fRUP.IsWithoutZE = False Then
                    vGrid.Columns("Name").Summary.Add(DevExpress.Data.SummaryItemType.Custom,
                                                 "ZETCourse",
                                        " з.е. на курсах (без факультативов)")
                End If
            End If
        End If
        ' ActiveCount is read after all additions and kept in CountSummary; at 20 pixels per row,
        ' for example, 7 labels make a 140-pixel footer.
        CountSummary = vGrid.Columns("Name").Summary.ActiveCount
        MainGridFooter.FooterPanelHeight = CountSummary * 20
    End Sub
#End Region

    ''' <summary>
    ''' TypeHours equal to 0 selects academic hours, any other value astronomical; fUpper only
    ''' capitalises the first letter, and the trailing dot lets callers glue on "часов" to form
    ''' "акад.часов".
    ''' </summary>
    Private Function StrTHour(Optional fUpper As Boolean = False)
        If Main.GetValueIsDBNull(fRUP.PlanParamRow.TypeHours) = 0 Then
            Return If(fUpper, "Акад.", "акад.")
        Else
            Return If(fUpper, "Астр.", "астр.")
        End If
    End Function
End Class
