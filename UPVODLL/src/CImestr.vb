' Models one semester-like unit of a course in the schedule grid. It holds an ordered Collection
' of CWeekItem objects, each with CountD elements that carry an activity code, and answers queries
' about them. The constructor builds the weeks and presets code 13 on every element when the
' parent course lies beyond the span that the plan's education flags allow. The CWU* properties
' count weighted elements per activity code or read planned differences from ModulPlan; nW_* and
' nD_* split those counts into whole weeks and leftover days, which H_sym, ZET_*, GrLenS_* and the
' string properties turn into hours, credits or text. SetSesInfo maps session dates from the
' Заезды table onto weeks and elements, while CountItogoDays and CountSymbolDays count days
' straight from ПланыГрафикиЯчейки rows. Every plan lookup goes through fCourse, so the parent
' course must be set before anything else runs.
Option Explicit On
Imports SOLBEFEN.SOLBEFEN
Imports SOLBEFEN.DB_Connect
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraSpreadsheet
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraBars
Imports System.Collections.ObjectModel
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.Office.Utils
Imports SOLBEFEN

''' <summary>
''' Класс описывает семестровую структуру гпу
''' </summary>
Public Class CImestr
    Private fNum As Integer
    ''' <summary>
    ''' Weeks in position order, 1-based like every VB Collection. A week's position (used by Week
    ''' and Me(i)) differs from its absolute number Num, which starts at vWFirst.
    ''' </summary>
    Private fWeek As Collection
    ''' <summary>
    ''' Recomputed on every read of Color; it holds only the last value returned.
    ''' </summary>
    Private fColor As Color
    Private fCourse As CCourse


    ''' <summary>
    ''' Builds vWeeks weeks. The week at position i gets absolute number vWFirst + i - 1, so vWFirst
    ''' = 40 and vWeeks = 5 give weeks 40 to 44 at positions 1 to 5.
    ''' </summary>
    Public Sub New(ByVal vParentCourse As CCourse, ByVal vNum As Integer, ByVal vWFirst As Integer, ByVal vWeeks As Integer, Optional ByVal isNewRUP As Boolean = False)
        fNum = vNum
        fWeek = New Collection
        ' Must be assigned before the loop, because ParentGYP in the condition below reads it
        ' through fCourse.ParentGYP.
        fCourse = vParentCourse
        Dim w As CWeekItem
        For i As Integer = 1 To vWeeks
            w = New CWeekItem(vWFirst + i - 1, Me, i, isNewRUP, 1)

            ' The course is past its allowed span when it is course 0 or exceeds the limit set by
            ' the active education flag. For example, a full-time EduBak plan allows 4 courses and
            ' a part-time one allows 5. A part-time EduMag course 3 is marked only for weeks
            ' numbered above 22. A multi-course EduDPO plan marks its last course. And binds
            ' tighter than OrElse, so each flag pairs only with its own course test.
            If (vParentCourse.Num = 0) OrElse (vParentCourse.Num > 3 And ParentGYP.RUP.EduSPO_NPO) OrElse (vParentCourse.Num > 5 And ParentGYP.RUP.EduAsp) OrElse (((vParentCourse.Num > 1) AndAlso ParentGYP.RUP.EduInt AndAlso (ParentGYP.RUP.OST < 3.75F)) OrElse (vParentCourse.Num > 2 And ParentGYP.RUP.EduOrd_Int) OrElse (ParentGYP.RUP.EduMag And (((Not ParentGYP.RUP.ZaochF) And (vParentCourse.Num > 2)) Or (ParentGYP.RUP.ZaochF And ((vParentCourse.Num > 3) Or ((vParentCourse.Num = 3) And (vWFirst + i - 1 > 22)))))) OrElse (vParentCourse.Num > If(ParentGYP.RUP.ZaochF, 5, 4)) And ParentGYP.RUP.EduBak OrElse (vParentCourse.Num > If(ParentGYP.RUP.ZaochF, 6, 5)) And ParentGYP.RUP.EduSpec OrElse (vParentCourse.Num > 2) And ParentGYP.RUP.EduAssist OrElse (vParentCourse.Num = ParentGYP.CountC) And ParentGYP.RUP.EduDPO And (ParentGYP.CountC > 1)) Then
                ' Elements that are Nothing are skipped, so only existing parts of the week get
                ' code 13.
                For k As Integer = 1 To w.CountD
                    If Not w(k) Is Nothing Then
                        w(k).КодВидаДеятельности = 13
                    End If
                Next
            End If

            fWeek.Add(w)
        Next
    End Sub

    Public ReadOnly Property Num() As Integer
        Get
            Return fNum
        End Get
    End Property

    ''' <summary>
    ''' Index by position. An index past the last week returns Nothing instead of raising, and
    ''' callers rely on this when they probe Week(1) or Week(i).
    ''' </summary>
    Default Public ReadOnly Property Week(ByVal i As Integer) As CWeekItem
        Get
            If i > fWeek.Count Then Return Nothing
            Return fWeek(i)
        End Get
    End Property

    Public ReadOnly Property Item(ByVal i As Integer) As CWeekItem
        Get
            Return Week(i)
        End Get
    End Property


    ''' <summary>
    ''' Linear search by absolute week number. It returns Nothing when no week in this unit has that
    ''' number, e.g. a number that belongs to the neighbouring year.
    ''' </summary>
    Public ReadOnly Property WeekByNum(num As Integer) As CWeekItem
        Get
            For Each w As CWeekItem In fWeek
                If w.Num = num Then
                    Return w
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Takes the last week by position, not the week with the highest Num.
    ''' </summary>
    Public ReadOnly Property LastWeek() As CWeekItem
        Get
            If AllWeeks.Count > 0 Then
                Return DirectCast(fWeek(AllWeeks.Count), CWeekItem)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Scans the last week from its final element backwards and returns the first non-null activity
    ''' code. It returns 13 when there are no weeks at all, and 0 when the last week has no coded
    ''' element. CWUsymNPDByActivity uses this as the code that comes before the next unit's first
    ''' element.
    ''' </summary>
    Public ReadOnly Property LastSymbol() As Integer
        Get
            Dim w As CWeekItem = LastWeek
            If Not w Is Nothing Then
                For i As Integer = w.CountD To 1 Step -1
                    If Not w(i) Is Nothing AndAlso Not w(i).IsКодВидаДеятельностиNull Then
                        Return w(i).КодВидаДеятельности
                    End If
                Next
            Else
                Return 13
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Mirror of LastSymbol: it scans the first week forwards, gives 13 when there is no week and 0
    ''' when no element is coded.
    ''' </summary>
    Public ReadOnly Property FirstSymbol() As Integer
        Get
            Dim w As CWeekItem = Week(1)
            If Not w Is Nothing Then
                For i As Integer = 1 To w.CountD
                    If Not w(i) Is Nothing AndAlso Not w(i).IsКодВидаДеятельностиNull Then
                        Return w(i).КодВидаДеятельности
                    End If
                Next
            Else
                Return 13
            End If
            Return 0
        End Get
    End Property

    Public ReadOnly Property AllWeeks() As Collection
        Get
            Return fWeek
        End Get
    End Property

    Public Sub AddWeek(ByVal wk As CWeekItem, ByVal afterw As CWeekItem)
        fWeek.Add(wk, , , afterw)
    End Sub

    Public Sub ClearSesInfo()
        For Each wk As CWeekItem In AllWeeks
            wk.ClearSesInfo()
        Next
    End Sub

    ''' <summary>
    ''' Режим отметки сессий в ячейках ГУП: варианты 1-"первая и последняя, не начиная с пятницы (субботы, воскресенья)", 2-"полные недели"
    ''' </summary>
    Public Sub SetSesInfo()
        ' Marks session spans on the weeks. Earlier marks are cleared first, then each session of
        ' this course is looked up in Заезды by plan, course and session number and placed in one
        ' of two ways, depending on IsNewGYP.
        Dim SesViewOption As Integer = CInt(SOLBEFEN.[Global].GetValueIsDBNull(ParentGYP.RUP.PlanParamRow("SesViewOption")))
        Dim StartDay, EndDay As Integer
        Dim StartEl, EndEl As Integer
        StartDay = 333 : EndDay = 333
        StartEl = 0 : EndEl = 0
        Dim sesDate1, sesDate2 As Date
        Dim SesDur As Integer
        Dim CountW As Integer = 0
        ' Clears the previous marks so that a session moved to other dates leaves no stale cells
        ' behind.
        ClearSesInfo()
        ' CountW is the upper bound of weeks still free for a session. It starts at the last
        ' week's absolute number and shrinks as sessions are placed.
        If Not LastWeek Is Nothing Then CountW = LastWeek.Num
        ' Sessions are handled from the last to the first. Each placed session lowers CountW to
        ' its start week, so an earlier session can only be matched at or before the weeks already
        ' taken.
        For S As Integer = ParentGYP.RUP.CountS To 1 Step -1
            Dim CurDays() As DataRow = ParentGYP.RUP.PlanDS.Заезды.Select("КодПлана = " & ParentGYP.RUP.MyPlanRow.Код & " AND Курс = " & ParentCourse.Num & " AND Сессия = " & S)
            If CurDays.Length <> 0 Then
                SesDur = 0
                If IsDBNull(CurDays(0).Item("ДатаНачала")) Then
                    Date.TryParse(GetValueIsDBNull(CurDays(0).Item("ДатаНачала")), sesDate1)
                Else
                    sesDate1 = CDate(CurDays(0).Item("ДатаНачала"))
                End If
                If Not IsDBNull(CurDays(0).Item("Продолжительность")) Then SesDur = CInt(CurDays(0).Item("Продолжительность"))
                ' With IsNewGYP the start and end dates are resolved to exact week numbers and
                ' elements through ПланыГрафикиЯчейки; the end date comes from EndSession applied
                ' to the duration.
                If ParentGYP.RUP.IsNewGYP Then
                    GetWeekEl(sesDate1, StartDay, StartEl)
                    sesDate2 = EndSession(sesDate1, SesDur)
                    GetWeekEl(sesDate2, EndDay, EndEl, True)
                    SetSesInfo(S, StartDay, EndDay, StartEl, EndEl, SesViewOption)
                Else
                    ' Without IsNewGYP, WeekBeginSession and WeekEndSession return week numbers
                    ' inside a year, so the code below tries to fit them into this unit's range by
                    ' shifting them by one year of 52 weeks.
                    StartDay = WeekBeginSession(sesDate1, StartEl, SesViewOption)
                    EndDay = WeekEndSession(sesDate1, SesDur, EndEl, SesViewOption)
                    Dim Sd As Integer
                    Dim Sd1 As Integer
                    Dim Sd2 As Integer
                    Sd = 0 : Sd1 = 0 : Sd2 = 0
                    If Not Week(1) Is Nothing Then
                        ' Ordinary case: three shifts of the same span are tried, +52 first, then
                        ' 0, then -52. The first start that lies in [Week(1).Num, CountW] is used.
                        ' Example: StartDay 5, EndDay 8, weeks 44 to 60 with CountW 60 — Sd2 is
                        ' 57, which fits, so weeks 57 to 60 are marked and CountW becomes 57.
                        If (StartDay <= EndDay) Then
                            'обычное выделение сессии
                            Sd = StartDay - 52
                            Sd1 = StartDay
                            Sd2 = StartDay + 52
                            If (Sd2 >= Week(1).Num And Sd2 <= CountW) Then
                                SetSesInfo(S, Sd2, EndDay + 52, StartEl, EndEl, SesViewOption)
                                CountW = Sd2
                            ElseIf (Sd1 >= Week(1).Num And Sd1 <= CountW) Then
                                SetSesInfo(S, Sd1, EndDay, StartEl, EndEl, SesViewOption)
                                CountW = Sd1
                            ElseIf (Sd >= Week(1).Num And Sd <= CountW) Then
                                SetSesInfo(S, Sd, EndDay - 52, StartEl, EndEl, SesViewOption)
                                CountW = Sd
                            End If
                        Else
                            'выделение сессии переходящей на следующий учебный год
                            Sd2 = StartDay - 52
                            ' StartDay above EndDay means the session crosses into the next year.
                            ' Either the start moves back 52 weeks and the end stays, or the start
                            ' stays and the end moves forward 52. Example: StartDay 51, EndDay 2,
                            ' weeks 40 to 60 — Sd2 is -1 and fails, Sd1 is 51 and fits, so weeks
                            ' 51 to 54 are marked.
                            Sd1 = StartDay
                            If (Sd2 >= Week(1).Num And Sd2 <= CountW) Then
                                SetSesInfo(S, Sd2, EndDay, StartEl, EndEl, SesViewOption)
                                CountW = Sd2
                            ElseIf (Sd1 >= Week(1).Num And Sd1 <= CountW) Then
                                SetSesInfo(S, Sd1, EndDay + 52, StartEl, EndEl, SesViewOption)
                                CountW = Sd1
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Marks session SesNum on every week from absolute number StWNum to EndWNum. Both ends are
    ''' looked up by number and their Index values are then used as positions. If either end week is
    ''' missing, nothing is marked.
    ''' </summary>
    Private Sub SetSesInfo(ByVal SesNum As Integer, ByVal StWNum As Integer, ByVal EndWNum As Integer, ByVal StEl As Integer, ByVal EndEl As Integer, ByVal opt As Integer)
        Dim sc As Integer = 0
        Dim ec As Integer = 0

        Dim W1 As CWeekItem = WeekByNum(StWNum)
        Dim W2 As CWeekItem = WeekByNum(EndWNum)
        Dim Si As Integer = 0
        Dim Ei As Integer = 0
        If Not W1 Is Nothing And Not W2 Is Nothing Then
            Si = W1.Index
            Ei = W2.Index
            ' Each week gets elements 1 to 6 by default. With opt = 1 the first week starts at
            ' StEl and the last week stops at EndEl. Example: StEl 3, EndEl 2 over positions 4 to
            ' 6 gives elements 3–6, 1–6 and 1–2.
            For i As Integer = Si To Ei
                sc = 1
                ec = 6
                If Not Week(i) Is Nothing Then
                    If opt = 1 Then
                        If i = Si Then sc = StEl
                        If i = Ei Then ec = EndEl
                    End If

                    Week(i).SetSesInfo(SesNum, sc, ec)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Resolves a date to an absolute week number (vWS) and an element within that week (vEl) for
    ''' this course. The outputs are left untouched when no cell is found and the fallback maximum
    ''' is negative.
    ''' </summary>
    Private Sub GetWeekEl(ByVal vDate As Date, ByRef vWS As Integer, ByRef vEl As Integer, Optional ByVal vIsEnd As Boolean = False)
        'vWS - номер недели, vEl - элемент недели
        Dim vWS_ As Integer
        Dim vEl_ As Integer
        ' With Monday as the first day, Sunday has weekday 7. It is moved back to Saturday, since
        ' the weeks here hold elements for six days.
        If DatePart(DateInterval.Weekday, vDate, FirstDayOfWeek.Monday) = 7 Then vDate = DateAdd(DateInterval.Day, -1, vDate)

        ' The date is formatted as MM/dd/yyyy between # signs, which is the literal form
        ' DataTable.Select expects for dates.
        Dim PGERows() As dsSOLBEFEN.ПланыГрафикиЯчейкиRow = ParentGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & ParentCourse.Num & " and DateElementGYP=#" & vDate.ToString("MM/dd/yyyy") & "#")
        ' Second try as a one-day range, which also matches a stored date that carries a time of
        ' day.
        If PGERows.Length = 0 Then PGERows = ParentGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & ParentCourse.Num & " and DateElementGYP>=#" & vDate.ToString("MM/dd/yyyy") & "# and DateElementGYP<#" & DateAdd(DateInterval.Day, 1, vDate).ToString("MM/dd/yyyy") & "#")
        If PGERows.Length > 0 Then
            'Если у недели 7 дней, а вхождение сессии заканчивается на этой неделе
            'нельзя ведь заканчиватся в воскресение, то значит на неделе выстановился неполный(урезанный) набор дней(7 - b)
            'т е. не было доступного окна, то разбираем неделю на 6 дней и выполняем рекурсию
            If (Me(PGERows(0).НомерНедели).CountD <> 6) And vIsEnd Then
                ' An end date that lands in a week merged into fewer than 6 elements cannot be
                ' pinned to a day. The week is split into 6 and the lookup runs again with vIsEnd
                ' False, so this split and recursion happen only once.
                Me(PGERows(0).НомерНедели).UnMerge(6, True)
                GetWeekEl(vDate, vWS, vEl)
                Exit Sub
            End If
            ' НомерНедели is relative to the grid's first week. Adding НомерПервойНедели - 1 turns
            ' it into the absolute number used by WeekByNum, e.g. 3 + 40 - 1 = 42.
            vWS = PGERows(0).НомерНедели + PGERows(0).НомерПервойНедели - 1
            vEl = PGERows(0).НомерЧастиНедели
        Else
            ' No cell for this date. The fallback takes the latest cell in this unit on or before
            ' the date: the highest week number, then the highest element in that week.
            vWS_ = GetValueIsDBNull(ParentGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & ParentCourse.Num & " and Семестр=" & Num & " and DateElementGYP<=#" & vDate.ToString("MM/dd/yyyy") & "#"))
            vEl_ = GetValueIsDBNull(ParentGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерЧастиНедели)", "Курс=" & ParentCourse.Num & " and Семестр=" & Num & " and НомерНедели=" & vWS_ & " and DateElementGYP<=#" & vDate.ToString("MM/dd/yyyy") & "#"))
            If (vWS_ > 0) Then
                ' The same split-and-retry as above for a merged week. The retry then finds the
                ' week with 6 elements and takes the else branch.
                If (Me(vWS_).CountD <> 6) Then
                    Me(vWS_).UnMerge(6, True)
                    GetWeekEl(vDate, vWS, vEl)
                Else
                    vWS = Me(vWS_).Num
                    vEl = vEl_
                End If
            ElseIf vWS_ = 0 Then
                vWS = 0
                vEl = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Цвет семестра
    ''' </summary>
    Public ReadOnly Property Color() As Color
        Get
            ' Colour by unit number. Units 1 to 3 use the shared constants and later units use
            ' fixed named colours, with WhiteSmoke above 5.
            Select Case fNum
                Case 1
                    fColor = cColor1
                    ' With a single unit per course, an IsNewGYP plan uses cColor2. Otherwise
                    ' courses alternate: even courses get cColor4 and odd courses get cColor2, so
                    ' neighbouring courses differ.
                    If fCourse.ParentGYP.CountI = 1 Then
                        If ParentGYP.RUP.IsNewGYP Then
                            fColor = cColor2
                        Else
                            Select Case fCourse.Num Mod 2
                                Case 0
                                    fColor = cColor4
                                Case 1
                                    fColor = cColor2
                            End Select
                        End If
                    End If
                    ' Course 0 always shows Gainsboro, overriding the choices above.
                    If fCourse.Num = 0 Then fColor = Color.Gainsboro

                Case 2
                    fColor = cColor2
                Case 3
                    fColor = cColor3
                Case 4
                    fColor = Color.AliceBlue
                Case 5
                    fColor = Color.MistyRose
                Case Else
                    fColor = Color.WhiteSmoke
            End Select
            Return fColor
        End Get
    End Property

    ''' <summary>
    ''' Курс семестра
    ''' </summary>
    Public ReadOnly Property ParentCourse() As CCourse
        Get
            Return fCourse
        End Get
    End Property

    Public ReadOnly Property ParentGYP() As CGYP
        Get
            Return fCourse.ParentGYP
        End Get
    End Property

    ''' <summary>
    ''' Past the last unit of a course, this moves to unit 1 of the next course. It returns Nothing
    ''' only after the last course, CountC.
    ''' </summary>
    Public ReadOnly Property NextIMestr() As CImestr
        Get
            If Num = ParentCourse.AllIMestrs.Count Then
                If ParentCourse.Num < ParentGYP.CountC Then
                    Return ParentGYP.Course(ParentCourse.Num + 1).IMestr(1)
                Else
                    Return Nothing
                End If
            Else
                Return ParentCourse.IMestr(Num + 1)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Before unit 1 this steps to the last unit of the previous course while the course number is
    ''' above 0, so course 1 links back to course 0.
    ''' </summary>
    Public ReadOnly Property PrewIMestr() As CImestr
        Get
            If Num = 1 Then
                If ParentCourse.Num > 0 Then
                    Return ParentGYP.Course(ParentCourse.Num - 1).IMestr(ParentGYP.Course(ParentCourse.Num - 1).AllIMestrs.Count)
                Else
                    Return Nothing
                End If
            Else
                Return ParentCourse.IMestr(Num - 1)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Turns the weighted count of a code into days, six per week plus leftover days, then
    ''' multiplies by IGA_ZETInWeek / 6. Example: 2 weeks and 3 days give 15 days, so the result is
    ''' 2.5 × IGA_ZETInWeek.
    ''' </summary>
    Public ReadOnly Property ZET_iga_sym(ByVal sym_code As Integer) As Single
        Get
            Dim cwu As Integer = CWUsym(sym_code)
            Dim nw As Integer = nW_sym(cwu)
            Dim nd As Integer = nD_sym(cwu)
            Return (6 * nw + nd) * ParentGYP.RUP.Plan.IGA_ZETInWeek * 1000.0F / 6000.0F
        End Get
    End Property

    ''' <summary>
    ''' Зет за семестр в часах #ИГА
    ''' </summary>
    Public ReadOnly Property ZET_IGA() As Single
        Get
            ' Codes 7 and 11 are included only while the plan's DinIGA and GinIGA flags are on.
            Return If(ParentGYP.RUP.DinIGA, ZET_iga_sym(7), 0) + If(ParentGYP.RUP.GinIGA(), ZET_iga_sym(11), 0)
        End Get
    End Property

    ''' <summary>
    ''' Sums CWUsym over every symbol in SymbolsColl. For some codes it also adds the planned
    ''' difference code that goes with them, and code 13 is left out.
    ''' </summary>
    Public ReadOnly Property SymbolsSumm() As Integer
        Get
            Dim sum As Integer = 0
            For Each sym As CSymbol In ParentGYP.SymbolsColl
                Select Case sym.Code
                    ' Code 1 uses the theory count minus the plan difference (CWU_pureT_verPlan),
                    ' not the raw count.
                    Case 1 'Всего по теории (без доотработки)  #CWU_pureT_verPlan
                        sum += (CWU_pureT_verPlan)
                    Case 4 'Учебная практика в форме практической подготовки
                        sum += (CWUsym(sym.Code))
                        sum += (CWUsym(24))
                    Case 5 'Производственная практика в форме практической подготовки
                        sum += (CWUsym(sym.Code))
                        sum += (CWUsym(25)) 'Доотработка пропущенных часов практики
                    Case 18 'Преддипломная практика в форме практической подготовки
                        sum += (CWUsym(sym.Code))
                        sum += (CWUsym(26)) 'Доотработка пропущенных часов практики
                    Case 45 'Другие виды практической подготовки
                        sum += (CWUsym(sym.Code))
                        sum += (CWUsym(27))
                    Case 7
                        sum += (CWUsym(sym.Code))
                    Case 43 'Образовательные ресурсы в форме онлайн-курса
                        sum += (CWUsym(sym.Code))
                        sum += (CWUsym(44)) 'Доотработка пропущенных часов ОСК
                    Case 13
                        'не суммируем
                    Case Else
                        sum += (CWUsym(sym.Code))
                End Select
            Next
            Return sum
        End Get
    End Property

    ''' <summary>
    ''' Codes 24, 25, 26, 27 and 44 are not counted from the grid. They are read from
    ''' ModulPlan.PlanCWE_Diff with type codes 6, 7, 8, 72 and 22, the same codes that GrWeeks_Conc
    ''' maps to symbols 4, 5, 18, 45 and 43.
    ''' </summary>
    Public ReadOnly Property CWUsym(ByVal sym_code As Integer) As Integer
        Get
            Select Case sym_code
                Case 24
                    Return ParentGYP.RUP.ModulPlan.PlanCWE_Diff(6, fCourse.Num, Num)
                Case 26
                    Return ParentGYP.RUP.ModulPlan.PlanCWE_Diff(8, fCourse.Num, Num)
                Case 25
                    Return ParentGYP.RUP.ModulPlan.PlanCWE_Diff(7, fCourse.Num, Num)
                Case 27
                    Return ParentGYP.RUP.ModulPlan.PlanCWE_Diff(72, fCourse.Num, Num)
                Case 44
                    Return ParentGYP.RUP.ModulPlan.PlanCWE_Diff(22, fCourse.Num, Num)
                Case Else
                    Dim tmp As Integer = 0
                    For i As Integer = 1 To fWeek.Count
                        For j As Integer = 1 To Week(i).CountD
                            ' Every element that carries the code and is not marked
                            ' Переаттестована adds its week's WeightEl, so a week split into fewer
                            ' elements can weigh each element more.
                            If Not Week(i)(j) Is Nothing AndAlso (Week(i).IsSymbol(j, sym_code) And Not Week(i)(j).Переаттестована) Then
                                tmp += Week(i).WeightEl
                            End If
                        Next
                    Next
                    Return tmp
            End Select
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Whole weeks of code 15 elements that count toward sym_code by their neighbours.
    ''' </summary>
    Public Function nW_NPDByActivity(ByVal sym_code As Integer) As Integer
        Return nW_sym(CWUsymNPDByActivity(sym_code))
    End Function
    Public Function nD_NPDByActivity(ByVal sym_code As Integer) As Integer
        Return nD_sym(CWUsymNPDByActivity(sym_code))
    End Function
    ''' <summary>
    ''' Assigns runs of code 15 elements to the activity around them. A run counts for theory (1)
    ''' when code 1 is on either side. It counts for exams (3) when code 3 is on a side and code 1
    ''' on neither. Other sym_code values always give 0.
    ''' </summary>
    Public Function CWUsymNPDByActivity(ByVal sym_code As Integer) As Integer
        Dim val As Integer = 0
        ' Both boundary codes default to 13, so a run at the start of course 1 or at the end of
        ' the plan is bordered by 13.
        Dim lastsym As Integer = 13
        Dim cursym As Integer = 13
        Dim lastcourse As Integer = 0
        Dim lastsemestr As Integer = 0
        ' считаем НПД за первую неделю
        If (Num = 1) AndAlso (ParentCourse.Num > 1) Then
            ' The code before this unit's first element is the last code of the previous unit. For
            ' unit 1 that is the previous course's unit CountI, the last one.
            lastcourse = ParentCourse.Num - 1
            lastsemestr = ParentGYP.CountI
        ElseIf (Num > 1) Then ' то на нее не может "претендовать" последняя НПД-неделя предыд. курса 
            lastcourse = ParentCourse.Num
            lastsemestr = Num - 1
        End If
        If ((lastcourse > 0) And (lastsemestr > 0)) Then
            lastsym = ParentGYP(lastcourse)(lastsemestr).LastSymbol
        End If
        Dim NPDCount As Integer = 0
        ' Example with weight 1: the codes 1, 15, 15, 3 keep count 2 until the 3 arrives. Then
        ' SumNPD sees neighbours 1 and 3 and adds 2 for theory, but 0 for exams.
        For w As Integer = 1 To AllWeeks.Count
            Dim Curw As CWeekItem = Me(w)
            For d As Integer = 1 To Curw.CountD
                If Not Curw(d) Is Nothing Then
                    cursym = Curw(d).КодВидаДеятельности
                    ' Any code other than 15 closes the current run, hands it to SumNPD and
                    ' becomes the new left neighbour. A closing call with a count of 0 adds
                    ' nothing.
                    If (cursym <> 15) Then
                        ' накапливаем данные
                        SumNPD(sym_code, lastsym, cursym, NPDCount, val)
                        lastsym = cursym
                        NPDCount = 0
                    Else
                        ' Code 15 elements marked Переаттестована do not lengthen the run, but
                        ' they do not break it either.
                        If Not Curw(d).Переаттестована Then
                            NPDCount += Curw.WeightEl
                        End If
                    End If
                End If
            Next
        Next
        ' прибавляем накопившиеся дни НПД
        If NPDCount > 0 Then
            ' A run still open at the end gets the first code of the next unit as its right
            ' neighbour, or 13 when there is no next unit.
            lastcourse = 0
            lastsemestr = 0
            If (Num = ParentGYP.CountI) AndAlso (ParentCourse.Num < ParentGYP.CountC) Then
                lastcourse = ParentCourse.Num + 1
                lastsemestr = 1
            ElseIf (Num < ParentGYP.CountI) Then
                lastcourse = ParentCourse.Num
                lastsemestr = Num + 1
            End If
            If ((lastcourse > 0) And (lastsemestr > 0)) Then
                cursym = ParentGYP(lastcourse)(lastsemestr).FirstSymbol
            Else
                cursym = 13
            End If
            SumNPD(sym_code, lastsym, cursym, NPDCount, val)
        End If
        Return val
    End Function
    ''' <summary>
    ''' Adds NPDcount to value when the run between lastcode and curcode belongs to sym_code. A run
    ''' touching both 1 and 3 goes only to theory.
    ''' </summary>
    Private Sub SumNPD(ByVal sym_code As Integer, ByVal lastcode As Integer, ByVal curcode As Integer, ByVal NPDcount As Integer, ByRef value As Integer)
        If sym_code = 1 Then 'считаем теорию
            If lastcode = 1 OrElse curcode = 1 Then
                value += NPDcount 'НПД как теория
            End If
        ElseIf sym_code = 3 Then ' считаем экзамены
            If lastcode = 3 OrElse curcode = 3 Then
                If lastcode = 1 OrElse curcode = 1 Then
                Else
                    value += NPDcount
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as CWUsym, but in the grid count an element also needs IsDist to be counted.
    ''' </summary>
    Public ReadOnly Property CWUsymDO(ByVal sym_code As Integer) As Integer
        Get
            Select Case sym_code
                Case 24
                    Return ParentGYP.RUP.ModulPlan.PlanCWE_Diff(6, fCourse.Num, Num)
                Case 26
                    Return ParentGYP.RUP.ModulPlan.PlanCWE_Diff(8, fCourse.Num, Num)
                Case 25
                    Return ParentGYP.RUP.ModulPlan.PlanCWE_Diff(7, fCourse.Num, Num)
                Case 27
                    Return ParentGYP.RUP.ModulPlan.PlanCWE_Diff(72, fCourse.Num, Num)
                Case 44
                    Return ParentGYP.RUP.ModulPlan.PlanCWE_Diff(22, fCourse.Num, Num)
                Case Else
                    Dim tmp As Integer = 0
                    For i As Integer = 1 To fWeek.Count
                        For j As Integer = 1 To Week(i).CountD
                            If Not Week(i)(j) Is Nothing AndAlso (Week(i).IsSymbol(j, sym_code) And Week(i)(j).IsDist And Not Week(i)(j).Переаттестована) Then
                                tmp += Week(i).WeightEl
                            End If
                        Next
                    Next
                    Return tmp
            End Select
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Adds the weight of every code 12 element in weeks whose number, folded into 1 to 52, lies
    ''' between 10 and 30. Unlike CWUsym it does not look at Переаттестована.
    ''' </summary>
    Public ReadOnly Property CWUsymKWinter() As Integer
        Get
            Dim tmp As Integer = 0
            For i As Integer = 1 To fWeek.Count
                ' Week numbers above 52 belong to a following year and are reduced by 52 until
                ' they fall in 1 to 52, e.g. 62 becomes 10.
                Dim cur As Integer = CType(fWeek(i), CWeekItem).Num
                'Если g и >52 то приводим к 1-му году
                Do While cur > 52
                    cur = cur - 52
                Loop
                For j As Integer = 1 To Week(i).CountD
                    If Week(i).IsSymbol(j, 12) And (cur >= 10 And cur <= 30) Then
                        tmp += Week(i).WeightEl
                    End If
                Next
            Next
            Return tmp
        End Get
    End Property

    Public ReadOnly Property CWU_T() As Integer 'всего без доотработок
        Get
            Return CWUsym(1)
        End Get
    End Property

    Public ReadOnly Property CWU_pureT_verPj() As Integer
        Get
            Dim pr As Integer = CInt(ParentGYP.RUP.ModulPlan.PlanCWE_Dif(fCourse.Num, Num))
            pr = pr
            Return CWU_T - pr
        End Get
    End Property

    ''' <summary>
    ''' Raw theory count (code 1) minus the plan difference for this course and unit from
    ''' PlanCWE_Dif.
    ''' </summary>
    Public ReadOnly Property CWU_pureT_verPlan() As Integer
        Get
            Dim pr As Integer = CInt(ParentGYP.RUP.ModulPlan.PlanCWE_Dif(fCourse.Num, Num))
            pr = pr
            Return CWU_T - pr
        End Get
    End Property

    Public ReadOnly Property CWU_Practices() As Integer
        Get
            ' Code 7 counts as practice only when EduForm is 3 and DinIGA is off; otherwise it is
            ' left to CWU_IGA.
            Return CWUsym(4) + CWUsym(18) + CWUsym(5) + CWUsym(45) + If(ParentGYP.EduForm = 3 And Not ParentGYP.RUP.DinIGA, CWUsym(7), 0)
        End Get
    End Property

    Public ReadOnly Property CWU_PracticeY() As Integer
        Get
            Return CWUsym(4)
        End Get
    End Property

    Public ReadOnly Property CWU_PracticeN() As Integer
        Get
            Return CWUsym(18)
        End Get
    End Property

    Public ReadOnly Property CWU_PracticesO() As Integer
        Get
            Return CWUsym(5)
        End Get
    End Property

    Public ReadOnly Property CWU_PracticesD() As Integer
        Get
            Return CWUsym(45)
        End Get
    End Property

    Public ReadOnly Property CWU_D() As Integer
        Get
            Return CWUsym(7)
        End Get
    End Property

    Public ReadOnly Property CWU_Dp() As Integer
        Get
            Return CWUsym(8)
        End Get
    End Property

    Public ReadOnly Property CWU_OSimCourse() As Integer
        Get
            Return CWUsym(43)
        End Get
    End Property
    Public ReadOnly Property CWU_Gp() As Integer
        Get
            Return CWUsym(50)
        End Get
    End Property

    Public ReadOnly Property CWU_G() As Integer
        Get
            Return CWUsym(11)
        End Get
    End Property

    Public ReadOnly Property CWU_IGA() As Integer
        Get
            ' EduSPO_NPO plans always sum codes 7, 11, 8 and 50. Other plans take only 7 and 11,
            ' each according to its flag.
            If ParentGYP.RUP.EduSPO_NPO Then
                Return CWU_D + CWU_G + CWU_Dp + CWU_Gp
            Else
                Return (If(ParentGYP.RUP.DinIGA, CWU_D, 0) + If(ParentGYP.RUP.GinIGA, CWU_G, 0))
            End If
        End Get
    End Property

    Public ReadOnly Property CWU_Ex() As Integer
        Get
            Return CWUsym(3)
        End Get
    End Property

    Public ReadOnly Property CWU_DiffPr() As Integer
        Get
            ' Sum of the four planned differences, none of them counted from the grid.
            Return (CWUsym(24) + CWUsym(26) + CWUsym(25) + CWUsym(27))
        End Get
    End Property

    Public ReadOnly Property CWU_Edu() As Integer
        Get
            Dim tmp As Integer = 0
            For Each sym As CSymbol In ParentGYP.SymbolsColl
                ' All listed symbols except 15, 12 and 13. Theory enters here as its raw count,
                ' without the plan difference.
                If sym.Code <> 15 And sym.Code <> 12 And sym.Code <> 13 Then
                    tmp += CWUsym(sym.Code)
                End If
            Next
            Return tmp
        End Get
    End Property

    Public ReadOnly Property CWU_NPD() As Integer
        Get
            Return CWUsym(15)
        End Get
    End Property

    ''' <summary>
    ''' Counts MaxCountD weighted units as one week. Integer division drops the remainder, and
    ''' nD_sym turns that remainder into days. The result is 0 when MaxCountD is 0.
    ''' </summary>
    Private ReadOnly Property nW_sym(ByVal CWU_sym As Integer) As Integer
        Get
            If ParentGYP.MaxCountD > 0 Then
                Return CWU_sym \ ParentGYP.MaxCountD
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property nW_T() As Integer
        Get
            Return nW_sym(CWU_T)
        End Get
    End Property

    Public ReadOnly Property nW_pureT_verPj() As Integer
        Get
            Return nW_sym(CWU_pureT_verPj)
        End Get
    End Property

    Public ReadOnly Property nW_pureT_verPlan() As Integer
        Get
            Return nW_sym(CWU_pureT_verPlan)
        End Get
    End Property


    Public ReadOnly Property nW_PracticeY() As Integer
        Get
            Return nW_sym(CWU_PracticeY)
        End Get
    End Property

    Public ReadOnly Property nW_PracticeN() As Integer
        Get
            Return nW_sym(CWU_PracticeN)
        End Get
    End Property

    Public ReadOnly Property nW_PracticeO() As Integer
        Get
            Return nW_sym(CWU_PracticesO)
        End Get
    End Property

    Public ReadOnly Property nW_PracticeD() As Integer
        Get
            Return nW_sym(CWU_PracticesD)
        End Get
    End Property

    Public ReadOnly Property nW_Dp() As Integer
        Get
            Return nW_sym(CWU_Dp)
        End Get
    End Property

    Public ReadOnly Property nW_D() As Integer
        Get
            Return nW_sym(CWU_D)
        End Get
    End Property

    Public ReadOnly Property nW_Gp() As Integer
        Get
            Return nW_sym(CWU_Gp)
        End Get
    End Property

    Public ReadOnly Property nW_G() As Integer
        Get
            Return nW_sym(CWU_G)
        End Get
    End Property

    Public ReadOnly Property nW_IGA() As Integer
        Get
            Return nW_sym(CWU_IGA)
        End Get
    End Property

    Public ReadOnly Property nW_Ex() As Integer
        Get
            Return nW_sym(CWU_Ex)
        End Get
    End Property

    Public ReadOnly Property nW_OSimC() As Integer
        Get
            Return nW_sym(CWU_OSimCourse)
        End Get
    End Property

    Public ReadOnly Property nW_DiffPr() As Integer
        Get
            Return nW_sym(CWU_DiffPr)
        End Get
    End Property

    Public ReadOnly Property nW_DiffPrY() As Integer
        Get
            Return nW_sym(CWUsym(24))
        End Get
    End Property

    Public ReadOnly Property nW_NPD() As Integer
        Get
            Return nW_sym(CWU_NPD)
        End Get
    End Property

    Private ReadOnly Property nD_sym(ByVal CWU_sym As Integer) As Integer
        Get
            ' Integer Mod by zero throws, so this needs MaxCountD above 0, which nW_sym checks on
            ' its own.
            Dim z As Integer = CWU_sym Mod ParentGYP.MaxCountD 'теперь z от 0 и до MaxCountD - 1
            ' Maps the leftover units to days of a six-day week. Example: MaxCountD 3 with 8 units
            ' gives 2 weeks and remainder 2, which means 4 days. Any other MaxCountD value gives 0
            ' days.
            Select Case ParentGYP.MaxCountD
                Case 2
                    Select Case z
                        Case 1 : Return 3
                    End Select
                Case 3
                    Select Case z
                        Case 1 : Return 2
                        Case 2 : Return 4
                    End Select
                ' For 6 or 7 units per week the remainder is the number of days. A remainder of 6
                ' is possible only with 7.
                Case 6, 7
                    Select Case z
                        Case 1 : Return 1
                        Case 2 : Return 2
                        Case 3 : Return 3
                        Case 4 : Return 4
                        Case 5 : Return 5
                        Case 6 : Return 6
                    End Select
            End Select
            Return 0
        End Get
    End Property

    Public ReadOnly Property nD_T() As Integer
        Get
            Return nD_sym(CWU_T)
        End Get
    End Property

    Public ReadOnly Property nD_pureT_verPj() As Integer
        Get
            Return nD_sym(CWU_pureT_verPj)
        End Get
    End Property

    Public ReadOnly Property nD_pureT_verPlan() As Integer
        Get
            Return nD_sym(CWU_pureT_verPlan)
        End Get
    End Property

    Public ReadOnly Property nD_PracticeY() As Integer
        Get
            Return nD_sym(CWU_PracticeY)
        End Get
    End Property

    Public ReadOnly Property nD_PracticeN() As Integer
        Get
            Return nD_sym(CWU_PracticeN)
        End Get
    End Property

    Public ReadOnly Property nD_PracticeO() As Integer
        Get
            Return nD_sym(CWU_PracticesO)
        End Get
    End Property

    Public ReadOnly Property nD_PracticeD() As Integer
        Get
            Return nD_sym(CWU_PracticesD)
        End Get
    End Property

    Public ReadOnly Property nD_Dp() As Integer
        Get
            Return nD_sym(CWU_Dp)
        End Get
    End Property

    Public ReadOnly Property nD_D() As Integer
        Get
            Return nD_sym(CWU_D)
        End Get
    End Property

    Public ReadOnly Property nD_Gp() As Integer
        Get
            Return nD_sym(CWU_Gp)
        End Get
    End Property

    Public ReadOnly Property nD_G() As Integer
        Get
            Return nD_sym(CWU_G)
        End Get
    End Property

    Public ReadOnly Property nD_IGA() As Integer
        Get
            Return nD_sym(CWU_IGA)
        End Get
    End Property

    Public ReadOnly Property nD_Ex() As Integer
        Get
            Return nD_sym(CWU_Ex)
        End Get
    End Property

    Public ReadOnly Property nD_OSimC() As Integer
        Get
            Return nD_sym(CWU_OSimCourse)
        End Get
    End Property

    Public ReadOnly Property nD_DiffPr() As Integer
        Get
            Return nD_sym(CWU_DiffPr)
        End Get
    End Property

    Public ReadOnly Property nD_DiffPrY() As Integer
        Get
            Return nD_sym(CWUsym(24))
        End Get
    End Property

    Public ReadOnly Property nD_NPD() As Integer
        Get
            Return nD_sym(CWU_NPD)
        End Get
    End Property

    Public ReadOnly Property H_sym(ByVal sym_code As Integer) As Integer
        Get
            Dim cwu As Integer = CWUsym(sym_code)
            Dim nw As Integer = nW_sym(cwu)
            Dim nd As Integer = nD_sym(cwu)
            ' Days (six per week plus the rest) times 54 / 6, so each day counts 9. Example: 1
            ' week and 2 days give 8 days and 72. CInt rounds the division result.
            Return CInt((6 * nw + nd) * 54 * 1000 / 6000)
        End Get
    End Property

    ''' <summary>
    ''' Formats the weighted count of a code as text through ParentGYP.StringCountSymItemsFromInt.
    ''' </summary>
    Public ReadOnly Property SCountSymItems(ByVal sym_code As Integer) As String
        Get
            Return ParentGYP.StringCountSymItemsFromInt(CWUsym(sym_code))
        End Get
    End Property

    Public ReadOnly Property SCountSymItems_IGA() As String
        Get
            Return ParentGYP.StringCountSymItemsFromInt(CWU_IGA)
        End Get
    End Property

    ''' <summary>
    ''' Maps a practice or attestation type code to the whole weeks of its grid symbol. Unknown
    ''' types give 0.
    ''' </summary>
    Public ReadOnly Property GrWeeks_Conc(ByVal vTypePr As Integer) As Integer
        Get
            Select Case vTypePr
                Case 6 : Return nW_PracticeY
                Case 7 : Return nW_PracticeO
                Case 8 : Return nW_PracticeN
                Case 72 : Return nW_PracticeD
                Case 77 : Return nW_Dp
                Case 15 : Return nW_D
                Case 78 : Return nW_Gp
                Case 16 : Return nW_G
                Case 22 : Return nW_OSimC
                Case Else : Return 0
            End Select
        End Get
    End Property
    Public ReadOnly Property GrDays_Conc(ByVal vTypePr As Integer) As Integer
        Get
            Select Case vTypePr
                Case 6 : Return nD_PracticeY
                Case 7 : Return nD_PracticeO
                Case 8 : Return nD_PracticeN
                Case 72 : Return nD_PracticeD
                Case 77 : Return nD_Dp
                Case 15 : Return nD_D
                Case 78 : Return nD_Gp
                Case 16 : Return nD_G
                Case 22 : Return nD_OSimC
                Case Else : Return 0
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Builds the length text: the week number only when above 0, then GetWeeksOst of the days. The
    ''' space goes in only when both parts are present.
    ''' </summary>
    Public ReadOnly Property GrLenS_Conc(ByVal vTypePr As Integer) As String
        Get
            Dim nW As Integer = GrWeeks_Conc(vTypePr)
            Dim nD As Integer = GrDays_Conc(vTypePr)
            Return (If(nW > 0, nW, "") & If(nW > 0 And GetWeeksOst(nD) <> "", " ", "") & GetWeeksOst(nD))
        End Get
    End Property
    Public ReadOnly Property GrLenS_ConcGIA_SPO() As String
        Get
            ' Weeks and days of the four types are summed separately. Days are not carried into
            ' weeks, so 4 + 4 days reach GetWeeksOst as 8.
            Dim nW As Integer = GrWeeks_Conc(15) + GrWeeks_Conc(77) + GrWeeks_Conc(16) + GrWeeks_Conc(78)
            Dim nD As Integer = GrDays_Conc(15) + GrDays_Conc(77) + GrDays_Conc(16) + GrDays_Conc(78)
            Return (If(nW > 0, nW, "") & If(nW > 0 And GetWeeksOst(nD) <> "", " ", "") & GetWeeksOst(nD))
        End Get
    End Property
    ''' <summary>
    ''' Counts days in this unit in two ways, depending on IsNewGYP.
    ''' </summary>
    Public ReadOnly Property CountItogoDays() As Integer
        Get
            Dim val As Integer = 0
            If ParentGYP.RUP.IsNewGYP Then
                ' With IsNewGYP this starts from the calendar days between FirstDate and LastDate,
                ' both ends included, and subtracts the days of code 13 cells.
                val = DateDiff(DateInterval.Day, ParentGYP.FirstDate(fCourse.Num, Num), ParentGYP.LastDate(fCourse.Num, Num)) + 1
                Dim pge() As dsSOLBEFEN.ПланыГрафикиЯчейкиRow
                pge = ParentGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & fCourse.Num & " and Семестр=" & Num & " and КодВидаДеятельности=" & 13, "НомерНедели ASC, НомерЧастиНедели ASC")
                If pge.Length = 0 Then
                    Return val
                Else
                    For Each vrow As dsSOLBEFEN.ПланыГрафикиЯчейкиRow In pge
                        ' A cell spans 6 \ parts days, e.g. 2 days in a week of 3 parts. The last
                        ' part also takes the week's seventh day, but only when that day is not
                        ' after LastDate.
                        val -= (6 \ vrow.КоличествоЧастейВНеделе)
                        If (vrow.НомерЧастиНедели = vrow.КоличествоЧастейВНеделе) Then
                            If Not vrow.IsDateElementGYPNull AndAlso DateAdd(DateInterval.Day, (6 \ vrow.КоличествоЧастейВНеделе), vrow.DateElementGYP) <= ParentGYP.LastDate(fCourse.Num, Num) Then
                                val -= 1
                            End If
                        End If
                    Next
                    ' When every cell is code 13 and FirstDate falls on a Sunday, one more day is
                    ' removed.
                    If ParentGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & fCourse.Num & " and Семестр=" & Num & " and КодВидаДеятельности<>" & 13).Length = 0 Then
                        'проверка на случай что вся сессия попадает на первую неделю предыдущего семестра
                        'если это так то пересчитываем кол-во дней кан.в.сес. с учетом недели
                        If (DatePart(DateInterval.Weekday, ParentGYP.FirstDate(fCourse.Num, Num), FirstDayOfWeek.Monday) = 7) Then val -= 1
                    End If
                End If
            Else
                ' Without IsNewGYP the days of all cells other than code 13 are summed, and no
                ' cells at all gives 0.
                Dim pge() As dsSOLBEFEN.ПланыГрафикиЯчейкиRow = ParentGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & fCourse.Num & " and Семестр=" & Num & " and КодВидаДеятельности<>" & 13, "НомерНедели ASC, НомерЧастиНедели ASC")
                If pge.Length = 0 Then Return val
                ' The leap-year flag is read from unit 1 of this course in ПланыГрафикиСеместры,
                ' even when this is a later unit.
                Dim pgs() As dsSOLBEFEN.ПланыГрафикиСеместрыRow = ParentGYP.RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & ParentGYP.RUP.MyPlanRow.КодГрафика & " and Курс=" & fCourse.Num & " and Семестр=1")
                Dim Vis As Boolean = If(pgs.Length > 0, Main.GetValueIsDBNull(pgs(0)("Високосный")), False)
                For Each rowp As dsSOLBEFEN.ПланыГрафикиЯчейкиRow In pge
                    ' Each cell adds 6 \ parts days and the last part of a week adds 1, so a
                    ' complete week counts 7.
                    val += (6 \ rowp.КоличествоЧастейВНеделе)
                    If (rowp.НомерЧастиНедели = rowp.КоличествоЧастейВНеделе) Then val += 1
                    ' Absolute week 52 gets one more day on its last part. With НомерПервойНедели
                    ' of 0 or below the absolute number is 52 + НомерПервойНедели + НомерНедели -
                    ' 1.
                    If ((rowp.НомерПервойНедели > 0) AndAlso ((rowp.НомерНедели + rowp.НомерПервойНедели) - 1 = 52)) OrElse ((rowp.НомерПервойНедели <= 0) AndAlso (52 + rowp.НомерПервойНедели + rowp.НомерНедели - 1 = 52)) Then
                        If (rowp.НомерЧастиНедели = rowp.КоличествоЧастейВНеделе) Then val += 1
                    End If
                    ' In a leap year absolute week 26 also gets one more day on its last part.
                    If Vis AndAlso ((rowp.НомерНедели + rowp.НомерПервойНедели) - 1 = 26) AndAlso (rowp.НомерЧастиНедели = rowp.КоличествоЧастейВНеделе) Then val += 1
                Next
            End If
            Return val
        End Get
    End Property

    ''' <summary>
    ''' Counts the days covered by cells of one code, using the same per-cell rules as
    ''' CountItogoDays. It gives 0 when the code has no cells here.
    ''' </summary>
    Public ReadOnly Property CountSymbolDays(ByVal code As Integer, Optional ByVal include_sym As Integer = 0) As Integer
        Get
            Dim val As Integer = 0
            Dim pge() As dsSOLBEFEN.ПланыГрафикиЯчейкиRow
            pge = ParentGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & fCourse.Num & " and Семестр=" & Num & " and КодВидаДеятельности=" & code, "НомерНедели ASC, НомерЧастиНедели ASC")
            If pge.Length = 0 Then Return val
            ' LastDate bounds the seventh day only with IsNewGYP. Otherwise Date.MinValue marks it
            ' unused.
            Dim lastFD As Date = If(ParentGYP.RUP.IsNewGYP, ParentGYP.LastDate(fCourse.Num, Num), Date.MinValue)
            Dim pgs() As dsSOLBEFEN.ПланыГрафикиСеместрыRow = ParentGYP.RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & ParentGYP.RUP.MyPlanRow.КодГрафика & " and Курс=" & fCourse.Num & " and Семестр=1")
            Dim isVis As Boolean = If(pgs.Length > 0, Main.GetValueIsDBNull(pgs(0)("Високосный")), False)
            For Each rowpge As dsSOLBEFEN.ПланыГрафикиЯчейкиRow In pge
                ' vDE is the last day covered by the cell, e.g. start + 1 for a 2-day part. The
                ' day after it is the week's seventh day.
                Dim vDE As Date = If(Not rowpge.IsDateElementGYPNull, DateAdd(DateInterval.Day, (6 \ rowpge.КоличествоЧастейВНеделе) - 1, rowpge.DateElementGYP), Date.MinValue)
                val += (6 \ rowpge.КоличествоЧастейВНеделе)
                If (rowpge.НомерЧастиНедели = rowpge.КоличествоЧастейВНеделе) Then
                    If (ParentGYP.RUP.IsNewGYP AndAlso vDE <> Date.MinValue) Then
                        ' With IsNewGYP the seventh day counts only while it falls on or before
                        ' LastDate.
                        If DateAdd(DateInterval.Day, 1, vDE) <= lastFD Then
                            val += 1
                        End If
                    Else
                        val += 1
                    End If
                End If
                ' The extra day for week 52 applies only to plans that are not IsNewGYP and have
                ' no IsSevenDaysInLastWeekGYP value set.
                If Not ParentGYP.RUP.IsNewGYP AndAlso Not ParentGYP.RUP.PlanParamRow.IsSevenDaysInLastWeekGYP Then
                    If ((rowpge.НомерПервойНедели > 0) AndAlso ((rowpge.НомерНедели + rowpge.НомерПервойНедели) - 1 = 52)) OrElse ((rowpge.НомерПервойНедели <= 0) AndAlso (52 + rowpge.НомерПервойНедели + rowpge.НомерНедели - 1 = 52)) Then
                        If (rowpge.НомерЧастиНедели = rowpge.КоличествоЧастейВНеделе) Then val += 1
                    End If
                End If
                If Not ParentGYP.RUP.IsNewGYP Then
                    If isVis AndAlso ((rowpge.НомерНедели + rowpge.НомерПервойНедели) - 1 = 26) AndAlso (rowpge.НомерЧастиНедели = rowpge.КоличествоЧастейВНеделе) Then val += 1
                End If
            Next
            ' With include_sym, cells of that code lying between the first and last cell of code
            ' are added with the same rules. Example: code cells run from week 3 part 2 to week 5
            ' part 1, so include_sym cells from 3/2 up to 5/1 are counted.
            If include_sym <> 0 Then
                Dim NFirstW As Integer = GetValueIsDBNull(ParentGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерНедели)", "Курс=" & fCourse.Num & " and Семестр=" & Num & " and КодВидаДеятельности=" & code))
                Dim NFirstEl As Integer = GetValueIsDBNull(ParentGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & fCourse.Num & " and Семестр=" & Num & " and НомерНедели=" & NFirstW & " and КодВидаДеятельности=" & code))
                Dim NLastW As Integer = GetValueIsDBNull(ParentGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & fCourse.Num & " and Семестр=" & Num & " and КодВидаДеятельности=" & code))
                Dim NLastEl As Integer = GetValueIsDBNull(ParentGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерЧастиНедели)", "Курс=" & fCourse.Num & " and Семестр=" & Num & " and НомерНедели=" & NLastW & " and КодВидаДеятельности=" & code))
                ' The bounds are inclusive: in the first week only parts from NFirstEl on count,
                ' and in the last week only parts up to NLastEl.
                Dim addRows() As dsSOLBEFEN.ПланыГрафикиЯчейкиRow = ParentGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & fCourse.Num & " and Семестр=" & Num & " and КодВидаДеятельности=" & include_sym & " and (НомерНедели=" & NFirstW & " and НомерЧастиНедели>=" & NFirstEl & " or НомерНедели>" & NFirstW & ") and (НомерНедели<" & NLastW & " or НомерНедели=" & NLastW & " and НомерЧастиНедели<=" & NLastEl & ")", "НомерНедели ASC, НомерЧастиНедели ASC")
                For Each rowpge As dsSOLBEFEN.ПланыГрафикиЯчейкиRow In addRows
                    Dim vDE As Date = If(Not rowpge.IsDateElementGYPNull, DateAdd(DateInterval.Day, (6 \ rowpge.КоличествоЧастейВНеделе) - 1, rowpge.DateElementGYP), Date.MinValue)
                    val += (6 \ rowpge.КоличествоЧастейВНеделе)
                    If (rowpge.НомерЧастиНедели = rowpge.КоличествоЧастейВНеделе) Then
                        If (ParentGYP.RUP.IsNewGYP AndAlso vDE <> Date.MinValue) Then
                            If DateAdd(DateInterval.Day, 1, vDE) <= lastFD Then
                                val += 1
                            End If
                        Else
                            val += 1
                        End If
                    End If
                    If Not ParentGYP.RUP.IsNewGYP AndAlso Not ParentGYP.RUP.PlanParamRow.IsSevenDaysInLastWeekGYP Then
                        If ((rowpge.НомерПервойНедели > 0) AndAlso ((rowpge.НомерНедели + rowpge.НомерПервойНедели) - 1 = 52)) OrElse ((rowpge.НомерПервойНедели <= 0) AndAlso (52 + rowpge.НомерПервойНедели + rowpge.НомерНедели - 1 = 52)) Then
                            If (rowpge.НомерЧастиНедели = rowpge.КоличествоЧастейВНеделе) Then val += 1
                        End If
                    End If
                    If Not ParentGYP.RUP.IsNewGYP Then
                        If isVis AndAlso ((rowpge.НомерНедели + rowpge.НомерПервойНедели) - 1 = 26) AndAlso (rowpge.НомерЧастиНедели = rowpge.КоличествоЧастейВНеделе) Then val += 1
                    End If
                Next
            End If
            Return val
        End Get
    End Property

End Class
