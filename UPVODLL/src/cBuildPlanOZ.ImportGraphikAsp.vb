' Rebuilds the schedule-cell and contingent tables of RUPNew from those of RUP when the study term
' changes, renumbering courses from FirstCourse onward. Courses inside the old whole-year term are
' copied first. When NewSrokYear exceeds that term, the last copied course is duplicated as an
' extra year, and the remaining old courses are then appended. If the old schedule has several
' semesters and the new one has one, a running week offset and first-week number fold the
' semesters into one continuous week sequence. Afterwards the graph may be shifted, converted to a
' calendar schedule, re-read and have its practices changed, in that order.
Option Strict Off
Option Explicit On
Imports SOLBEFEN.dsSOLBEFEN

Partial Public Class cBuildPlanOZ

    ''' <summary>
    ''' добавление всех блоков, относящихся к графику учебного процесса
    ''' </summary>
    ''' <remarks>
    ''' При увеличении количества высленных лет обучения
    ''' </remarks>
    Private Sub ImportGraphikAsp(ByVal IsNewMonth As Boolean, Optional ByVal isDiffPr As Boolean = False)

        ' srok is the whole-year part of SrokObuch; Int floors, so a term of 3.5 gives srok 3.
        Dim year As Integer = NewSrokYear
        Dim srok As Integer = Int(SrokObuch)
        Dim IsDelete As Boolean = False 'были удалены сообытия "Аспирантура в НИИ", "Аспирантура в вузе" в последнем семестре

        ' A fractional old term together with a month change makes the extra-year block below be
        ' skipped.
        If SrokObuch <> Int(SrokObuch) And IsNewMonth Then IsDelete = True

        ' Both target tables are emptied first, so each call rebuilds them from RUP instead of
        ' appending to earlier results.
        RUPNew.PlanDS.ПланыГрафикиЯчейки.Clear()
        RUPNew.PlanDS.ПланыКонтингент.Clear()

        Dim PlanGraphPracticsOld() As ПланыГрафикиЯчейкиRow
        PlanGraphPracticsOld = CType(RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & 1 & " and " & "Семестр=" & 1), ПланыГрафикиЯчейкиRow())

        With RUPNew.GYP
            .CountC = RUP.GYP.CountC
            ' The loops below iterate over RUP.GYP.CountI, so the old and new semester counts may
            ' differ; that difference drives the folding logic.
            .CountI = RUPNew.CountI 'количество семестров в НУПе
            .SymType = RUP.GYP.SymType
        End With

        Dim course As Integer = 0
        Dim NomerNedeliPlusOld As Integer = 0
        Dim NomerPrNedeli As Integer = 0

        ' course starts one below FirstCourse because each outer iteration increments it before it
        ' is used.
        course = course + (FirstCourse - 1) 'год обучения выводим к 0 году = -1
        ' With more new whole years than srok the loop copies year - 1 courses (year 4, srok 3:
        ' FirstCourse to FirstCourse + 2), leaving the last year to the extra-year block;
        ' otherwise SrokObuch courses are copied.
        For j As Integer = FirstCourse To CType(FirstCourse + If((year - srok) > 0, year - 2, SrokObuch - 1), Integer)
            Dim PlanGraphPractsAsp() As ПланыГрафикиЯчейкиRow = CType(RUPNew.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & 1 & " and " & "Семестр=" & 1), ПланыГрафикиЯчейкиRow())
            course = course + 1

            'Добавляем контингент
            Dim planKontingent() As ПланыКонтингентRow = CType(RUP.PlanDS.ПланыКонтингент.Select("Курс=" & j), ПланыКонтингентRow())
            For Each rowPlanKontingent As ПланыКонтингентRow In planKontingent
                Dim newPlanKontingent As ПланыКонтингентRow = RUPNew.PlanDS.ПланыКонтингент.NewПланыКонтингентRow
                ' Код and КодПлана are excluded from the copy so the new row keeps its own key; it
                ' is then bound to the new plan and given the renumbered course instead of j.
                SOLBEFEN.[Global].ImportDataRow(rowPlanKontingent, newPlanKontingent, _
                    New String() {"Код", "КодПлана"}, False, False)
                newPlanKontingent.КодПлана = RUPNew.MyPlanRow.Код
                newPlanKontingent.Курс = course
                RUPNew.PlanDS.ПланыКонтингент.AddПланыКонтингентRow(newPlanKontingent)
            Next

            ' Week offsets restart for every course because week numbers restart each year.
            NomerNedeliPlusOld = 0
            NomerPrNedeli = 0

            For semestr As Integer = 1 To RUP.GYP.CountI
                Dim planGraph() As ПланыГрафикиЯчейкиRow = CType(RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & j & " and " & "Семестр=" & semestr), ПланыГрафикиЯчейкиRow())
                For Each newPlanGraphPractics As ПланыГрафикиЯчейкиRow In planGraph
                    Dim rowGraph As ПланыГрафикиЯчейкиRow = RUPNew.PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow
                    ' Код and КодГрафика are not copied; the cell is attached to the new plan's
                    ' graph instead.
                    SOLBEFEN.[Global].ImportDataRow(newPlanGraphPractics, rowGraph, _
                                New String() { _
                                "Код", _
                                "КодГрафика" _
                         }, False, False)
                    rowGraph.КодГрафика = RUPNew.MyPlanRow.КодГрафика
                    ' When folding, cells of later semesters are shifted by the weeks already used
                    ' by earlier semesters of this course, and they take the first-week number
                    ' recorded from semester 1.
                    If RUP.CountI > 1 And RUPNew.CountI = 1 And semestr > 1 Then
                        rowGraph.НомерНедели += NomerNedeliPlusOld
                        rowGraph.НомерПервойНедели = NomerPrNedeli
                    End If
                    rowGraph.Курс = course
                    'Если это аспирантура в вузе и срок обучения подходит, то в последний год удаляем аспирантуру в вузе из графика
                    If course > srok And rowGraph.КодВидаДеятельности = 13 Then
                        rowGraph.КодВидаДеятельности = 1
                    End If
                    rowGraph.Семестр = If(RUPNew.CountI = 1, 1, semestr)
                    RUPNew.PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(rowGraph)
                    If RUP.CountI > 1 And RUPNew.CountI = 1 And semestr = 1 Then
                        ' The first-week number comes from the semester-1 source rows; the last
                        ' such row copied sets it.
                        NomerPrNedeli = newPlanGraphPractics.НомерПервойНедели
                    End If
                Next

                If RUP.CountI > 1 And RUPNew.CountI = 1 Then
                    ' The offset grows by the number of part-1 cells in this semester (one per
                    ' week that starts in it). It gains one if week 1 starts at a later part and
                    ' so has no part-1 cell, and loses one if the next semester's week 1 starts at
                    ' a later part, since that week continues this semester's last week. Example:
                    ' 20 part-1 cells, week 1 starting at part 1, next week 1 starting at part 2:
                    ' the offset is 19, so the next semester's week 1 becomes week 20.
                    NomerNedeliPlusOld += RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & j & " and " & "Семестр=" & semestr & " and " & "НомерЧастиНедели=1").Length
                    NomerNedeliPlusOld += If(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & j & " and " & "Семестр=" & semestr & " and " & "НомерНедели=1") > 1, 1, 0)
                    If semestr < RUP.CountI Then
                        NomerNedeliPlusOld -= If(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & j & " and " & "Семестр=" & semestr + 1 & " and " & "НомерНедели=1") > 1, 1, 0)
                    End If
                End If

            Next

        Next

        ' The extra year is built only when the new whole years exceed srok and the fractional
        ' case above did not apply; it becomes course FirstCourse + year - 1.
        If srok < year And Not IsDelete Then
            course = FirstCourse + year - 1

            'Год аспирантуры
            For semestr As Integer = 1 To RUP.GYP.CountI
                ' Source rows come from RUPNew, meaning the already copied last term year. Select
                ' returns an array, so rows added inside the loop are not picked up again.
                Dim PlanGraphPractsAsp() As ПланыГрафикиЯчейкиRow = CType(RUPNew.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & FirstCourse + srok - 1 & _
                     " and " & "Семестр=" & semestr), ПланыГрафикиЯчейкиRow())

                For Each rowA As ПланыГрафикиЯчейкиRow In PlanGraphPractsAsp
                    Dim newPlanGraphPractsAsp As ПланыГрафикиЯчейкиRow = RUPNew.PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow
                    SOLBEFEN.[Global].ImportDataRow(rowA, newPlanGraphPractsAsp, _
                                    New String() { _
                                    "Код", _
                                    "КодГрафика" _
                             }, False, False)
                    newPlanGraphPractsAsp.КодГрафика = RUPNew.MyPlanRow.КодГрафика
                    If RUP.CountI > 1 And RUPNew.CountI = 1 And semestr > 1 Then
                        newPlanGraphPractsAsp.НомерНедели += NomerNedeliPlusOld
                        newPlanGraphPractsAsp.НомерПервойНедели = NomerPrNedeli
                    End If
                    newPlanGraphPractsAsp.Курс = course
                    newPlanGraphPractsAsp.Семестр = If(RUPNew.CountI = 1, 1, semestr)

                    ' Codes 11, 7 and 46 move to the extra year: the copy keeps the code while
                    ' rowA in the earlier year becomes 1. Code 12 stays in both years, and any
                    ' other code becomes 1 in the copy only.
                    If rowA.КодВидаДеятельности = 11 Or rowA.КодВидаДеятельности = 7 Or rowA.КодВидаДеятельности = 46 Then
                        rowA.КодВидаДеятельности = 1
                    ElseIf rowA.КодВидаДеятельности = 12 Then 'ВКР

                    Else
                        newPlanGraphPractsAsp.КодВидаДеятельности = 1
                    End If

                    RUPNew.PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(newPlanGraphPractsAsp)
                    If RUP.CountI > 1 And RUPNew.CountI = 1 And semestr = 1 Then
                        NomerPrNedeli = rowA.НомерПервойНедели
                    End If
                Next

                If RUP.CountI > 1 And RUPNew.CountI = 1 Then
                    ' NomerNedeliPlusOld is not reset before this block, so it continues from the
                    ' last course of the first loop; RUP is queried here by the new course number.
                    NomerNedeliPlusOld += RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & course & " and " & "Семестр=" & semestr & " and " & "НомерЧастиНедели=1").Length
                    NomerNedeliPlusOld += If(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & course & " and " & "Семестр=" & semestr & " and " & "НомерНедели=1") > 1, 1, 0)
                    If semestr < RUP.CountI Then
                        NomerNedeliPlusOld -= If(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & course & " and " & "Семестр=" & semestr + 1 & " and " & "НомерНедели=1") > 1, 1, 0)
                    End If
                End If

            Next

            'Добавляем контингент
            Dim planKontingent() As ПланыКонтингентRow = CType(RUP.PlanDS.ПланыКонтингент.Select("Курс=" & FirstCourse + srok - 1), ПланыКонтингентRow())
            ' The extra year's contingent is copied from the old plan's last term course.
            For Each rowPlanKontingent As ПланыКонтингентRow In planKontingent
                Dim newPlanKontingent As ПланыКонтингентRow = RUPNew.PlanDS.ПланыКонтингент.NewПланыКонтингентRow
                SOLBEFEN.[Global].ImportDataRow(rowPlanKontingent, newPlanKontingent, _
                    New String() {"Код", "КодПлана"}, False, False)
                newPlanKontingent.КодПлана = RUPNew.MyPlanRow.Код
                newPlanKontingent.Курс = course
                RUPNew.PlanDS.ПланыКонтингент.AddПланыКонтингентRow(newPlanKontingent)
            Next

        End If

        '' импорт
        For i As Integer = FirstCourse + SrokObuch To CInt(CountC - (year - srok))
            ' Courses beyond the term are appended after the copied years with the course counter
            ' continuing; i runs from FirstCourse + SrokObuch to CountC - (year - srok).
            course = course + 1

            NomerNedeliPlusOld = 0
            NomerPrNedeli = 0
            For semestr As Integer = 1 To RUP.GYP.CountI
                Dim PlanGraphPractsAsp() As ПланыГрафикиЯчейкиRow = CType(RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & i & " and " & "Семестр=" & semestr), ПланыГрафикиЯчейкиRow())
                For Each row As ПланыГрафикиЯчейкиRow In PlanGraphPractsAsp
                    ' In the last new course, the minimum first week of semester 1 plus the
                    ' maximum week of every semester is checked against 52. Exit For leaves only
                    ' this semester's row loop, so later semesters are still processed. Example:
                    ' first week 35 with maxima 20 and 0 gives 55, so copying of this semester
                    ' stops.
                    If course = RUPNew.CountC Then
                        Dim NewGraphLast As Integer = CInt(Main.GetValueIsDBNull(RUPNew.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерПервойНедели)", "Курс=" & RUPNew.CountC & " and " & "Семестр=1")))
                        For newsem As Integer = 1 To RUPNew.CountI
                            NewGraphLast += Main.GetValueIsDBNull(RUPNew.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & RUPNew.CountC & " and " & "Семестр=" & newsem))
                        Next
                        If NewGraphLast > 52 Then Exit For
                    End If
                    Dim newPlanGraphPractsAsp As ПланыГрафикиЯчейкиRow = RUPNew.PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow
                    SOLBEFEN.[Global].ImportDataRow(row, newPlanGraphPractsAsp, _
                                New String() { _
                                "Код", _
                                "КодГрафика" _
                         }, False, False)
                    newPlanGraphPractsAsp.КодГрафика = RUPNew.MyPlanRow.КодГрафика
                    If RUP.CountI > 1 And RUPNew.CountI = 1 And semestr > 1 Then
                        newPlanGraphPractsAsp.НомерНедели += NomerNedeliPlusOld
                        newPlanGraphPractsAsp.НомерПервойНедели = NomerPrNedeli
                    End If
                    newPlanGraphPractsAsp.Курс = course
                    newPlanGraphPractsAsp.Семестр = If(RUPNew.CountI = 1, 1, semestr)
                    RUPNew.PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(newPlanGraphPractsAsp)
                    If RUP.CountI > 1 And RUPNew.CountI = 1 And semestr = 1 Then
                        NomerPrNedeli = row.НомерПервойНедели
                    End If
                Next


                If RUP.CountI > 1 And RUPNew.CountI = 1 Then
                    NomerNedeliPlusOld += RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & i & " and " & "Семестр=" & semestr & " and " & "НомерЧастиНедели=1").Length
                    NomerNedeliPlusOld += If(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & i & " and " & "Семестр=" & semestr & " and " & "НомерНедели=1") > 1, 1, 0)
                    If semestr < RUP.CountI Then
                        NomerNedeliPlusOld -= If(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & i & " and " & "Семестр=" & semestr + 1 & " and " & "НомерНедели=1") > 1, 1, 0)
                    End If
                End If

            Next

        Next

        ' цикл для специфических случаев: диф аспирантура (разные сроки) 
        If isDiffPr Then
            Dim oldPatestProw() As ПланыГрафикиЯчейкиRow
            ' For the differing-term case, every cell in the new table with activity code 18 is
            ' recoded to 1.
            oldPatestProw = CType(RUPNew.PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности=" & CStr(18)), ПланыГрафикиЯчейкиRow())
            Dim oldPActestrow As ПланыГрафикиЯчейкиRow
            For Each oldPActestrow In oldPatestProw
                oldPActestrow.КодВидаДеятельности = 1
            Next
        End If

        '------------
        Dim TotalMonth As Integer = CType(NewSrokYear * 12 + NewSrokMongth, Integer) ' для:новое количество месяцев обучения

        Dim difMonth As Single = 0.0F
        ' Example: SrokObuch 3, ZETinYear 60, TotalMonth 42, NewSrokObuch 3.5: first 180 / 42 ≈
        ' 4.29, then 180 - 3 * Int(51.43) = 180 - 153 = 27.
        difMonth = (SrokObuch * ZETinYear / TotalMonth)
        'переращет разницы месяцев
        difMonth = SrokObuch * ZETinYear - Int(NewSrokObuch) * Int(12 * difMonth)

        'чтобы не переименовывать события, сдвигаем действия в сторону увеличения срока обучения на 1 год, в случае изменения формы
        'план за 5 лет превращаем в следующий, так коэф.трудоемкости подтянутся(по времени)
        IsDelete = False
        ' A shift happens only when a whole-year old term grows by months but by less than a year,
        ' for example from 3 to 3.5.
        If NewSrokMongth > 0 And (SrokObuch - Int(SrokObuch) = 0) And NewSrokObuch - SrokObuch < 1 Then
            IsDelete = True
            SdvigGraphik(difMonth)
        End If

        ' This step runs only for a new GYP whose term changed; the start date is taken from RUP's
        ' course 1, semester 1.
        If RUPNew.IsNewGYP AndAlso SrokObuch <> NewSrokObuch Then
            ' обновляем даты начала семестров (при изменении формы обучения)
            RUPNew.GYP.UpdateFirstDateGYP(1, 1, RUP.GYP.FirstDate(1, 1))
            ' Конвертируем в календарный график
            RUPNew.ConvertToCalendarGYP(False, False)
        End If

        ' Runs after all table edits, the shift and the calendar conversion, so it sees their
        ' final results.
        RUPNew.Read_GYP_DS()

        If IsDelete Then ChangePractices()
    End Sub


End Class
