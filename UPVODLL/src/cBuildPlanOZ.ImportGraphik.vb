' Builds the target plan (RUPNew) from the base plan (RUP) when the study term changes. ImportCmpt
' copies the base plan's competence rows with their discipline and professional-standard links,
' keeping only links whose targets pass the checks. ImportGraphik clears the target's schedule
' cells and contingent, and can first duplicate the base's first course into extra leading
' courses. It then copies the remaining base courses under renumbered course numbers. Afterwards
' it may shift the schedule for added months or credits, realign the first date, reload the
' schedule dataset and adjust practices, in that order.
Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports SOLBEFEN.dsSOLBEFEN

Partial Public Class cBuildPlanOZ

    Private Sub ImportCmpt(ByVal isImportFacul As Boolean)
        ' Компетенции
        Dim facl As ПланыЦиклыRow() = DirectCast(RUPNew.PlanDS.ПланыЦиклы.Select("Факультативы=true"), ПланыЦиклыRow())
        Dim codeFacult As Integer
        If facl.Length > 0 And Not isImportFacul Then
            codeFacult = facl(0).Код
        End If

        ' Base competence rows are read in ascending КодРодителя order, and each is re-homed to
        ' the target plan by overwriting КодПлана after the copy.
        Dim rows As DataRow() = RUP.PlanDS.ПланыКомпетенции.Select("", "КодРодителя")
        For Each rowОК As ПланыКомпетенцииRow In rows
            Dim rowNoОК As ПланыКомпетенцииRow = RUPNew.PlanDS.ПланыКомпетенции.NewПланыКомпетенцииRow
            ImportDataRow(rowОК, rowNoОК, New String() {"КодПлана"}, False, True)
            rowNoОК.КодПлана = RUPNew.MyPlanRow.Код


            ' Ищем код ОК в базе, если нет,то добавляем

            If Not rowОК.IsКодКомпетенцииNull AndAlso _
                RUPNew.PlanDS.Компетенции.FindByКод(rowNoОК.КодКомпетенции) Is Nothing Then
                Dim rowComp As КомпетенцииRow = RUP.PlanDS.Компетенции.FindByКод(rowОК.КодКомпетенции)
                If Not rowComp Is Nothing Then
                    RUPNew.PlanDS.Компетенции.ImportRow(rowComp)
                End If
            End If

            RUPNew.PlanDS.ПланыКомпетенции.AddПланыКомпетенцииRow(rowNoОК)
            ' Дисциплины
            Dim rowsD As ПланыКомпетенцииДисциплиныRow() = DirectCast(RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & rowОК.Код), ПланыКомпетенцииДисциплиныRow())
            ' A discipline link is imported only if its plan line already exists in the target's
            ' ПланыСтроки; facultative lines are also skipped unless isImportFacul is set.
            For k As Integer = 0 To rowsD.Length - 1
                Dim rowD As ПланыКомпетенцииДисциплиныRow = rowsD(k)
                If Not rowD.ПланыСтрокиRow.Факультатив OrElse isImportFacul Then
                    If Not RUPNew.PlanDS.ПланыСтроки.FindByКод(rowD.КодСтроки) Is Nothing Then
                        RUPNew.PlanDS.ПланыКомпетенцииДисциплины.ImportRow(rowD)
                    End If
                End If

            Next


            ' профстандарты
            Dim rowspc As ПланыКомпетенцииПрофСтандартыRow() = DirectCast(RUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции=" & rowОК.Код), ПланыКомпетенцииПрофСтандартыRow())
            ' The standard a link belongs to is found by walking up from the most specific code
            ' present: КодПС directly, else ОТФ → standard, ТФ → ОТФ → standard, or ХФ → ТФ → ОТФ
            ' → standard. The link is dropped when the base plan's ПланыПрофСтандарты has no row
            ' for that standard. A link with all four codes null is imported unconditionally.
            For pspc_i As Integer = 0 To rowspc.Length - 1
                Dim rowpc As ПланыКомпетенцииПрофСтандартыRow = rowspc(pspc_i)
                If Not rowpc.IsКодПСNull Then
                    If DirectCast(RUP.PlanDS.ПланыПрофСтандарты.Select("КодПС=" & rowpc.КодПС), ПланыПрофСтандартыRow()).Length = 0 Then Continue For
                ElseIf Not rowpc.IsКодОТФNull Then
                    If DirectCast(RUP.PlanDS.ПланыПрофСтандарты.Select("КодПС=" & rowpc.псОбобщенныеФункцииRow.КодСтандарта), ПланыПрофСтандартыRow()).Length = 0 Then Continue For
                ElseIf Not rowpc.IsКодТФNull Then
                    If DirectCast(RUP.PlanDS.ПланыПрофСтандарты.Select("КодПС=" & rowpc.псФункцииRow.псОбобщенныеФункцииRow.КодСтандарта), ПланыПрофСтандартыRow()).Length = 0 Then Continue For
                ElseIf Not rowpc.IsКодХФNull Then
                    If DirectCast(RUP.PlanDS.ПланыПрофСтандарты.Select("КодПС=" & rowpc.псХарактеристикиФункцийRow.псФункцииRow.псОбобщенныеФункцииRow.КодСтандарта), ПланыПрофСтандартыRow()).Length = 0 Then Continue For
                End If

                RUPNew.PlanDS.ПланыКомпетенцииПрофСтандарты.ImportRow(rowpc)
            Next

        Next
    End Sub
    ''' <summary>
    ''' IsNewMonth enables the in-course shift for a fractional base term; isDiffPr turns every
    ''' activity code 18 into 1 after copying.
    ''' </summary>
    Private Sub ImportGraphik(ByVal IsNewMonth As Boolean, Optional ByVal isDiffPr As Boolean = False)
        Dim PlusWeek As Integer = 0
        ' countnd is NewSrokYear converted with CInt, which rounds, while countndOnBazJustYear
        ' truncates SrokObuch with Int. Their difference is the number of added courses when the
        ' base term is whole years.
        Dim countnd As Integer = CInt(NewSrokYear)
        Dim countndOnBazJustYear As Integer = Int(SrokObuch)
        ' True only when the base term has a fractional year and new months are requested; in that
        ' case no leading courses are duplicated and the main loop copies every course.
        Dim isIIIMonth As Boolean = (SrokObuch <> Int(SrokObuch)) And IsNewMonth
        Dim rowsGraf As ПланыГрафикиЯчейкиRow()
        ' Both target tables are emptied, so everything below rebuilds them from the base plan
        ' only.
        RUPNew.PlanDS.ПланыГрафикиЯчейки.Clear()
        RUPNew.PlanDS.ПланыКонтингент.Clear()
        rowsGraf = DirectCast(RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & 1 & " and Семестр=" & 1), ПланыГрафикиЯчейкиRow())
        With RUPNew.GYP
            .CountC = RUP.GYP.CountC
            .CountI = RUPNew.CountI
            .SymType = RUP.GYP.SymType


            Dim k As Integer = 0
            Dim k0 As Integer = 0
            PlusWeek = 0
            If countndOnBazJustYear < countnd And Not isIIIMonth Then
                ' Number of extra leading courses. For example, SrokObuch 4 and NewSrokYear 5 give
                ' k = 1; SrokObuch 4.5 and NewSrokObuch 5.5 give Int(1.0) = 1.
                k = IIf(SrokObuch = Int(SrokObuch), countnd - countndOnBazJustYear, Int(NewSrokObuch - SrokObuch))
                ' Each extra course nuSet receives a copy of the base's FirstCourse schedule and
                ' contingent.
                For nuSet As Integer = FirstCourse To FirstCourse + k - 1
                    k0 = 0
                    PlusWeek = 0
                    For nuSem As Integer = 1 To RUP.GYP.CountI
                        rowsGraf = DirectCast(RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & FirstCourse & " and Семестр=" & nuSem), ПланыГрафикиЯчейкиRow())
                        For Each rowGAz As ПланыГрафикиЯчейкиRow In rowsGraf
                            Dim rowGrafik As ПланыГрафикиЯчейкиRow
                            rowGrafik = RUPNew.PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow()
                            ImportDataRow(rowGAz, rowGrafik, New String() {"Код", "КодГрафика"}, False, False)
                            rowGrafik.КодГрафика = RUPNew.MyPlanRow.КодГрафика
                            ' When a multi-semester base is merged into one semester per course,
                            ' later semesters' weeks are pushed back by PlusWeek. They take the
                            ' first-week number k0 saved from semester 1.
                            If RUP.CountI > 1 And RUPNew.CountI = 1 And nuSem > 1 Then
                                rowGrafik.НомерНедели += PlusWeek
                                rowGrafik.НомерПервойНедели = k0

                            End If
                            rowGrafik.Курс = nuSet
                            rowGrafik.Семестр = IIf(RUPNew.CountI = 1, 1, nuSem)
                            ' Activity codes 4, 5 and 18 become 1 only in these duplicated
                            ' courses; the main loop below keeps them as they are.
                            If rowGAz.КодВидаДеятельности = 4 Or rowGAz.КодВидаДеятельности = 5 Or rowGAz.КодВидаДеятельности = 18 Then
                                rowGrafik.КодВидаДеятельности = 1
                            End If
                            RUPNew.PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(rowGrafik)
                            If RUP.CountI > 1 And RUPNew.CountI = 1 And nuSem = 1 Then
                                k0 = rowGAz.НомерПервойНедели
                            End If
                        Next
                        ' для посчета доб.недель 09.07.2021 (6)
                        If RUP.CountI > 1 And RUPNew.CountI = 1 Then
                            ' PlusWeek grows by the number of weeks in this semester, counted as
                            ' cells with part 1, plus one if week 1 starts mid-week. It shrinks by
                            ' one if the next semester's week 1 starts mid-week and so shares a
                            ' week. Example: 20 whole weeks, with semester 2 starting at part 3,
                            ' gives PlusWeek = 19.
                            PlusWeek += RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & FirstCourse & " and Семестр=" & nuSem & " and НомерЧастиНедели=1").Length + _
                                   If(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & FirstCourse & " and Семестр=" & nuSem & " and НомерНедели=1") > 1, 1, 0) 'кол-во добавл.недель (из-за доб.семестров Б1.О объем которых в ОЗ приходится на добавл.эак.ед) в графике БАЗ. учебного плана
                            If nuSem < RUP.CountI Then
                                PlusWeek -= If(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & FirstCourse & " and Семестр=" & nuSem + 1 & " and НомерНедели=1") > 1, 1, 0)
                            End If
                        End If
                    Next


                    Dim rowsCont As ПланыКонтингентRow() = DirectCast(RUP.PlanDS.ПланыКонтингент.Select("Курс=" & FirstCourse), ПланыКонтингентRow())

                    For Each rowKont As ПланыКонтингентRow In rowsCont
                        Dim rowKontNew As ПланыКонтингентRow = RUPNew.PlanDS.ПланыКонтингент.NewПланыКонтингентRow()
                        ImportDataRow(rowKont, rowKontNew, New String() {"Код", "КодПлана"}, False, False)
                        rowKontNew.КодПлана = RUPNew.MyPlanRow.Код
                        rowKontNew.Курс = nuSet
                        RUPNew.PlanDS.ПланыКонтингент.AddПланыКонтингентRow(rowKontNew)

                    Next
                Next

            End If

            ' k now holds the last course number already filled, so the main loop numbers target
            ' courses from k + 1. With FirstCourse 1 and one duplicated course, base course 1
            ' becomes target course 2.
            k = k + (FirstCourse - 1)
            ' The upper bound is the copied course count minus the same extra-course count used
            ' above, or zero extra when isIIIMonth.
            For nuSet As Integer = FirstCourse To .CountC - IIf(isIIIMonth, 0, IIf(SrokObuch = Int(SrokObuch), countnd - countndOnBazJustYear, Int(NewSrokObuch - SrokObuch)))
                rowsGraf = DirectCast(RUPNew.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & 1 & " and Семестр=" & 1), ПланыГрафикиЯчейкиRow())
                k += 1
                ' The contingent of base course nuSet is stored under the renumbered target course
                ' k.
                Dim rowsCont As ПланыКонтингентRow() = DirectCast(RUP.PlanDS.ПланыКонтингент.Select("Курс=" & nuSet), ПланыКонтингентRow())

                For Each rowKont As ПланыКонтингентRow In rowsCont
                    Dim rowKontNew As ПланыКонтингентRow = RUPNew.PlanDS.ПланыКонтингент.NewПланыКонтингентRow()
                    ImportDataRow(rowKont, rowKontNew, New String() {"Код", "КодПлана"}, False, False)
                    rowKontNew.КодПлана = RUPNew.MyPlanRow.Код
                    rowKontNew.Курс = k
                    RUPNew.PlanDS.ПланыКонтингент.AddПланыКонтингентRow(rowKontNew)


                Next
                k0 = 0
                PlusWeek = 0
                For nuSem As Integer = 1 To RUP.GYP.CountI
                    ' Cells are taken in week and part order so that the 52-week check below stops
                    ' at the latest weeks.
                    rowsGraf = DirectCast(RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & nuSet & " and Семестр=" & nuSem, "НомерНедели ASC, НомерЧастиНедели ASC"), ПланыГрафикиЯчейкиRow())
                    For Each rowGAz As ПланыГрафикиЯчейкиRow In rowsGraf

                        Dim rowGrafik As ПланыГрафикиЯчейкиRow
                        ' On the target's last course, copying of this semester stops once the
                        ' first week of semester 1 plus the maximum week of each semester exceeds
                        ' 52. For example, 1 + 30 + 23 = 54 stops it.
                        If k = RUPNew.CountC Then
                            Dim nov As Integer = GetValueIsDBNull(RUPNew.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерПервойНедели)", "Курс=" & RUPNew.CountC & " and Семестр=1"))
                            For nuSem2 As Integer = 1 To RUPNew.CountI
                                nov += GetValueIsDBNull(RUPNew.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & RUPNew.CountC & " and Семестр=" & nuSem2))
                            Next
                            ' Exit For leaves only the loop over this semester's cells; later
                            ' semesters are still visited and run the same check.
                            If nov > 52 Then Exit For
                        End If
                        rowGrafik = RUPNew.PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow()
                        ImportDataRow(rowGAz, rowGrafik, New String() {"Код", "КодГрафика"}, False, False)
                        rowGrafik.КодГрафика = RUPNew.MyPlanRow.КодГрафика
                        If RUP.CountI > 1 And RUPNew.CountI = 1 And nuSem > 1 Then
                            rowGrafik.НомерНедели += PlusWeek
                            rowGrafik.НомерПервойНедели = k0

                        End If

                        rowGrafik.Курс = k
                        rowGrafik.Семестр = IIf(RUPNew.CountI = 1, 1, nuSem)


                        RUPNew.PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(rowGrafik)
                        If RUP.CountI > 1 And RUPNew.CountI = 1 And nuSem = 1 Then
                            k0 = rowGAz.НомерПервойНедели
                        End If
                    Next
                    ' для посчета доб.недель 09.07.2021 (6)
                    If RUP.CountI > 1 And RUPNew.CountI = 1 Then
                        PlusWeek += RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & nuSet & " and Семестр=" & nuSem & " and НомерЧастиНедели=1").Length + _
                               If(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & nuSet & " and Семестр=" & nuSem & " and НомерНедели=1") > 1, 1, 0) 'кол-во добавл.недель (из-за доб.семестров Б1.О объем которых в ОЗ приходится на добавл.эак.ед) в графике БАЗ. учебного плана
                        If nuSem < RUP.CountI Then
                            PlusWeek -= If(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & nuSet & " and Семестр=" & nuSem + 1 & " and НомерНедели=1") > 1, 1, 0)
                        End If
                    End If
                Next
            Next
            ' Applied after all courses are built, so it also converts code 18 cells copied
            ' unchanged by the main loop.
            If isDiffPr Then
                Dim rows2 As DataRow() = RUPNew.PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности=" & 18)
                For i As Integer = 0 To rows2.Length - 1
                    CType(rows2(i), ПланыГрафикиЯчейкиRow).КодВидаДеятельности = 1
                Next
            End If
            ' добавление строк


            Dim kk As Integer = NewSrokYear * 12 + NewSrokMongth
            Dim zetShift As Single = 0
            ' Credits per month of the new term, used only to build the next value. Example:
            ' SrokObuch 4, ZETinYear 60 and a 54-month term give 240/54 ≈ 4.44.
            zetShift = SrokObuch * ZETinYear / kk
            ' The remainder of base credits not covered by whole new years at the truncated yearly
            ' rate. Continuing the example with NewSrokObuch 4.5, 240 − 4 × Int(53.3) = 28.
            zetShift = SrokObuch * ZETinYear - Int(NewSrokObuch) * Int(12 * zetShift)
            ' isIIIMonth is recomputed here to record whether either shift ran, which decides the
            ' ChangePractices call at the end.
            isIIIMonth = False
            ' Оставили удаление страниц, для случаев, когда удаление кончилось перед ОЗ (сдвиг графика вправо)
            If NewSrokMongth > 0 And (SrokObuch - Int(SrokObuch) = 0) And (NewSrokObuch - countnd < 1) Then
                isIIIMonth = True
                SdvigGraphik(zetShift)
            End If
            'добавление страниц

            If SrokObuch <> Int(SrokObuch) And IsNewMonth Then
                isIIIMonth = True
                SdvigGraphikInCourse()
            End If
            ' The first date of course 1, semester 1 is taken from the base schedule. A term
            ' longer by a year or more also converts the schedule through ConvertToCalendarGYP.
            If RUPNew.IsNewGYP AndAlso SrokObuch <> NewSrokObuch Then
                RUPNew.GYP.UpdateFirstDateGYP(1, 1, RUP.GYP.FirstDate(1, 1))
                '24.12.2015
                If NewSrokObuch - SrokObuch >= 1 Then
                    RUPNew.ConvertToCalendarGYP(False, False)
                End If

            End If
            ' The schedule dataset is reloaded after all edits, before practices are changed from
            ' it.
            RUPNew.Read_GYP_DS()
            If isIIIMonth Then ChangePractices()
        End With

    End Sub

End Class
