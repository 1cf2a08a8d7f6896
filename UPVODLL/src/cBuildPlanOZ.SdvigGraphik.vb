' Rebuilds the study schedule grid when a plan's training period is lengthened, working on the
' cell rows of ПланыГрафикиЯчейки in RUPNew.PlanDS. SdvigGraphik first blanks the weeks of the
' extra course that the added months cover. It then moves cells of the listed activity codes from
' the last semester of the previous course into those weeks, filling from the end backwards and
' accumulating 1.5 units per full week moved. SdvigGraphikInCourse moves the non-13 cells of the
' second-last semester into the tail of the last semester. ImportSesZ replaces the plan's Заезды
' and ЗаездыНормы rows with copies from RUPZ2, rebound to the new plan's Код.
Imports SOLBEFEN.dsSOLBEFEN

Partial Public Class cBuildPlanOZ

    ''' <summary>
    ''' vZetInMonght is the unit total to reach. Cells only count toward it after they have been
    ''' moved into the new course FirstIndexPast. If the moved cells fall short, the
    ''' ChangeHoursePrDiff calls at the end run while the total stays below the target.
    ''' </summary>
    Private Sub SdvigGraphik(ByVal vZetInMonght As Single)
        Dim LastIndexWeek, FirstIndexPast, TekIndexWeek, MaxNPNdst, TekZetNot1 As Integer
        Dim TekZet, TekZetAll As Single

        ' Converts months to weeks at 52/12 weeks per month, so 3 months gives CInt(13.0) = 13
        ' weeks to lay out in the new course.
        LastIndexWeek = CInt(Me.NewSrokMongth * 4.333333333333333)
        ' The course that receives the moved weeks is the one following the whole years of the new
        ' length, for example FirstCourse 1 with NewSrokObuch 4.25 gives course 5.
        FirstIndexPast = (Me.FirstCourse + Int(Me.NewSrokObuch))
        Dim RUPOld As CGYP = Me.RUPNew.GYP
        Dim ArrayRowsUp() As ПланыГрафикиЯчейкиRow
        Dim ArrayRowsDown() As ПланыГрафикиЯчейкиRow
        Dim J As Integer
        Dim MaxIndexInsertLastSemestr() As Integer

        ' Indexed by semester number from 1 to CountI. Slot 0 is unused, and slots the first loop
        ' never reaches stay 0, so the second loop skips those semesters.
        ReDim MaxIndexInsertLastSemestr(Me.CountI)
        TekIndexWeek = 1

        'Определяем номера недель последнего  семестра в которых  будут проходить занятия от 6 до 8 ЗЕТ
        Do
            ' Each pass blanks every cell of this semester up to the remaining week count to code
            ' 1, then stores the highest such week as the point from which moved cells are
            ' inserted backwards.
            ArrayRowsUp = CType(RUPNew.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & FirstIndexPast & " and Семестр=" & TekIndexWeek & _
                     " and НомерНедели<=" & LastIndexWeek), ПланыГрафикиЯчейкиRow())
            For J = 0 To ArrayRowsUp.Length - 1
                ArrayRowsUp(J).КодВидаДеятельности = 1
            Next
            'Записываем первую неделю по порядку на которую попала производственная практика или  первая неделя на которую попал зет
            MaxIndexInsertLastSemestr(TekIndexWeek) = GetValueIsDBNull(RUPNew.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", _
                        "Курс=" & FirstIndexPast & " and Семестр=" & TekIndexWeek & _
                        " and НомерНедели<=" & LastIndexWeek))
            'Номер подчасти недели последнего дня недели на которую попадает производственная практика
            Dim MaxNPNUP As Integer = GetValueIsDBNull(RUPNew.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерЧастиНедели)", _
                        "Курс=" & FirstIndexPast & " and Семестр=" & TekIndexWeek & _
                        " and НомерНедели=" & MaxIndexInsertLastSemestr(TekIndexWeek)))
            'Номер подчасти последнего дня недели на который попадает производственная практика
            Dim MaxNPNDwn As Integer = GetValueIsDBNull(RUPNew.PlanDS.ПланыГрафикиЯчейки.Compute("Max(КоличествоЧастейВНеделе)", _
                        "Курс=" & FirstIndexPast & " and Семестр=" & TekIndexWeek & _
                        " and НомерНедели=" & MaxIndexInsertLastSemestr(TekIndexWeek)))
            ' A full last week (part number equal to part count) is consumed entirely. A partly
            ' used last week is subtracted one less, so it is counted again in the next semester.
            ' For example, 13 weeks with a full week 10 leaves 3; with week 10 half-filled it
            ' leaves 4.
            LastIndexWeek = LastIndexWeek - (MaxIndexInsertLastSemestr(TekIndexWeek) - If(MaxNPNUP = MaxNPNDwn, 0, 1))
            TekIndexWeek = TekIndexWeek + 1
        Loop Until LastIndexWeek = 0 Or TekIndexWeek > Me.CountI
        ' When the weeks run past the last semester, the move starts from the last semester.
        ' Otherwise TekIndexWeek is one past the last filled semester, whose slot is 0 and is
        ' skipped.
        If (TekIndexWeek > Me.CountI) Then
            TekIndexWeek = Me.CountI
        End If
        'В словарь записываем связку код дисциплины и количества недель на которое надо сдвинуть дисциплину. Потому,
        ' что даже если вид деятельности изменяться, все равно это та же самая дисциплина и для нее будут нужны совеместные занятия
        Dim vParentKeys As New Dictionary(Of Integer, Integer)
        ' Source cells are those of the previous course's last semester with codes 7 and 11, plus
        ' 45, 5, 4 and 18 unless EduAsp is set. They are ordered latest week first and, within a
        ' week, part 1 first.
        ArrayRowsUp = CType(RUPNew.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & FirstIndexPast - 1 & " and Семестр=" & RUPOld.CountI & _
                        " and (КодВидаДеятельности=" & 7 & " or КодВидаДеятельности=" & 11 _
                        & If(Me.RUPNew.EduAsp, "", " or КодВидаДеятельности=" & 45 & " or КодВидаДеятельности=" & 5 & " or КодВидаДеятельности=" & 4 & " or КодВидаДеятельности=" & 18) & ")",
                        "НомерНедели DESC, НомерЧастиНедели ASC"), ПланыГрафикиЯчейкиRow())
        For Each vRow In ArrayRowsUp
            ' Each source row starts with 6 divided by its part count (1 part gives 6, 2 parts
            ' give 3, 3 parts give 2). Every placement of a piece subtracts the same share, and
            ' reaching exactly 0 marks the source row as fully moved.
            vParentKeys.Add(vRow.Код, CInt(6 / vRow.КоличествоЧастейВНеделе))
        Next
        ' Walks semesters downward from TekIndexWeek to 1. The select is repeated on each pass
        ' because rows already moved were set to code 1 and drop out of it.
        Do
            'Даем в предыдущем курсе последнему семестру код производственная практика
            ArrayRowsUp = CType(RUPNew.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & FirstIndexPast - 1 & " and Семестр=" & RUPOld.CountI & _
                        " and (КодВидаДеятельности=" & 7 & " or КодВидаДеятельности=" & 11 _
                        & If(Me.RUPNew.EduAsp, "", " or КодВидаДеятельности=" & 45 & " or КодВидаДеятельности=" & 5 & " or КодВидаДеятельности=" & 4 & " or КодВидаДеятельности=" & 18) & ")",
                        "НомерНедели DESC, НомерЧастиНедели ASC"), ПланыГрафикиЯчейкиRow())
            ' Both counters restart for each semester; the passes are summed into TekZet after
            ' the loop.
            TekZet = 0
            TekZetNot1 = 0

            ' MaxNPNdst keeps its previous value when no source rows remain.
            If ArrayRowsUp.Length > 0 Then
                MaxNPNdst = ArrayRowsUp(0).НомерНедели
            End If

            ' Target week is the semester's insert point minus TekZetNot1. It steps back one week
            ' each time a source week is used up, so the latest source week lands in the latest
            ' target week.
            If MaxIndexInsertLastSemestr(TekIndexWeek) > 0 Then
                For Each RowUp In ArrayRowsUp

                    ' Looks for a target cell in the same part position as the source cell, and
                    ' for the lowest part number already present in the target week.
                    ArrayRowsDown = CType(RUPNew.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & FirstIndexPast & " and Семестр=" & TekIndexWeek & _
                        " and НомерНедели=" & MaxIndexInsertLastSemestr(TekIndexWeek) - TekZetNot1 & " and НомерЧастиНедели=" & RowUp.НомерЧастиНедели), ПланыГрафикиЯчейкиRow())
                    Dim NPN As Object = GetValueIsDBNull(RUPNew.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", _
                        "Курс=" & FirstIndexPast & " and Семестр=" & TekIndexWeek & _
                        " and НомерНедели=" & MaxIndexInsertLastSemestr(TekIndexWeek) - TekZetNot1))
                    Dim TekCountNedel As Integer = 1
                    If ArrayRowsDown.Length > 0 Then
                        TekCountNedel = ArrayRowsDown(0).КоличествоЧастейВНеделе
                    Else
                        TekCountNedel = GetValueIsDBNull(RUPNew.PlanDS.ПланыГрафикиЯчейки.Compute("Max(КоличествоЧастейВНеделе)", _
                            "Курс=" & FirstIndexPast & " and Семестр=" & TekIndexWeek & _
                            " and НомерНедели=" & MaxIndexInsertLastSemestr(TekIndexWeek) - TekZetNot1))
                    End If
                    ' A source cell is placed only if the target slot exists, the target week has
                    ' no part below it, or the target week is split finer than the source.
                    ' Otherwise it stays where it is for this pass.
                    If ArrayRowsDown.Length <> 0 OrElse NPN <= RowUp.НомерЧастиНедели OrElse TekCountNedel > RowUp.КоличествоЧастейВНеделе Then
                        Dim FirstWeek As Integer
                        Dim NewNPN As Integer
                        Dim ArrayRowsRest() As ПланыГрафикиЯчейкиRow
                        Dim RestCounted As Boolean = False
                        ' When the target slot is missing or the part counts differ, the target
                        ' week is rebuilt part by part to the source's split. Parts that do not
                        ' match the source part get filler code 13 in the first target week and
                        ' code 1 in earlier ones.
                        If ArrayRowsDown.Length = 0 Or TekCountNedel <> RowUp.КоличествоЧастейВНеделе Then
                            FirstWeek = GetValueIsDBNull(RUPNew.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерПервойНедели)", _
                                                    "Курс=" & FirstIndexPast & " and Семестр=" & TekIndexWeek & _
                                                    " and НомерНедели=" & MaxIndexInsertLastSemestr(TekIndexWeek) - TekZetNot1))
                            For NewNPN = 1 To RowUp.КоличествоЧастейВНеделе

                                ArrayRowsDown = CType(RUPNew.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & FirstIndexPast & _
                                                    " and Семестр=" & TekIndexWeek & _
                                                    " and НомерНедели=" & MaxIndexInsertLastSemestr(TekIndexWeek) - TekZetNot1 & _
                                                    " and НомерЧастиНедели=" & NewNPN), ПланыГрафикиЯчейкиRow())
                                ' Only creates parts at or after the first existing part of the
                                ' target week, so cells already laid out before it are not
                                ' overwritten.
                                If ArrayRowsDown.Length = 0 AndAlso RowUp.НомерЧастиНедели >= NPN Then
                                    Dim NewRow As ПланыГрафикиЯчейкиRow = RUPNew.PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow
                                    SOLBEFEN.Global.ImportDataRow(RowUp, NewRow, New String() {"Код", "КодГрафика"}, False, False)
                                    With NewRow
                                        .КодГрафика = RUPNew.MyPlanRow.КодГрафика
                                        .КодВидаДеятельности = If(TekZetNot1 = 0, 13, 1)
                                        .Курс = CShort(FirstIndexPast)
                                        .Семестр = CByte(TekIndexWeek)
                                        .НомерНедели = CShort(MaxIndexInsertLastSemestr(TekIndexWeek) - TekZetNot1)
                                        .НомерЧастиНедели = CByte(NewNPN)
                                        .НомерПервойНедели = FirstWeek
                                        If RUP.IsNewGYP Then
                                            ' Day offset of this part: whole weeks times 7, plus
                                            ' the part's share of MaxCountD days. With week 3,
                                            ' MaxCountD 6, 2 parts and part 2 this gives 14 + 3 +
                                            ' 1 = 18.
                                            Dim EndWeek As Integer = (MaxIndexInsertLastSemestr(TekIndexWeek) - TekZetNot1 - 1) * 7 + (Me.RUP.GYP.MaxCountD \ RowUp.КоличествоЧастейВНеделе) * (NewNPN - 1) + 1
                                            ' The date counts from the day before the Monday of
                                            ' FirstDate's week, where a Sunday FirstDate counts as
                                            ' that day itself. Offset 1 is that Monday, so offset
                                            ' 18 falls on the Thursday of week 3.
                                            .DateElementGYP = DateAdd(DateInterval.Day, EndWeek - If(DatePart(DateInterval.Weekday, RUP.GYP.FirstDate(FirstIndexPast, TekIndexWeek), FirstDayOfWeek.Monday) = 7, 0, DatePart(DateInterval.Weekday, RUP.GYP.FirstDate(FirstIndexPast, TekIndexWeek), FirstDayOfWeek.Monday)), RUP.GYP.FirstDate(FirstIndexPast, TekIndexWeek))
                                        End If
                                        ' Only the part matching the source position carries the
                                        ' activity and counts toward the total: 1.5 divided by the
                                        ' part count, so a 2-part week adds 0.75 per part.
                                        If .НомерЧастиНедели = RowUp.НомерЧастиНедели Then
                                            TekZet = CSng(TekZet + 1.5 / .КоличествоЧастейВНеделе)
                                            .КодВидаДеятельности = RowUp.КодВидаДеятельности
                                            If vParentKeys.ContainsKey(RowUp.Код) Then
                                                vParentKeys(RowUp.Код) = CInt(vParentKeys(RowUp.Код) - (6 / RowUp.КоличествоЧастейВНеделе))
                                            End If
                                        End If

                                    End With
                                    RUPNew.PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(NewRow)
                                Else
                                    ' A target week split coarser than the source takes the
                                    ' source's part count before the matching part receives the
                                    ' code.
                                    If TekCountNedel < RowUp.КоличествоЧастейВНеделе Then
                                        ArrayRowsDown(0).КоличествоЧастейВНеделе = RowUp.КоличествоЧастейВНеделе
                                        If ArrayRowsDown(0).НомерЧастиНедели = RowUp.НомерЧастиНедели Then
                                            ArrayRowsDown(0).КодВидаДеятельности = RowUp.КодВидаДеятельности
                                            TekZet = CSng(TekZet + 1.5 / ArrayRowsDown(0).КоличествоЧастейВНеделе)
                                            If vParentKeys.ContainsKey(RowUp.Код) Then
                                                vParentKeys(RowUp.Код) = CInt(vParentKeys(RowUp.Код) - (6 / RowUp.КоличествоЧастейВНеделе))
                                            End If
                                        End If
                                    ElseIf Not RestCounted Then
                                        ' Happens once per source row, so all target parts
                                        ' numbered from the source part count upward receive the
                                        ' code and count in a single step rather than once per
                                        ' NewNPN.
                                        RestCounted = True
                                        ArrayRowsRest = CType(RUPNew.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & FirstIndexPast & _
                                                     " and Семестр=" & TekIndexWeek & _
                                                     " and НомерНедели=" & MaxIndexInsertLastSemestr(TekIndexWeek) - TekZetNot1 & _
                                                     " and НомерЧастиНедели>=" & RowUp.КоличествоЧастейВНеделе), ПланыГрафикиЯчейкиRow())
                                        For Each RowDown In ArrayRowsRest
                                            RowDown.КодВидаДеятельности = RowUp.КодВидаДеятельности
                                            TekZet = CSng(TekZet + 1.5 / RowDown.КоличествоЧастейВНеделе)
                                            If vParentKeys.ContainsKey(RowUp.Код) Then
                                                vParentKeys(RowUp.Код) = CInt(vParentKeys(RowUp.Код) - (6 / RowDown.КоличествоЧастейВНеделе))
                                            End If
                                        Next
                                    End If
                                    ' If the target week had no НомерПервойНедели, the value of
                                    ' the first existing cell met is reused for the parts created
                                    ' after it.
                                    If FirstWeek = 0 Then
                                        FirstWeek = ArrayRowsDown(0).НомерПервойНедели
                                    End If
                                End If
                            Next NewNPN
                        Else
                            ' Slot exists with the same split: only the activity code is copied
                            ' and counted.
                            ArrayRowsDown(0).КодВидаДеятельности = RowUp.КодВидаДеятельности
                            TekZet = CSng(TekZet + 1.5 / ArrayRowsDown(0).КоличествоЧастейВНеделе)
                            If vParentKeys.ContainsKey(RowUp.Код) Then
                                vParentKeys(RowUp.Код) = CInt(vParentKeys(RowUp.Код) - (6 / ArrayRowsDown(0).КоличествоЧастейВНеделе))
                            End If
                        End If
                        Dim TekNed As Integer = MaxNPNdst - TekZetNot1
                        'Если не пустая ячейка то увеличим величину надставки
                        If GetValueIsDBNull(RUPNew.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерЧастиНедели)", _
                                "Курс=" & FirstIndexPast - 1 & " and Семестр=" & RUPNew.GYP.CountI & " and НомерНедели=" & RowUp.НомерНедели & _
                                    " and (КодВидаДеятельности=" & 7 & " or КодВидаДеятельности=" & 11 _
                                    & " or КодВидаДеятельности=" & 45 _
                                    & " or КодВидаДеятельности=" & 5 & " or КодВидаДеятельности=" & 4 & " or КодВидаДеятельности=" & 18 & ")")) = RowUp.НомерЧастиНедели Then

                            ' The source row was the highest listed part of its week, checked
                            ' across all six codes whatever EduAsp is. Its week is therefore used
                            ' up, and later source rows go one target week earlier.
                            TekZetNot1 += 1
                        End If

                        ' Once every share of a source row has been placed, the source cell is
                        ' blanked to code 1, which removes it from the next pass's select.
                        If vParentKeys.ContainsKey(RowUp.Код) AndAlso vParentKeys(RowUp.Код) = 0 Then
                            RowUp.КодВидаДеятельности = 1
                        End If
                        ' Stops this semester when its target weeks are used up or its own total
                        ' reaches the target. The check uses the semester's TekZet, not the
                        ' running sum.
                        If TekZetNot1 = MaxIndexInsertLastSemestr(TekIndexWeek) Or TekZet >= vZetInMonght Then
                            Exit For
                        End If
                    End If
                Next RowUp

            End If

            ' TekZetAll starts at the Single default 0 and collects each semester's pass.
            TekZetAll += TekZet
            TekIndexWeek -= 1
        Loop Until TekIndexWeek = 0
        TekZet = TekZetAll

        ' Each call is guarded by the same test, in the order 6, 7, 8, 72, so a call is skipped
        ' once TekZet reaches vZetInMonght.
        If TekZet < vZetInMonght Then
            ChangeHoursePrDiff(6, FirstIndexPast, vZetInMonght, TekZet)
        End If
        If TekZet < vZetInMonght Then
            ChangeHoursePrDiff(7, FirstIndexPast, vZetInMonght, TekZet)
        End If
        If TekZet < vZetInMonght Then
            ChangeHoursePrDiff(8, FirstIndexPast, vZetInMonght, TekZet)
        End If
        If TekZet < vZetInMonght Then
            ChangeHoursePrDiff(72, FirstIndexPast, vZetInMonght, TekZet)
        End If
        RUPOld = Nothing
    End Sub

    ''' <summary>
    ''' Shifts the schedule inside one course by moving the second-last semester's non-13 cells to
    ''' the week where the new length ends in the last semester.
    ''' </summary>
    Private Sub SdvigGraphikInCourse()

        Dim TekCourse, I, CountNedelNew, ParamSdvigS As Integer
        Dim RUPOld As CGYP = Me.RUPNew.GYP
        'Определяем с какого курса проводим сдвиг графика
        TekCourse = CInt(FirstCourse + NewSrokYear - If(NewSrokObuch - SrokObuch > 0.5 And NewSrokObuch - SrokObuch < 1, 1, 0))
        ' The start course is FirstCourse plus NewSrokYear, one earlier when the added length is
        ' strictly between 0.5 and 1 year, and never beyond CountC.
        If TekCourse > CountC Then
            TekCourse = CountC
        End If
        'Определяем количество часть на длину которой будем сдвигать

        CountNedelNew = (((SrokObuch - Int(SrokObuch)) * 12 + CType(If(Me.FormOZ IsNot Nothing, Me.FormOZ.UpDownSrokMongth.Value, Me.FormZ.UpDownSrokMongth.Value), Single)) * 4.333333333333333)
        ' CountNedelNew is weeks from the course start: the leftover fraction of SrokObuch in
        ' months plus the months on whichever form is open, at 4.333 weeks each. SrokObuch 4.5
        ' with 2 months gives (6 + 2) * 4.333, about 34.67, stored as 35.
        ParamSdvigS = 0
        Dim LastIndex, RetRow As Integer
        Dim simv As String = ""
        ' Builds the filter for semesters 1 to CountI - 1. Counting part-1 cells counts weeks, so
        ' ParamSdvigS is the number of weeks before the last semester. With one semester the
        ' filter is empty and the whole course is counted.
        For I = 1 To RUPOld.CountI - 1
            simv = simv & If(simv = "", "", " or ") & "Семестр=" & I
        Next
        ParamSdvigS = RUPNew.PlanDS.ПланыГрафикиЯчейки.Compute("Count(НомерНедели)", "Курс=" & TekCourse & _
                    If(simv = "", "", " and (" & simv & ")") & " and НомерЧастиНедели=1")

        ' LastIndex is the number of weeks in the last semester.
        LastIndex = RUPNew.PlanDS.ПланыГрафикиЯчейки.Compute("Count(НомерНедели)",
                    "Курс=" & TekCourse & " and Семестр=" & RUPOld.CountI & " and НомерЧастиНедели=1")
        ' Weeks of the last semester up to the new end, measured from that semester's start, are
        ' blanked to code 1 before cells are moved into them.
        Dim ArrayRows() As ПланыГрафикиЯчейкиRow = CType(RUPNew.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & TekCourse & _
                        " and Семестр=" & RUPOld.CountI & _
                        " and НомерНедели<=" & CountNedelNew - ParamSdvigS), ПланыГрафикиЯчейкиRow())
        For I = 0 To ArrayRows.Length - 1
            ArrayRows(I).КодВидаДеятельности = 1
        Next
        Dim ArrowOldFirst() As ПланыГрафикиЯчейкиRow = CType(RUPNew.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & TekCourse & _
                        " and Семестр=" & RUPOld.CountI - 1 & _
                        " and КодВидаДеятельности<>" & 13, _
                        "НомерНедели DESC"), ПланыГрафикиЯчейкиRow())
        ' A course of one semester (a copy by courses), or a second-last semester with only code
        ' 13, has no weeks to move.
        If ArrowOldFirst.Length = 0 Then Exit Sub
        ' Starts from the latest non-13 week of the second-last semester, which is placed at the
        ' new end.
        Dim FirstIndexOld As Integer = ArrowOldFirst(0).НомерНедели
        For Each RowFirstOld In ArrowOldFirst
            ' Target week is CountNedelNew - ParamSdvigS - LastIndex + FirstIndexOld. With 35, 20,
            ' 22 and 18 this is 11, and the same part number is kept.
            Dim NewRow() As ПланыГрафикиЯчейкиRow = CType(RUPNew.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & TekCourse & _
                                        " and Семестр=" & RUPOld.CountI & _
                                        " and НомерНедели=" & CountNedelNew - ParamSdvigS - LastIndex + FirstIndexOld & _
                                        " and НомерЧастиНедели=" & RowFirstOld.НомерЧастиНедели), ПланыГрафикиЯчейкиRow())

            ' A missing slot is created as a copy of the source cell. An existing one only takes
            ' the source's activity code.
            If NewRow.Length = 0 Then
                Dim TekNewrow As ПланыГрафикиЯчейкиRow = RUPNew.PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow
                SOLBEFEN.Global.ImportDataRow(RowFirstOld, TekNewrow, New String() {"Код", "КодГрафика"}, False, False)
                ' Код is excluded from the import, so the row keeps the key it got from
                ' NewПланыГрафикиЯчейкиRow, and this assigns that same value back.
                RetRow = TekNewrow.Код
                With TekNewrow
                    .КодГрафика = RUPNew.MyPlanRow.КодГрафика
                    .Курс = CShort(TekCourse)
                    .Семестр = CByte(RUPOld.CountI)
                    .НомерНедели = CShort(CountNedelNew - ParamSdvigS - LastIndex + FirstIndexOld)
                    .Код = RetRow
                End With
                RUPNew.PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(TekNewrow)
            Else
                NewRow(0).КодВидаДеятельности = RowFirstOld.КодВидаДеятельности
            End If
            ' The source cell is blanked after the move, and the offset steps back by one for each
            ' moved row.
            RowFirstOld.КодВидаДеятельности = 1
            FirstIndexOld = FirstIndexOld - 1
            ' Stops when the next target would be week 0, so no cell is placed before the
            ' semester's first week.
            If CountNedelNew - ParamSdvigS - LastIndex + FirstIndexOld = 0 Then
                Exit For
            End If
        Next
        RUPOld = Nothing
    End Sub

    ''' <summary>
    ''' Replaces the new plan's Заезды and ЗаездыНормы with those of RUPZ2.
    ''' </summary>
    Private Sub ImportSesZ()
        ' Clearing first keeps repeated imports from stacking duplicate rows.
        RUPNew.PlanDS.Заезды.Clear()
        RUPNew.PlanDS.ЗаездыНормы.Clear()
        For Each rowZ As ЗаездыНормыRow In FFormZ.RUPZ2.PlanDS.ЗаездыНормы.Rows
            Dim rowZIn As ЗаездыНормыRow = RUPNew.PlanDS.ЗаездыНормы.NewЗаездыНормыRow()
            SOLBEFEN.Global.ImportDataRow(rowZ, rowZIn, New String() {"КодПлана"}, False, False)
            rowZIn.КодПлана = RUPNew.MyPlanRow.Код
            RUPNew.PlanDS.ЗаездыНормы.AddЗаездыНормыRow(rowZIn)
        Next
        For Each rowS As ЗаездыRow In FFormZ.RUPZ2.PlanDS.Заезды.Rows
            Dim rowSIn As ЗаездыRow = RUPNew.PlanDS.Заезды.NewЗаездыRow
            SOLBEFEN.Global.ImportDataRow(rowS, rowSIn, New String() {"КодПлана"}, False, False)
            rowSIn.КодПлана = RUPNew.MyPlanRow.Код
            ' Norms are all copied, but a Заезды row is kept only if its semester and session fit
            ' within the new plan's CountI and CountS. Rejected rows are never added.
            If GetValueIsDBNull(rowSIn("Семестр")) <= Me.RUPNew.CountI And GetValueIsDBNull(rowSIn("Сессия")) <= Me.RUPNew.CountS Then
                RUPNew.PlanDS.Заезды.AddЗаездыRow(rowSIn)
            End If
        Next

    End Sub


End Class
