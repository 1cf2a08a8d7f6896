' Fills and formats the grids of a schedule view: it colours the day cells of a week, sets row
' heights and font sizes for course blocks, writes session data into the session grid, and writes
' symbol counts into the pivot table. The session path runs like this: the public FillSession
' detaches the session-grid handlers, walks every course and session, and calls FillSession(C, S)
' to write the cells, then reattaches the handlers with the string it saved. The pivot path works
' differently: FillPTSymRows writes one row per symbol code, filling per-term cells, a total per
' course and a grand total, and adds each term's count into a summary array the caller passes in.
Imports SOLBEFEN
Imports SOLBEFEN.DB
Imports FlexCell
Imports SOLBEFEN.Util
Imports SOLBEFEN.dsSOLBEFEN

Partial Public Class CGDGyp
#Region " Variables & Properties "
#End Region

#Region "Item options public"
    ''' <summary>
    ''' Colours the day cells of one week in column Cl. Cells are checked in priority order:
    ''' activity code 13 turns grey, a cell whose tag contains ";Ses" turns wheat, and any other
    ''' cell takes the colour of the week's parent term.
    ''' </summary>
    Private Sub SetColorInWeek(ByVal grid As Grid, ByVal Week As CWeekItem, ByVal Cl As Integer)
        With grid
            ' New-format plans start at row 10; other plans start at the row where this week
            ' begins.
            Dim RowBegin As Integer = If(myGYP.RUP.IsNewGYP, 10, FirstRowWeek(Week))
            ' Del is the row step between the week's day items, so that they spread over the
            ' CountD day rows. For example, CountD=6 and Week.CountD=2 gives Del=3, so item 2
            ' lands on row RowBegin+3.
            Dim Del As Integer = CountD / Week.CountD
            ' A week marked Entire has only its first item coloured.
            For i As Integer = 1 To If(Week.Entire, 1, Week.CountD)
                If Not (Week(i) Is Nothing) Then
                    If Week(i).КодВидаДеятельности = 13 Then
                        .Cell(RowBegin + (i - 1) * Del, Cl).BackColor = Color.Gainsboro
                    Else
                        If .Cell(RowBegin + (i - 1) * Del, Cl).Tag.Contains(";Ses") Then
                            .Cell(RowBegin + (i - 1) * Del, Cl).BackColor = Color.Wheat
                        Else
                            If Week.Index = 1 Then
                                .Cell(RowBegin + (i - 1) * Del, Cl).BackColor = Week.ParentImestr.Color
                            Else
                                .Cell(RowBegin + (i - 1) * Del, Cl).BackColor = Week.ParentImestr.Color
                            End If
                        End If
                    End If
                End If
            Next
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Sets font size and row height for each course block. The first pass finds, for each course,
    ''' the largest number of day items in any of its weeks. The second pass divides the base height
    ''' by a step derived from that number.
    ''' </summary>
    Public Sub SetHeightRowsCourses(ByVal Grid As Grid, Optional ByVal DeltaR As Integer = 0, Optional ByVal DeltaC As Integer = 0)
        With Grid
            Dim col_Num As Integer = 1 + DeltaC
            ' Num holds CountC+1 entries, one for each course index from 0 to CountC, matching the
            ' loop below.
            Dim Num() As Integer = New Integer(CountC) {}
            For i As Integer = LBound(Num) To UBound(Num)
                Num(i) = 0
            Next
            For i As Integer = 0 To CountC
                Dim n As Integer = 1
                For Each iMes As CImestr In myGYP.Course(i).AllIMestrs
                    For Each W As CWeekItem In iMes.AllWeeks
                        n = W.Num
                        ' Weeks numbered above 52 count toward the next course, and weeks numbered
                        ' below 1 count toward the previous one. At the first and last course
                        ' there is no neighbour, so such a week is ignored.
                        If n > 52 Then
                            If i < CountC Then
                                If W.CountD > Num(i + 1) Then Num(i + 1) = W.CountD
                            End If
                        Else
                            If n < 1 Then
                                If i > 0 Then
                                    If W.CountD > Num(i - 1) Then Num(i - 1) = W.CountD
                                End If
                            Else
                                If W.CountD > Num(i) Then Num(i) = W.CountD
                            End If
                        End If
                    Next
                Next
            Next
            For course As Integer = 0 To CountC
                ' Each course block covers CountD rows just after the course's start row, shifted
                ' by DeltaR.
                Dim r1 As Integer = StartCourseRow(course) + 1
                Dim r2 As Integer = StartCourseRow(course) + CountD
                r1 += DeltaR : r2 += DeltaR
                Dim h() As Integer = New Integer() {}
                Dim fs() As Integer = New Integer() {}
                Dim z As Integer = 0
                ' fZoom indexes the two-element size arrays below, so it has to be 0 or 1.
                z = fZoom
                If myGYP.RUP.IsNewGYP Then
                    h = New Integer() {20, 26}
                    fs = New Integer() {10, 12}
                Else
                    h = New Integer() {12, 18}
                    fs = New Integer() {8, 10}
                End If
                For i As Integer = col_Num To col_Num + CountWeeks - 1
                    For r As Integer = r1 To r2
                        .Cell(r, i).FontSize = fs(z)
                    Next
                Next
                ' In old-format plans, Del is CountD divided by the course's largest day-item
                ' count. When that count is 0 or 1, Del would equal CountD, so it is halved
                ' instead. For example, CountD=6 and Num=2 gives Del=3, so the height is 12/3=4 at
                ' zoom 0.
                Dim Del As Integer = If(myGYP.RUP.IsNewGYP, 1, CountD)
                If Not myGYP.RUP.IsNewGYP Then
                    If Num(course) <> 0 Then Del = CountD / Num(course)
                End If
                If Not myGYP.RUP.IsNewGYP Then
                    If Del = CountD Then Del = CountD / 2
                End If
                For r As Integer = r1 To r2
                    ' For the first course of an EduOO plan, the rows are collapsed to height 0
                    ' when no first-course cell starts at week 0 or earlier. In every other case
                    ' the height is h(z)/Del.
                    .Row(r).Height = If(
                        myGYP.RUP.EduOO And course = 0 And
                        myGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=1 and НомерПервойНедели<=0").Length = 0,
                        0, h(z) / Del)
                Next
            Next
        End With
    End Sub
    ''' <summary>
    ''' Sizes a single course block in the new layout. The block has a fixed top at row 10, is
    ''' shifted by DeltaR plus deltaCourse, and spans CountD rows. It always uses the new-format
    ''' sizes and the full height, with no per-day division.
    ''' </summary>
    Public Sub SetHeightRowsCourseNew(ByVal Grid As Grid, Optional ByVal DeltaR As Integer = 0, Optional ByVal DeltaC As Integer = 0, Optional ByVal deltaCourse As Integer = 0)
        With Grid
            Dim col_Num As Integer = 1 + DeltaC
            Dim r1 As Integer = 10
            Dim r2 As Integer = 9 + CountD
            r1 += DeltaR + deltaCourse : r2 += DeltaR + deltaCourse
            Dim h() As Integer = New Integer() {}
            Dim fs() As Integer = New Integer() {}
            Dim z As Integer = 0
            z = fZoom
            h = New Integer() {20, 26}
            fs = New Integer() {10, 12}
            For i As Integer = col_Num To col_Num + CountWeeks - 1
                For rr As Integer = r1 To r2
                    .Cell(rr, i).FontSize = fs(z)
                Next
            Next
            For rr As Integer = r1 To r2
                .Row(rr).Height = h(z)
            Next
        End With
    End Sub

#Region "Session "
    ''' <summary>
    ''' Drops the first character when the tag is longer than one character, then parses the first
    ''' ';' field. For example, "x2;3;5" gives 2. Any parse or split failure returns 0.
    ''' </summary>
    Public Function GetCourseInTag(ByVal Tag As String) As Integer
        Try
            If Tag.Length > 1 Then Tag = Mid(Tag, 2)
            Return CInt(Split(Tag, ";")(0))
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Returns the second ';' field of the tag, after the same first-character drop. For example,
    ''' "x2;3;5" gives 3. A missing or non-numeric field gives 0.
    ''' </summary>
    Public Function GetIMestrInTag(ByVal Tag As String) As Integer
        If Tag.Length > 1 Then Tag = Mid(Tag, 2)
        Dim s() As String = Split(Tag, ";")
        Try
            Return CInt(s(1))
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Returns the third ';' field with no character dropped, since the drop only affects the first
    ''' field. For example, "x2;3;5" gives 5. A missing or non-numeric field gives 0.
    ''' </summary>
    Public Function GetWeekIndexInTag(ByVal Tag As String) As Integer
        Dim s() As String = Split(Tag, ";")
        Try
            Return CInt(s(2))
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Refills the whole session grid with its event handlers detached. Each session owns two
    ''' adjacent columns at (course-1)*CountS*2 + (sess-1)*2 + 1 and +2. For example, CountS=2,
    ''' course 2, session 1 gives columns 5 and 6.
    ''' </summary>
    Public Sub FillSession()
        Dim s As String = RemoveHandler_SesGrid()
        For course As Integer = 1 To CountC
            ' When Settings is true for a course, each session's duration is reset to 0 and its
            ' start date to Date.MinValue before filling. Both columns are then hidden. The hiding
            ' must come after the fill, because FillSession(C, S) makes the columns visible.
            If myGYP.RUP.Settings(course) Then
                For sess As Integer = 1 To CountS
                    myGYP.RUP.ModulPlan.UpdatePeriodSession(course, sess, 0)
                    myGYP.RUP.ModulPlan.UpdateBeginSession(course, sess, Date.MinValue)
                    FillSession(course, sess)
                    fGridSession.Column(((course - 1) * CountS * 2) + (sess - 1) * 2 + 1).Visible = False
                    fGridSession.Column(((course - 1) * CountS * 2) + (sess - 1) * 2 + 2).Visible = False
                Next
            Else
                For sess As Integer = 1 To CountS
                    ' A session is hidden when СкрытьПериод has a Тип=2 row for this plan whose
                    ' Номер equals (course-1)*CountS+sess. For example, course 2, session 1 with
                    ' CountS=2 gives Номер 3.
                    If myGYP.RUP.PlanDS.СкрытьПериод.Select( _
                            "КодПлана=" & myGYP.RUP.MyPlanRow.Код & " and " &
                            "Номер=" & ((course - 1) * CountS + sess) & " and " &
                            "Тип=" & 2).Length > 0 Then
                        fGridSession.Column(((course - 1) * CountS * 2) + (sess - 1) * 2 + 1).Visible = False
                        fGridSession.Column(((course - 1) * CountS * 2) + (sess - 1) * 2 + 2).Visible = False
                    Else
                        FillSession(course, sess)
                    End If
                Next
                ' Day counts are recalculated only for courses where Settings is false.
                myGYP.RUP.ModulPlan.ReCalcDayOnSession(course)
            End If
        Next
        AddHandler_SesGrid(s)
    End Sub
    ''' <summary>
    ''' Single-course version of the refill. It has no hidden-period check and recalculates days
    ''' whichever branch runs.
    ''' </summary>
    Private Sub FillSession(ByVal C As Integer)
        Dim s As String = RemoveHandler_SesGrid()
        If myGYP.RUP.Settings(C) Then
            For sess As Integer = 1 To CountS
                myGYP.RUP.ModulPlan.UpdatePeriodSession(C, sess, 0)
                myGYP.RUP.ModulPlan.UpdateBeginSession(C, sess, Date.MinValue)
                FillSession(C, sess)
                fGridSession.Column(((C - 1) * CountS * 2) + (sess - 1) * 2 + 1).Visible = False
                fGridSession.Column(((C - 1) * CountS * 2) + (sess - 1) * 2 + 2).Visible = False
            Next
        Else
            For sess As Integer = 1 To CountS
                FillSession(C, sess)
            Next
        End If
        myGYP.RUP.ModulPlan.ReCalcDayOnSession(C)
        AddHandler_SesGrid(s)
    End Sub
    ''' <summary>
    ''' Writes one session's two columns. The first column gets duration in row 2, start date in row
    ''' 3 and end date in row 4. The second column gets the first and last week numbers in rows 3
    ''' and 4. Only the first matching Заезды row is used. With no rows, the columns are only made
    ''' visible.
    ''' </summary>
    Private Sub FillSession(ByVal C As Integer, ByVal S As Integer)
        Dim Period As Integer = 0
        Dim d As Date
        Dim sesOption As Integer = SOLBEFEN.[Global].GetValueIsDBNull(myGYP.RUP.PlanParamRow("SesViewOption"))
        Dim Zaezdy() As dsSOLBEFEN.ЗаездыRow = CType(
            myGYP.RUP.PlanDS.Заезды.Select(
                "КодПлана=" & myGYP.RUP.MyPlanRow.Код & " and " &
                "Курс=" & C & " and " &
                "Сессия=" & S),
            dsSOLBEFEN.ЗаездыRow())

        Dim indexFst As Integer = ((C - 1) * CountS * 2) + (S - 1) * 2 + 1
        Dim indexEndSes As Integer = ((C - 1) * CountS * 2) + (S - 1) * 2 + 2

        fGridSession.Column(indexFst).Visible = True
        fGridSession.Column(((C - 1) * CountS * 2) + (S - 1) * 2 + 2).Visible = True

        If Zaezdy.Length > 0 Then
            Period = GetValueIsDBNull(Zaezdy(0)("Продолжительность"))
            ' A negative duration is treated as 0, which shows as an empty cell.
            If Period < 0 Then Period = 0
            ' When the start date is DBNull, the parse result decides the value, and a failed
            ' parse leaves d at Date.MinValue, which displays as empty.
            If IsDBNull(Zaezdy(0)("ДатаНачала")) Then
                Date.TryParse(GetValueIsDBNull(Zaezdy(0)("ДатаНачала")), d)
            Else
                d = Zaezdy(0)("ДатаНачала")
            End If
            fGridSession.Cell(2, indexFst).Text = If(Period = 0, "", Period)
            fGridSession.Cell(3, indexFst).Text = If(d = Date.MinValue, "", d.ToLongDateString)

            Dim d2 As Date = Date.MinValue
            ' The end date counts both ends of the span, so it is the start plus Period-1 days.
            ' Period 10 gives the start plus 9 days, and Period 0 gives the start itself.
            If d <> Date.MinValue And d <> Date.MaxValue Then
                d2 = DateAdd("d", If(Period = 0, 0, Period - 1), d)
            End If
            fGridSession.Cell(4, indexFst).Text = If(d2 = Date.MinValue, "", d2.ToLongDateString)

            If myGYP.RUP.IsNewGYP Then

                ' The end date is recomputed here without the MinValue guard, for the week lookup.
                Dim d2tmp As Date = DateAdd(DateInterval.Day, If(Period = 0, 0, Period - 1), d)
                Dim rowsFst() As dsSOLBEFEN.ПланыГрафикиЯчейкиRow = CType(
                    myGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & C & " and DateElementGYP=#" & d.ToString("MM/dd/yyyy") & "#"),
                    dsSOLBEFEN.ПланыГрафикиЯчейкиRow())
                ' When the end date falls on a Sunday (weekday 1 with Sunday first), the lookup
                ' uses the preceding Saturday instead.
                Dim rows() As dsSOLBEFEN.ПланыГрафикиЯчейкиRow = CType(
                    myGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & C & " and DateElementGYP=#" & If(DatePart(DateInterval.Weekday, d2tmp, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1) = 1, DateAdd(DateInterval.Day, -1, d2tmp), d2tmp).ToString("MM/dd/yyyy") & "#"),
                    dsSOLBEFEN.ПланыГрафикиЯчейкиRow())
                Dim WeekNomerFst As Integer = 0
                Dim WeekNomerEndSes As Integer = 0
                ' The absolute week is НомерНедели + НомерПервойНедели - 1. For example, 3 and 5
                ' give 7. A missing row or a non-positive result shows as empty.
                If rowsFst.Length > 0 Then WeekNomerFst = rowsFst(0).НомерНедели + rowsFst(0).НомерПервойНедели - 1
                If rows.Length > 0 Then WeekNomerEndSes = rows(0).НомерНедели + rows(0).НомерПервойНедели - 1
                fGridSession.Cell(3, indexEndSes).Text = If(WeekNomerFst <= 0, "", WeekNomerFst)
                fGridSession.Cell(4, indexEndSes).Text = If(WeekNomerEndSes <= 0, "", WeekNomerEndSes)
            Else
                ' Old-format plans get week numbers from Main. A return of 333 is shown as an
                ' empty cell, and each function is called twice: once for the test and once for
                ' the value.
                fGridSession.Cell(3, indexEndSes).Text = If(
                    Main.WeekBeginSession(d, sesOption, 0) = 333, "",
                    Main.WeekBeginSession(d, sesOption, 0))
                fGridSession.Cell(4, indexEndSes).Text = If(
                    Main.WeekEndSession(d, Period, sesOption, 0) = 333, "",
                    Main.WeekEndSession(d, Period, sesOption, 0))
            End If
        End If
    End Sub
#End Region

#Region "PivotTab"
    Private ReadOnly Property IsPivotSPO() As Boolean
        Get
            Return myGYP.RUP.EduSPO_NPO
        End Get
    End Property
    ''' <summary>
    ''' Writes the pivot row for one symbol code. It fills a cell for each term, a per-course total
    ''' in LasttColToCourse and a grand total in ClPT_Itog, plus an italic DO row when one exists.
    ''' Each term's count is added into ISymbolsSumm(course, i), so the caller's array must cover
    ''' CountC by CountI. Nothing is written when the code has no row.
    ''' </summary>
    Private Sub FillPTSymRows(ByVal sym_code As Integer, ByRef ISymbolsSumm(,) As Integer)
        With fGridPivotTbl
            Dim row_sym As Integer = GetRowSymCode(sym_code, False)
            Dim row_symDO As Integer = GetRowSymCode(sym_code, True)

            If row_sym > 0 Then
                Dim SymSumm, T15Symb, SymSummDO As Integer : SymSumm = 0 : T15Symb = 0 : SymSummDO = 0
                For course As Integer = 1 To CountC
                    Dim FirstColCource As Integer = FirstColToCourse(course)
                    Dim LastColCourse As Integer = LasttColToCourse(course)

                    Dim CourceSumm, Sym, Symb, SymDO, SymDO_Itog, Symb_Itog As Integer
                    CourceSumm = 0 : Sym = 0 : Symb = 0 : SymDO = 0 : SymDO_Itog = 0 : Symb_Itog = 0
                    For i As Integer = 1 To CountI
                        ' Codes 51 and 52 combine the counts of codes 1 and 3 with their
                        ' NPD-by-activity counts, and the row is shown only when that activity has
                        ' NPD. For these codes SymDO stays 0.
                        If sym_code = 51 Then
                            Sym = myGYP.Course(course).iMestr(i).CWUsym(1) + myGYP.Course(course).iMestr(i).CWUsymNPDByActivity(1)
                            fGridPivotTbl.Row(row_sym).Visible = myGYP.HasNPDByActivity(1)
                        ElseIf sym_code = 52 Then
                            Sym = myGYP.Course(course).iMestr(i).CWUsym(3) + myGYP.Course(course).iMestr(i).CWUsymNPDByActivity(3)
                            fGridPivotTbl.Row(row_sym).Visible = myGYP.HasNPDByActivity(3)
                        Else
                            Sym = myGYP.Course(course).iMestr(i).CWUsym(sym_code)
                            SymDO = myGYP.Course(course).iMestr(i).CWUsymDO(sym_code)
                        End If
                        CourceSumm += Sym
                        SymDO_Itog += SymDO

                        ' Later assignments override this text. Code 15 adds the day count in
                        ' brackets on a second line. With pivot view type 1 or an SPO/NPO plan,
                        ' the text is replaced by "N дн" alone.
                        .Cell(row_sym, FirstColCource + i - 1).Text = _
                            myGYP.StringCountSymItemsFromInt(Sym) +
                            If(sym_code = 15 And Sym > 0, vbCrLf & "(" & Sym.ToString & " дн)", "")

                        '!!!! Записываем в сводную в ячейку период НПД.
                        If sym_code = 15 AndAlso Sym > 0 AndAlso (myGYP.RUP.TypeViewGYPPivot = 1 OrElse myGYP.RUP.EduSPO_NPO) Then .Cell(row_sym, FirstColCource + i - 1).Text = Sym.ToString & " дн"

                        ' A DPO plan with view type 1 shows symbol days from CountSymbolDays
                        ' instead. Those days accumulate in Symb for the grand total.
                        If myGYP.RUP.EduDPO AndAlso myGYP.RUP.TypeViewGYPPivot = 1 Then Symb += myGYP.Course(course).iMestr(i).CountSymbolDays(sym_code, 0) : .Cell(row_sym, FirstColCource + i - 1).Text = If(myGYP.Course(course).iMestr(i).CountSymbolDays(sym_code, 0) > 0, myGYP.Course(course).iMestr(i).CountSymbolDays(sym_code, 0).ToString & " дн", "")

                        ' When NPDisKanik is set, code 12 shows code 12 plus code 15, and that sum
                        ' feeds Symb_Itog for the course total. CourceSumm and ISymbolsSumm still
                        ' take the code 12 count alone.
                        If sym_code = 12 AndAlso GetValueIsDBNull(myGYP.RUP.PlanParamRow("NPDisKanik")) Then
                            .Cell(row_sym, FirstColCource + i - 1).Text = myGYP.StringCountSymItemsFromInt(myGYP.Course(course).iMestr(i).CWUsym(sym_code) + myGYP.Course(course).iMestr(i).CWUsym(15))
                            Symb_Itog += myGYP.Course(course).iMestr(i).CWUsym(sym_code) + myGYP.Course(course).iMestr(i).CWUsym(15)
                        End If
                        .Cell(row_sym, FirstColCource + i - 1).WrapText = True
                        If row_symDO > 0 Then
                            .Cell(row_symDO, FirstColCource + i - 1).Text = myGYP.StringCountSymItemsFromInt(SymDO)
                            .Cell(row_symDO, FirstColCource + i - 1).WrapText = True
                            .Cell(row_symDO, FirstColCource + i - 1).FontItalic = True
                        End If

                        ISymbolsSumm(course, i) += Sym
                    Next
                    ' The course total follows the same override order as the term cells, with the
                    ' code 12 rule applied last.
                    .Cell(row_sym, LastColCourse).Text = _
                        myGYP.StringCountSymItemsFromInt(CourceSumm) +
                        If(sym_code = 15 And CourceSumm > 0, vbCrLf & "(" & CourceSumm.ToString & " дн)", "")
                    '!!!!! Записываем в сводную в ячейку итого период НПД.
                    If sym_code = 15 AndAlso CourceSumm > 0 AndAlso (myGYP.RUP.TypeViewGYPPivot = 1 OrElse myGYP.RUP.EduSPO_NPO) Then .Cell(row_sym, LastColCourse).Text = CourceSumm.ToString & " дн"

                    ' The DPO course total comes from the course-level CountSymbolDays, not from
                    ' the per-term Symb values.
                    If myGYP.RUP.EduDPO AndAlso myGYP.RUP.TypeViewGYPPivot = 1 Then .Cell(row_sym, LastColCourse).Text = If(myGYP.Course(course).CountSymbolDays(sym_code, 0) > 0, myGYP.Course(course).CountSymbolDays(sym_code, 0).ToString & " дн", "")
                    If sym_code = 12 AndAlso GetValueIsDBNull(myGYP.RUP.PlanParamRow("NPDisKanik")) Then
                        .Cell(row_sym, LastColCourse).Text = myGYP.StringCountSymItemsFromInt(Symb_Itog)
                    End If
                    .Cell(row_sym, LastColCourse).WrapText = True
                    If row_symDO > 0 Then
                        .Cell(row_symDO, LastColCourse).Text = myGYP.StringCountSymItemsFromInt(SymDO_Itog)
                        .Cell(row_symDO, LastColCourse).WrapText = True
                        .Cell(row_symDO, LastColCourse).FontItalic = True
                    End If
                    SymSumm += CourceSumm
                    SymSummDO += SymDO_Itog
                    T15Symb += Symb
                Next
                ' The grand total sums the course totals. In the DPO view it uses T15Symb, the sum
                ' of the per-term day counts.
                .Cell(row_sym, ClPT_Itog).Text =
                    myGYP.StringCountSymItemsFromInt(SymSumm) +
                    If(sym_code = 15 And SymSumm > 0, vbCrLf & "(" & SymSumm.ToString & " дн)", "")
                '!!! Записываем в сводную в ячейку итого итого период НПД.
                If sym_code = 15 AndAlso SymSumm > 0 AndAlso (myGYP.RUP.TypeViewGYPPivot = 1 OrElse myGYP.RUP.EduSPO_NPO) Then .Cell(row_sym, ClPT_Itog).Text = SymSumm.ToString & " дн"

                If myGYP.RUP.EduDPO AndAlso myGYP.RUP.TypeViewGYPPivot = 1 Then .Cell(row_sym, ClPT_Itog).Text = If(T15Symb > 0, T15Symb.ToString & " дн", "")
                .Cell(row_sym, ClPT_Itog).WrapText = True
                If row_symDO > 0 Then
                    .Cell(row_symDO, ClPT_Itog).Text = myGYP.StringCountSymItemsFromInt(SymSummDO)
                    .Cell(row_symDO, ClPT_Itog).WrapText = True
                    .Cell(row_symDO, ClPT_Itog).FontItalic = True
                End If
                ' AutoFit runs after all cells are written, so that wrapped two-line texts fit.
                .Row(row_sym).AutoFit()
                If row_symDO > 0 Then .Row(row_symDO).AutoFit()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Writes text-only pivot rows. For -1000 and -3000, each term's text comes back through the
    ''' ByRef txt argument of the matching ModulPlan method. Any other code clears the term cells.
    ''' No total columns are written.
    ''' </summary>
    Private Sub FillPTSymRows(ByVal sym_code As Integer)
        With fGridPivotTbl
            Dim row_sym As Integer = GetRowSymCode(sym_code, False)
            If row_sym > 0 Then
                For course As Integer = 1 To CountC
                    Dim FirstColCource As Integer = FirstColToCourse(course)
                    Dim LastColCourse As Integer = LasttColToCourse(course)
                    Dim txt As String = ""
                    For i As Integer = 1 To CountI
                        txt = ""
                        If sym_code = -1000 Then
                            myGYP.RUP.ModulPlan.HInW54_I(course, i, 0, 0, txt)
                        ElseIf sym_code = -3000 Then
                            myGYP.RUP.ModulPlan.HInW54ex_I(course, i, 0, 0, txt)
                        End If
                        .Cell(row_sym, FirstColCource + i - 1).Text = txt
                        .Cell(row_sym, FirstColCource + i - 1).WrapText = True
                    Next
                Next
                .Row(row_sym).AutoFit()
            End If
        End With
    End Sub

#End Region

End Class
