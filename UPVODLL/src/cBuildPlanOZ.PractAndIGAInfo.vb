' Reconciles the ZET, weeks and days entered on a plan's ГИА rows with the per-course,
' per-semester targets in GYP. It then totals ZET for ПР and ГИА rows into ZETForPrAndIGA.
' InfoAboutPractAndIGA is the entry point. It clears the totals and runs CheckInfoGIA, either once
' for all ГИА rows or separately for the ДГ and ГО kinds when DetailGiA is set, and only then
' sums, so the totals include every adjustment. CheckInfoGIA edits ПланыНовыеЧасы rows of PlanDS
' in place and refreshes each ГИА row's ЗЕТфакт. As a last step it moves the objects' other
' work-type rows into the last semester that carries ZET.
Imports SOLBEFEN.dsSOLBEFEN.ПланыРабочееВремяСтрокиRow
Imports System.Data.SqlClient
Partial Public Class cBuildPlanOZ

    'Информация о проф руководстве и ИГА
    Private Sub InfoAboutPractAndIGA(ByRef IsGood As Boolean, ByVal vIDProfil As Integer)
        ' Keeps rows whose КодООП, with null read as 0, equals either the plan's own КодООП or the
        ' given profile; CheckInfoGIA builds the same filter.
        Dim strFilter As String
        strFilter = "(IsNull(КодООП,0)=" & Main.GetValueIsDBNull(MyPlanRow("КодООП")) & " or IsNull(КодООП,0)=" & vIDProfil & ")"
        Dim arRowsStr() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        ' Selects non-dispersed ПР rows and all ГИА rows that have a discipline. Their hours are
        ' read only after CheckInfoGIA has run, so adjusted amounts are counted.
        arRowsStr = _
            PlanDS.ПланыСтроки.Select( _
            "(ТипОбъекта=" & SOLBEFEN.Modul2.ЭДиалог.ПР & " and РассредПрактика=false or " _
            & "ТипОбъекта=" & SOLBEFEN.Modul2.ЭДиалог.ГИА & ") and Дисциплина<>'' and " & strFilter)
        Dim arRowsChas() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
        Dim rStr As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        Dim rChas As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
        Dim i, j As Integer
        ' The totals are indexed from 1 to CountC and 1 to CountI and must be cleared here,
        ' because the loop below only adds to them.
        For i = 1 To CountC
            For j = 1 To CountI
                ZETForPrAndIGA(i, j) = 0
            Next
        Next
        ' With DetailGiA, each kind is checked against its own GYP targets; otherwise one pass
        ' uses the combined ZET_IGA, nW_IGA and nD_IGA targets.
        If DetailGiA Then
            CheckInfoGIA(vIDProfil, SOLBEFEN.Modul2.ЭДиалог.ДГ)
            CheckInfoGIA(vIDProfil, SOLBEFEN.Modul2.ЭДиалог.ГО)
        Else
            CheckInfoGIA(vIDProfil)
        End If

        For Each rStr In arRowsStr
            ' Only ПРО work with КодТипаЧасов 0 counts as ZET here.
            arRowsChas = _
                PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rStr.Код & " and КодВидаРаботы=" & SOLBEFEN.Modul2.ЭДиалог.ПРО & " and КодТипаЧасов=0")
            For Each rChas In arRowsChas
                ' Hours rows with course or semester 0 have no cell in the 1-based totals, so they
                ' are skipped.
                If rChas.Курс <> 0 And rChas.Семестр <> 0 Then
                    ZETForPrAndIGA(rChas.Курс, rChas.Семестр) += Main.GetValueIsDBNull(rChas("Количество"))
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' vTypeGIA 0 takes every ГИА row; any other value keeps only rows whose ВидПрактики matches.
    ''' For each course and semester cell, the method first fixes the ZET surplus or shortfall and
    ''' then the days surplus or shortfall.
    ''' </summary>
    Private Sub CheckInfoGIA(ByVal vIDProfil As Integer, Optional ByVal vTypeGIA As Integer = 0)
        Dim strFilter, strSort As String
        strFilter = "(IsNull(КодООП,0)=" & Main.GetValueIsDBNull(MyPlanRow("КодООП")) & " or IsNull(КодООП,0)=" & vIDProfil & ")"
        strSort = "Порядок ASC"
        Dim arRowsStr() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        ' Sorting by Порядок fixes which rows absorb a shortfall or give up a surplus first.
        arRowsStr = PlanDS.ПланыСтроки.Select(
                  "ТипОбъекта=" & SOLBEFEN.Modul2.ЭДиалог.ГИА & IIf(vTypeGIA = 0, "", " and ВидПрактики=" & vTypeGIA) & " and Дисциплина<>'' and " & strFilter, strSort)
        ' With no matching rows nothing is changed, including the final move of other work types.
        If arRowsStr.Length <> 0 Then
            Dim arrRowsChas() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
            Dim c, i As Integer
            For c = 1 To CountC
                For i = 1 To CountI
                    Dim IGAtemp As Single = 0
                    Dim nWeekTemp As Integer = 0
                    Dim nDaysTemp As Integer = 0
                    Dim ZetTemp As Single = 0
                    Dim nWeek As Integer = 0
                    Dim nDays As Integer = 0
                    ' A vTypeGIA other than 0, ДГ or ГО leaves all three targets at zero.
                    Select Case vTypeGIA
                        Case 0
                            ZetTemp = GYP(c)(i).ZET_IGA
                            nWeek = GYP(c)(i).nW_IGA
                            nDays = GYP(c)(i).nD_IGA
                        Case SOLBEFEN.Modul2.ЭДиалог.ДГ
                            ZetTemp = GYP(c)(i).ZET_iga_sym(SOLBEFEN.Modul2.ЭДиалог.ДГ)
                            nWeek = GYP(c)(i).nW_D
                            nDays = GYP(c)(i).nD_D
                        Case SOLBEFEN.Modul2.ЭДиалог.ГО
                            ZetTemp = GYP(c)(i).ZET_iga_sym(SOLBEFEN.Modul2.ЭДиалог.ГО)
                            nWeek = GYP(c)(i).nW_G
                            nDays = GYP(c)(i).nD_G
                    End Select
                    Dim rStrGIA As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
                    For Each rStrGIA In arRowsStr
                        ' Actual values for the cell are summed over all selected rows: ZET from
                        ' ПРО rows, weeks and days from ДНД rows (the ДНД sums do not filter on
                        ' КодТипаЧасов).
                        IGAtemp += Main.GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & rStrGIA.Код & " and КодВидаРаботы=" & SOLBEFEN.Modul2.ЭДиалог.ПРО & " and КодТипаЧасов=0" & " and Курс=" & c & " and Семестр=" & i))
                        nWeekTemp += Main.GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Недель)", "КодОбъекта=" & rStrGIA.Код & " and КодВидаРаботы=" & SOLBEFEN.Modul2.ЭДиалог.ДНД & " and Курс=" & c & " and Семестр=" & i))
                        nDaysTemp += Main.GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Дней)", "КодОбъекта=" & rStrGIA.Код & " and КодВидаРаботы=" & SOLBEFEN.Modul2.ЭДиалог.ДНД & " and Курс=" & c & " and Семестр=" & i))
                    Next
                    'Проверяем часыГИА
                    If IGAtemp < ZetTemp Then
                        ' Shortfall to spread. Example: target 9 and actual 6 give DZet 3.
                        Dim DZet As Single = ZetTemp - IGAtemp
                        Dim rStr As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
                        For Each rStr In arRowsStr
                            ' ЗЕТфакт is the row's ZET over all semesters; it is compared with
                            ' ТрудоемкостьКредитов as the most the row should hold.
                            rStr("ЗЕТфакт") = PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & rStr.Код & " and КодВидаРаботы=" & SOLBEFEN.Modul2.ЭДиалог.ПРО & " and КодТипаЧасов=0")
                            arrRowsChas = PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rStr.Код & " and КодВидаРаботы=" & SOLBEFEN.Modul2.ЭДиалог.ПРО & " and КодТипаЧасов=0" & " and Курс=" & c & " and Семестр=" & i)
                            If arrRowsChas.Length = 0 Then
                                If ZetTemp > 0 AndAlso Main.GetValueIsDBNull(rStr("ЗЕТфакт")) < Main.GetValueIsDBNull(rStr("ТрудоемкостьКредитов")) Then 'Если не было часов
                                    ' Adds the smaller of the row's remaining room and the
                                    ' shortfall. Example: capacity 10, fact 8, DZet 3 adds 2 and
                                    ' leaves DZet 1 for later rows.
                                    Dim DtruZet As Single = IIf(Main.GetValueIsDBNull(rStr("ТрудоемкостьКредитов")) - Main.GetValueIsDBNull(rStr("ЗЕТфакт")) < DZet, Main.GetValueIsDBNull(rStr("ТрудоемкостьКредитов")) - Main.GetValueIsDBNull(rStr("ЗЕТфакт")), DZet)
                                    ModulPlan.AddZET(rStr.Код, c, i, 0, SOLBEFEN.Modul2.ЭДиалог.ПРО, 0, DtruZet, False)
                                    DZet -= DtruZet
                                End If
                            Else
                                Dim row As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
                                For Each row In arrRowsChas
                                    ' The remaining room is added only when it is smaller than the
                                    ' shortfall. Otherwise the whole remaining shortfall goes onto
                                    ' this hours row, even if the row is already at capacity, and
                                    ' the loop stops.
                                    If Main.GetValueIsDBNull(rStr("ЗЕТфакт")) < Main.GetValueIsDBNull(rStr("ТрудоемкостьКредитов")) AndAlso Main.GetValueIsDBNull(rStr("ТрудоемкостьКредитов")) - Main.GetValueIsDBNull(rStr("ЗЕТфакт")) < DZet Then
                                        row("Количество") = Main.GetValueIsDBNull(row("Количество")) + Main.GetValueIsDBNull(rStr("ТрудоемкостьКредитов")) - Main.GetValueIsDBNull(rStr("ЗЕТфакт"))
                                        DZet -= Main.GetValueIsDBNull(rStr("ТрудоемкостьКредитов")) - Main.GetValueIsDBNull(rStr("ЗЕТфакт"))
                                    Else
                                        row("Количество") = Main.GetValueIsDBNull(row("Количество")) + DZet
                                        DZet = 0
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                    End If
                    If IGAtemp > ZetTemp Then
                        ' Surplus to remove, taken from the first hours rows in order. Example:
                        ' surplus 4 with amounts 3 and 5 nulls the first (DZet 1) and leaves 4 in
                        ' the second.
                        Dim DZet As Single = IGAtemp - ZetTemp
                        Dim rStr As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
                        For Each rStr In arRowsStr
                            arrRowsChas = PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rStr.Код & " and КодВидаРаботы=" & SOLBEFEN.Modul2.ЭДиалог.ПРО & " and КодТипаЧасов=0" & " and Курс=" & c & " and Семестр=" & i)
                            Dim row As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
                            For Each row In arrRowsChas
                                If Main.GetValueIsDBNull(row("Количество")) < DZet Then
                                    DZet -= Main.GetValueIsDBNull(row("Количество"))
                                    row("Количество") = DBNull.Value
                                Else
                                    row("Количество") = Main.GetValueIsDBNull(row("Количество")) - DZet
                                    DZet = 0
                                    Exit For
                                End If
                            Next
                            ' ЗЕТфакт is refreshed after removal because the days step below reads
                            ' it.
                            rStr("ЗЕТфакт") = PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & rStr.Код & " and КодВидаРаботы=" & SOLBEFEN.Modul2.ЭДиалог.ПРО & " and КодТипаЧасов=0")
                        Next
                    End If
                    ' Carries whole weeks out of the summed days. Days become nDaysTemp Mod LDays
                    ' and the quotient is added to weeks; the threshold here is 5, not LDays.
                    If nDaysTemp > 5 Then
                        nWeekTemp += nDaysTemp \ SOLBEFEN.Modul2.LDays
                        nDaysTemp = nDaysTemp - (nDaysTemp \ SOLBEFEN.Modul2.LDays * SOLBEFEN.Modul2.LDays)
                    End If
                    ' Both sides are compared in days, as weeks × LDays + days.
                    If nWeekTemp * SOLBEFEN.Modul2.LDays + nDaysTemp < nWeek * SOLBEFEN.Modul2.LDays + nDays Then
                        ' day starts at the whole target in days, not the shortfall, and caps how
                        ' many days each row may gain.
                        Dim day As Single = (nWeek * SOLBEFEN.Modul2.LDays) + nDays
                        'Проверяем неделиГИА
                        Dim rStr As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
                        For Each rStr In arRowsStr
                            If Main.GetValueIsDBNull(rStr("ЗЕТфакт")) = 0 Then
                                rStr("ЗЕТфакт") = Main.GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & rStr.Код & " and КодВидаРаботы=" & SOLBEFEN.Modul2.ЭДиалог.ПРО & " and КодТипаЧасов=0"))
                            End If
                            arrRowsChas = _
                            PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rStr.Код & " and КодВидаРаботы=" & SOLBEFEN.Modul2.ЭДиалог.ПРО & " and КодТипаЧасов=0" & " and Курс=" & c & " and Семестр=" & i)
                            Dim arrRowsWD() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = _
                            PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rStr.Код & " and КодВидаРаботы=" & SOLBEFEN.Modul2.ЭДиалог.ДНД & " and КодТипаЧасов=0" & " and Курс=" & c & " and Семестр=" & i)
                            ' Adds a zeroed ДНД row when none exists so that arrRowsWD(0) is
                            ' always present; the reselect below picks up the new row.
                            If arrRowsWD.Length = 0 Then
                                ModulPlan.AddWeekDays(rStr.Код, c, i, SOLBEFEN.Modul2.ЭДиалог.ДНД, 0, 0, 0, False)
                            End If
                            arrRowsWD = _
                            PlanDS.ПланыНовыеЧасы.Select(
                            "КодОбъекта=" & rStr.Код & " and КодВидаРаботы=" & SOLBEFEN.Modul2.ЭДиалог.ДНД & " and КодТипаЧасов=0" & " and Курс=" & c & " and Семестр=" & i)
                            ' Each day counts as 0.25 ZET, so days grow until there are four per
                            ' ZET of the cell's first ПРО row. Example: Количество 3 with 8 days
                            ' already (ZETm 2) gains 4 days. Only the first ПРО and ДНД rows are
                            ' used, and with no ПРО row in the cell nothing is added.
                            Dim ZETm As Single = ((Main.GetValueIsDBNull(arrRowsWD(0)("Недель")) * SOLBEFEN.Modul2.LDays) + (Main.GetValueIsDBNull(arrRowsWD(0)("Дней")))) * 0.25
                            While day > 0 And arrRowsChas.Length > 0 AndAlso ZETm < Main.GetValueIsDBNull(arrRowsChas(0)("Количество"))
                                Dim sd As Integer
                                ' Adds one day to the total and splits it again with \ and Mod, so
                                ' Дней stays below LDays.
                                sd = ((Main.GetValueIsDBNull(arrRowsWD(0)("Недель")) * SOLBEFEN.Modul2.LDays)) + Main.GetValueIsDBNull(arrRowsWD(0)("Дней"))
                                sd += 1
                                arrRowsWD(0).Недель = sd \ SOLBEFEN.Modul2.LDays
                                arrRowsWD(0).Дней = sd Mod SOLBEFEN.Modul2.LDays
                                ZETm += 0.25
                                day -= 1
                            End While
                        Next
                    End If
                    If nWeekTemp * SOLBEFEN.Modul2.LDays + nDaysTemp > nWeek * SOLBEFEN.Modul2.LDays + nDays Then
                        ' Surplus in whole days, removed from ДНД rows in order.
                        Dim ZETm As Integer = nWeekTemp * SOLBEFEN.Modul2.LDays + nDaysTemp - (nWeek * SOLBEFEN.Modul2.LDays + nDays)
                        Dim rStr As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
                        For Each rStr In arRowsStr
                            Dim arrRowsWD() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = _
                            PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rStr.Код & " and КодВидаРаботы=" & SOLBEFEN.Modul2.ЭДиалог.ДНД & " and КодТипаЧасов=0" & " and Курс=" & c & " and Семестр=" & i)
                            Dim row As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
                            For Each row In arrRowsWD
                                ' Example: a surplus of 10 days against a row holding 4 days nulls
                                ' that row and leaves 6. A next row holding 15 days keeps 9, split
                                ' back into weeks and days.
                                If ((Main.GetValueIsDBNull(row("Недель")) * SOLBEFEN.Modul2.LDays) + Main.GetValueIsDBNull(row("Дней"))) < ZETm Then
                                    ZETm -= (Main.GetValueIsDBNull(row("Недель")) * SOLBEFEN.Modul2.LDays + Main.GetValueIsDBNull(row("Дней")))
                                    row("Недель") = DBNull.Value
                                    row("Дней") = DBNull.Value
                                Else
                                    Dim sd As Integer
                                    sd = (Main.GetValueIsDBNull(row("Недель")) * SOLBEFEN.Modul2.LDays + Main.GetValueIsDBNull(row("Дней")))
                                    row("Недель") = (sd - ZETm) \ SOLBEFEN.Modul2.LDays
                                    row("Дней") = (sd - ZETm) Mod SOLBEFEN.Modul2.LDays
                                    ZETm = 0
                                    Exit For
                                End If
                            Next
                        Next
                    End If
                Next
            Next
            ' Runs once, after every cell is reconciled, for each ГИА row.
            For Each rStr As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In arRowsStr
                ' maxC is the latest course with positive ПРО ZET, and maxI is the latest semester
                ' within that course.
                Dim maxC As Integer = Main.GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Max(Курс)", "КодОбъекта=" & rStr.Код & " and КодВидаРаботы=" & SOLBEFEN.Modul2.ЭДиалог.ПРО & " and КодТипаЧасов=0 and IsNull(Количество,0)>0"))
                Dim maxI As Integer = Main.GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Max(Семестр)", "КодОбъекта=" & rStr.Код & " and КодВидаРаботы=" & SOLBEFEN.Modul2.ЭДиалог.ПРО & " and КодТипаЧасов=0 and Курс=" & maxC & " and IsNull(Количество,0)>0"))
                ' A row with no positive ПРО ZET is left as it is.
                If maxC > 0 And maxI > 0 Then
                    Dim arrRow() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
                    ' Takes hours-type-0 rows with work types below ПРО or above 100 that lie
                    ' outside the final cell. Each is moved to course maxC, and its semester is
                    ' set to maxI only when Сессия reads as 0.
                    arrRow = PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rStr.Код & " and (КодВидаРаботы<" & SOLBEFEN.Modul2.ЭДиалог.ПРО & " or КодВидаРаботы>100) and КодТипаЧасов=0 and (Курс<>" & maxC & " or Семестр<>" & maxI & ")")
                    For Each row As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In arrRow
                        row.Курс = maxC
                        If Main.GetValueIsDBNull(row("Сессия")) = 0 Then row.Семестр = maxI
                    Next
                End If
            Next
        End If
    End Sub


End Class
