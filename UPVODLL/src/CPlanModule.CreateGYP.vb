' Reshapes the week grid of an individual study plan so that it ends at the plan's last course and
' semester, and optionally fits a study length in months. The work happens on the rows of
' PlanDS.ПланыГрафикиЯчейки, which hold course, semester, week, part of week and activity code.
' The GYP week objects are kept in step by merging or splitting a week when its part count differs
' from the incoming cells. If the last course is earlier than the last occupied course, whole
' courses are removed and shifted down and the method calls itself again; if only the semester is
' earlier, the trailing activities of later semesters are moved into the last one. Afterwards a
' month limit can pull activities back, and cells before the starting course and semester get code
' 13.
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports System.Windows.Forms
Imports UPVODLL.RUP
Imports DevExpress.XtraEditors

Partial Public Class CPlanModule

    ''' <summary>
    ''' Activity codes 13 and 15 do not count as occupied when finding the plan's real end, and code
    ''' 13 is what every vacated cell receives. Read_GYP_DS is called after the table changes, so
    ''' that later GYP lookups see the new rows.
    ''' </summary>
    Public Sub CreateGYP_IUP()
        ' LK/LS are the target last course and semester, and BC/BS are the course and semester
        ' where study starts.
        Dim LK = LastCourse, LS = LastImestr, BC = MyPlanRow.КурсНачалаОбуч, BS = MyPlanRow.СеместрНачалаОбуч
        ' MCK/MCS give the last course, and the last semester within it, that holds a cell coded
        ' other than 13 or 15. An empty result is read through GetValueIsDBNull.
        Dim MCK As Integer = Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(Курс)", "КодВидаДеятельности<>" & 13 & " and КодВидаДеятельности<>" & 15))
        Dim MCS As Integer = Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(Семестр)", "Курс=" & MCK & " and КодВидаДеятельности<>" & 13 & " and КодВидаДеятельности<>" & 15))
        Dim GycRows As ПланыГрафикиЯчейкиRow(), ТНЗ As ПланыГрафикиЯчейкиRow()
        ' Work is needed if the occupied grid runs past the target course, or if it ends on the
        ' target course but a month limit is set.
        If LK < MCK OrElse (LK = MCK AndAlso Main.GetValueIsDBNull(MyPlanRow("СрокОбученияМесяцев")) > 0) Then
            If LK = MCK AndAlso LS < MCS Then
                ' The later semesters are walked from last to first. Each one empties into
                ' semester LS, filling it backwards from its end.
                For LS1 = MCS To LS + 1 Step -1
                    ' CountN counts the distinct weeks in semester LS1 and is used as its length
                    ' when offsets from the end are measured.
                    Dim CountN As Integer = fRUP.PlanDS.ПланыГрафикиЯчейки.AsEnumerable().Where(Function(r) r.Курс = LK AndAlso r.Семестр = LS1).Select(Function(r) r("НомерНедели")).Distinct().Count()
                    Dim MCN As Integer = Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & LK & " and Семестр=" & LS1 & " and КодВидаДеятельности=" & 1))
                    ' MCNS is the last week of semester LS. It is lowered by one below when that
                    ' week's final part number is lower than its КоличествоЧастейВНеделе, so a
                    ' week that is only partly filled is not written over.
                    Dim MCNS As Integer = Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & LK & " and Семестр=" & LS))
                    Dim MCNC As Integer = Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерЧастиНедели)", "Курс=" & LK & " and Семестр=" & LS & " and НомерНедели=" & MCNS))
                    Dim НЗ As ПланыГрафикиЯчейкиRow() = PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & LK & " and Семестр=" & LS & " and НомерНедели=" & MCNS & " and НомерЧастиНедели=" & MCNC)
                    ' The later of the first and last code-12 weeks in LS is kept, which makes
                    ' MCNDiplom the last code-12 week.
                    Dim MCNDiplom As Integer = Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерНедели)", "Курс=" & LK & " and Семестр=" & LS & " and КодВидаДеятельности=" & 12))
                    Dim MCNDiplom2 As Integer = Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & LK & " and Семестр=" & LS & " and КодВидаДеятельности=" & 12 & " and КодВидаДеятельности<>13"))
                    If MCNDiplom < MCNDiplom2 Then
                        MCNDiplom = MCNDiplom2
                    End If
                    If НЗ.Length > 0 AndAlso MCNC <> НЗ(0).КоличествоЧастейВНеделе Then
                        MCNS = MCNS - 1
                    End If
                    ' These are the cells of LS1 after its last code-1 week, excluding code 13.
                    ' They are sorted from the end, so the first row has the highest week and
                    ' part.
                    GycRows = PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & LK & " and Семестр=" & LS1 & " and НомерНедели>" & MCN & " and КодВидаДеятельности<>" & 13, "Семестр DESC, НомерНедели DESC, НомерЧастиНедели DESC")
                    If GycRows.Length Then
                        Dim t = 0
                        ' The target week keeps the source's distance from the end of its
                        ' semester. For example, MCNS=20, CountN=22 and a first week of 21 give
                        ' MCNSV=19.
                        Dim MCNSV = MCNS - (CountN - GycRows(0).НомерНедели)
                        Dim чп As ПланыГрафикиЯчейкиRow()
                        For Each ig In GycRows
                            ' When MCNSV reaches 0 nothing more is copied, but the source cells
                            ' below are still set to 13.
                            If MCNSV > 0 Then
                                ' t counts code-12 parts that fall at or after MCNDiplom, adding 6
                                ' divided by the part count for each one, so a whole week adds 6.
                                ' From 18 onward, further code-12 cells are dropped instead of
                                ' copied.
                                If ig.КодВидаДеятельности = 12 AndAlso ig.НомерНедели >= MCNDiplom Then
                                    If t >= 18 Then
                                        ' The target week still steps back for a dropped part 1,
                                        ' unless that week's code 12/15 parts already fill it.
                                        If ig.НомерЧастиНедели = 1 AndAlso Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Count(НомерЧастиНедели)", "Курс=" & LK & " and Семестр=" & LS1 & " and НомерНедели=" & ig.НомерНедели & " and (КодВидаДеятельности=" & 12 & " or КодВидаДеятельности=" & 15 & ")")) < ig.КоличествоЧастейВНеделе Then
                                            MCNSV -= 1
                                        End If
                                        ig.КодВидаДеятельности = 13
                                        Continue For
                                    End If
                                    t += 6 / ig.КоличествоЧастейВНеделе
                                End If
                                ' If the target week is divided differently from the source cell,
                                ' a fully populated target is merged first. It is then split to
                                ' the source's part count when that count is above 1.
                                If GYP(LK)(LS)(MCNSV) IsNot Nothing AndAlso GYP(LK)(LS)(MCNSV).CountD <> ig.КоличествоЧастейВНеделе Then
                                    If GYP(LK)(LS)(MCNSV).CountD > ig.КоличествоЧастейВНеделе AndAlso Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Count(НомерЧастиНедели)", "Курс=" & LK & " and Семестр=" & LS & " and НомерНедели=" & MCNSV)) = GYP(LK)(LS)(MCNSV).CountD Then
                                        GYP(LK)(LS)(MCNSV).Merge()
                                    End If
                                    If ig.КоличествоЧастейВНеделе > 1 Then
                                        GYP(LK)(LS)(MCNSV).UnMerge(ig.КоличествоЧастейВНеделе, True)
                                    End If
                                End If
                                ' When the target stays finer than the source and is not fully
                                ' populated, every existing part takes the source code and the
                                ' whole week is consumed in one step.
                                If GYP(LK)(LS)(MCNSV).CountD > ig.КоличествоЧастейВНеделе AndAlso Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Count(НомерЧастиНедели)", "Курс=" & LK & " and Семестр=" & LS & " and НомерНедели=" & MCNSV)) < GYP(LK)(LS)(MCNSV).CountD Then
                                    For i = 1 To GYP(LK)(LS)(MCNSV).CountD
                                        If GYP(LK)(LS)(MCNSV)(i) IsNot Nothing Then
                                            GYP(LK)(LS)(MCNSV)(i).КодВидаДеятельности = ig.КодВидаДеятельности
                                        End If
                                    Next
                                    MCNSV -= 1
                                Else
                                    чп = PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & LK & " and Семестр=" & LS & " and НомерНедели=" & MCNSV & " and НомерЧастиНедели=" & ig.НомерЧастиНедели)
                                    ' A missing target part is created as a copy of the source
                                    ' without its Код, then moved to semester LS and week MCNSV.
                                    ' An existing part only takes the source's code.
                                    If чп.Length = 0 Then
                                        Dim t0 = PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow
                                        ImportDataRow(ig, t0, New String() {"Код"}, False, False)
                                        t0.Семестр = LS
                                        t0.НомерНедели = MCNSV
                                        PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(t0)
                                    Else
                                        чп(0).КодВидаДеятельности = ig.КодВидаДеятельности
                                    End If
                                    ' The rows come in descending order, so part 1 is the last
                                    ' part of a week to arrive. Only then does the target move to
                                    ' the previous week.
                                    If ig.НомерЧастиНедели = 1 Then
                                        MCNSV -= 1
                                    End If
                                End If
                            End If
                            ' The source cell is vacated whether or not it was copied. Once all
                            ' its parts are present, a split source week is merged back.
                            ig.КодВидаДеятельности = 13
                            If ig.КоличествоЧастейВНеделе > 1 AndAlso ig.НомерЧастиНедели = 1 AndAlso Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Count(НомерЧастиНедели)", "Курс=" & LK & " and Семестр=" & LS1 & " and НомерНедели=" & ig.НомерНедели)) = ig.КоличествоЧастейВНеделе Then
                                GYP(LK)(LS1)(ig.НомерНедели).Merge()
                            End If
                        Next

                        ' The cells up to and including the last code-1 week of LS1 are cleared
                        ' the same way, which leaves the whole of LS1 as code 13.
                        Dim RowsS = PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & LK & " and Семестр=" & LS1 & " and НомерНедели<=" & MCN, "Семестр DESC, НомерНедели DESC, НомерЧастиНедели DESC")
                        For Each irs As ПланыГрафикиЯчейкиRow In RowsS
                            irs.КодВидаДеятельности = 13
                            If irs.КоличествоЧастейВНеделе > 1 AndAlso irs.НомерЧастиНедели = 1 AndAlso Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Count(НомерЧастиНедели)", "Курс=" & LK & " and Семестр=" & LS1 & " and НомерНедели=" & irs.НомерНедели)) = irs.КоличествоЧастейВНеделе Then
                                GYP(LK)(LS1)(irs.НомерНедели).Merge()
                            End If
                        Next
                    End If
                Next
            ElseIf LK < MCK Then
                ' DK is the number of surplus courses. For example, MCK=4 and LK=2 give DK=2.
                Dim DK = MCK - LK
                ' The DK courses starting at BC are deleted.
                For LK1 = BC To BC + DK - 1
                    ТНЗ = PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & LK1, "Семестр ASC, НомерНедели ASC, НомерЧастиНедели ASC")
                    If ТНЗ.Length Then
                        For Each i In ТНЗ
                            i.Delete()
                        Next
                    End If
                Next
                ' The following courses up to CountC are renumbered down by DK to close the gap.
                For LK1 = BC + DK To CountC
                    ТНЗ = PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & LK1, "Семестр ASC, НомерНедели ASC, НомерЧастиНедели ASC")
                    If ТНЗ.Length Then
                        For Each i In ТНЗ
                            i.Курс = i.Курс - DK
                        Next
                    End If
                Next
                ' The top DK course numbers are refilled with code-13 copies of the highest course
                ' left after the shift, so the grid keeps CountC courses.
                For LK1 = 1 To DK
                    ТНЗ = PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & CountC - DK, "Семестр ASC, НомерНедели ASC, НомерЧастиНедели ASC")
                    If ТНЗ.Length Then
                        For Each i In ТНЗ
                            Dim iт As ПланыГрафикиЯчейкиRow = PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow
                            ImportDataRow(i, iт, New String() {"Код"}, False, False)
                            iт.Курс = i.Курс + LK1
                            iт.КодВидаДеятельности = 13
                            PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(iт)
                        Next
                    End If
                Next
                ' For a new grid that starts at course 1, the first date is taken from the course
                ' that now occupies position 1, and the grid is converted to calendar form.
                If IsNewGYP Then
                    If BC = 1 Then
                        GYP.UpdateFirstDateGYP(1, 1, GYP.FirstDate(1 + DK, 1))
                    End If
                    ConvertToCalendarGYP(True, False)
                    needToUpdateGYP = True
                End If
                ' The long first and last week flags of each semester are copied from the course
                ' DK positions higher, to match the shifted cells. Dates are then recalculated.
                If PlanDS.ПланыГрафикиСеместры.Rows.Count > 0 Then
                    For IK = 1 To LK
                        Dim СN = PlanDS.ПланыГрафикиСеместры.Select("Курс=" & IK)
                        For Each ik1 As ПланыГрафикиСеместрыRow In СN
                            Dim MCSV As ПланыГрафикиСеместрыRow() = PlanDS.ПланыГрафикиСеместры.Select("Курс=" & IK + DK & " And Семестр=" & ik1.Семестр)
                            If MCSV.Length > 0 Then
                                ik1.ДлиннаяПерваяНеделя = MCSV(0).ДлиннаяПерваяНеделя
                                ik1.ДлиннаяПоследняяНеделя = MCSV(0).ДлиннаяПоследняяНеделя
                            End If
                        Next
                    Next
                    GYP.UpdateDateGYP()
                End If
                ' After the shift the occupied end lies on course LK. If the semester is still too
                ' late, the grid is reread and the method runs again to reach the semester-moving
                ' branch.
                If LS < MCS Then
                    Read_GYP_DS()
                    CreateGYP_IUP()
                End If
            End If
            If Main.GetValueIsDBNull(MyPlanRow("СрокОбученияМесяцев")) > 0 Then
                Read_GYP_DS()
                Dim MCNС As Integer = Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерПервойНедели)", "Курс=" & LK & " and Семестр=" & LS))
                ' The month limit becomes a last allowed week. For example, 6 months gives
                ' Ceiling(26.124)=27, and a first week of 1 gives MCNS=28.
                Dim MCNS As Integer = MCNС + Math.Ceiling(MyPlanRow.СрокОбученияМесяцев * 4.354)
                Dim MCN As Integer = Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & LK & " and Семестр=" & LS & " and КодВидаДеятельности<>" & 13))
                Dim MCNC As Integer = Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерЧастиНедели)", "Курс=" & LK & " and Семестр=" & LS & " and НомерНедели=" & MCN & " and КодВидаДеятельности<>" & 13))
                ' MCN is the last week not coded 13. Only a grid that runs past the limit is
                ' compressed.
                If MCN > MCNS Then
                    Dim MCN3 As Integer = Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & LK & " and Семестр=" & LS & " and КодВидаДеятельности=" & 1))
                    Dim MCNC3 As Integer = Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерЧастиНедели)", "Курс=" & LK & " and Семестр=" & LS & " and НомерНедели=" & MCN3 & " and КодВидаДеятельности=" & 1))
                    ' MCN3 is the last code-1 week, lowered by one when its code-1 parts do not
                    ' fill it. The weeks after MCN3 are the block that gets moved.
                    If MCN3 > 0 Then
                        If MCNC3 < Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Max(КоличествоЧастейВНеделе)", "Курс=" & LK & " and Семестр=" & LS & " and НомерНедели=" & MCN3)) Then
                            MCN3 -= 1
                        End If

                        ' The block is placed so that it ends at MCNS, but never before the
                        ' semester's first week. For example, MCNS=28, MCN=35 and MCN3=30 give a
                        ' start of 24, which moves weeks 31–35 to 24–28.
                        Dim НомерПервойНеделиСтажировки = Math.Max(MCNС, MCNS - (MCN - MCN3) + 1)
                        Dim RowsS As ПланыГрафикиЯчейкиRow() = PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & LK & " and Семестр=" & LS & " and НомерНедели>" & MCN3 & " and НомерНедели<=" & MCN, "Семестр ASC, НомерНедели ASC, НомерЧастиНедели ASC")
                        ' In a new grid whose start week does not begin at part 1, the block
                        ' starts one week later.
                        If IsNewGYP AndAlso Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & LK & " and Семестр=" & LS & " and НомерНедели=" & НомерПервойНеделиСтажировки)) > 1 Then НомерПервойНеделиСтажировки += 1
                        ' MCNS is pushed out if the start moved, so that the last moved week stays
                        ' inside the limit.
                        MCNS = Math.Max(MCNS, НомерПервойНеделиСтажировки + MCN - MCN3 - 1)
                        ' The same copy-and-split logic as the semester move applies here, but it
                        ' runs forwards. The target advances after the final part of a week, or
                        ' after a whole coarser week.
                        For Each ir As ПланыГрафикиЯчейкиRow In RowsS
                            If GYP(LK)(LS)(НомерПервойНеделиСтажировки) IsNot Nothing AndAlso GYP(LK)(LS)(НомерПервойНеделиСтажировки).CountD <> ir.КоличествоЧастейВНеделе Then
                                If GYP(LK)(LS)(НомерПервойНеделиСтажировки).CountD > ir.КоличествоЧастейВНеделе AndAlso Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Count(НомерЧастиНедели)", "Курс=" & LK & " and Семестр=" & LS & " and Семестр=" & LS & " and НомерНедели=" & НомерПервойНеделиСтажировки)) = GYP(LK)(LS)(НомерПервойНеделиСтажировки).CountD Then
                                    GYP(LK)(LS)(НомерПервойНеделиСтажировки).Merge()
                                End If
                                If ir.КоличествоЧастейВНеделе > 1 Then
                                    GYP(LK)(LS)(НомерПервойНеделиСтажировки).UnMerge(ir.КоличествоЧастейВНеделе, True)
                                End If
                            End If
                            If GYP(LK)(LS)(НомерПервойНеделиСтажировки).CountD > ir.КоличествоЧастейВНеделе AndAlso Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Count(НомерЧастиНедели)", "Курс=" & LK & " and Семестр=" & LS & " and НомерНедели=" & НомерПервойНеделиСтажировки)) < GYP(LK)(LS)(НомерПервойНеделиСтажировки).CountD Then
                                For i = 1 To GYP(LK)(LS)(НомерПервойНеделиСтажировки).CountD
                                    If GYP(LK)(LS)(НомерПервойНеделиСтажировки)(i) IsNot Nothing Then
                                        GYP(LK)(LS)(НомерПервойНеделиСтажировки)(i).КодВидаДеятельности = ir.КодВидаДеятельности
                                    End If
                                Next
                                НомерПервойНеделиСтажировки += 1
                            Else
                                Dim t0 As ПланыГрафикиЯчейкиRow() = PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & LK & " and Семестр=" & LS & " and НомерНедели=" & НомерПервойНеделиСтажировки & " and НомерЧастиНедели=" & ir.НомерЧастиНедели)
                                If t0.Length = 0 Then
                                    Dim ir0 = PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow
                                    ImportDataRow(ir, ir0, New String() {"Код"}, False, False)
                                    ir0.НомерНедели = НомерПервойНеделиСтажировки
                                    PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(ir0)
                                Else
                                    t0(0).КодВидаДеятельности = ir.КодВидаДеятельности
                                End If
                                If ir.НомерЧастиНедели = ir.КоличествоЧастейВНеделе Then
                                    НомерПервойНеделиСтажировки += 1
                                End If
                            End If
                            ' Only sources lying past the new limit are vacated. Sources inside it
                            ' keep their cells, which may have been written over by the copy.
                            If ir.НомерНедели > MCNS Then
                                ir.КодВидаДеятельности = 13
                            End If
                        Next
                        Dim ТНЗ1 As DataRow()
                        ТНЗ1 = PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & LK & " and Семестр=" & LS & " and НомерНедели=" & MCNS & " and НомерЧастиНедели>" & MCNC, "НомерЧастиНедели ASC")
                        For i = 0 To ТНЗ1.Length - 1
                            CType(ТНЗ1(i), ПланыГрафикиЯчейкиRow).КодВидаДеятельности = 13
                        Next i
                        ТНЗ1 = PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & LK & " and Семестр=" & LS & " and НомерНедели>" & MCNS & " and НомерНедели<=" & MCN3, "Семестр ASC, НомерНедели ASC, НомерЧастиНедели ASC")
                        For i = 0 To ТНЗ1.Length - 1
                            CType(ТНЗ1(i), ПланыГрафикиЯчейкиRow).КодВидаДеятельности = 13
                        Next i
                    End If
                End If
            End If
        End If
        ' The filter relies on AND binding tighter than OR, and matches every cell before course
        ' BC, semester BS. Those cells are set to 13, because study starts later.
        If BC > 1 OrElse (BC = 1 AndAlso BS > 1) Then
            Dim d2 As ПланыГрафикиЯчейкиRow() = PlanDS.ПланыГрафикиЯчейки.Select("Курс<" & BC & " OR Курс=" & BC & " AND Семестр<" & BS, "Семестр DESC, НомерНедели DESC, НомерЧастиНедели DESC")
            For Each il In d2
                il.КодВидаДеятельности = 13
            Next
        End If
        ' Reloads the GYP grid from the changed cell table.
        Read_GYP_DS()
    End Sub


End Class
