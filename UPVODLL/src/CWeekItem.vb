' Models one week of a semester's study schedule as one or more cells, each a row of the
' ПланыГрафикиЯчейки table in the plan dataset reached through the parent CImestr and its GYP.
' addNewSymRow builds a row, and the AddSymbol setter attaches or detaches it and normalises it.
' UpdateSym keeps each row's week, semester and part fields in step whenever Index changes or
' Merge and UnMerge change the number of cells. Course number 0 marks an empty year: its rows are
' kept out of the table, and AddSymbol and SetSym force their activity code to 13. The nested
' cSesInfo records which of six elements belong to which session, and NearSes scans forward
' through the semester to find the next session.
Option Explicit On
Public Class CWeekItem
    ''' <summary>
    ''' fNum is the week's running number (Num) and fIndex its position inside the semester (Index).
    ''' UpdateSym derives НомерПервойНедели from their difference.
    ''' </summary>
    Private fNum As Integer
    ''' <summary>
    ''' One slot per part of the week, stored 0-based but addressed 1-based by every accessor. Its
    ''' length is CountD, and slots may hold Nothing.
    ''' </summary>
    Private fSymbol() As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow
    Private fIMestr As CImestr
    Private fIndex As Integer
    ''' <summary>
    ''' Nothing means no element of this week belongs to a session, so IsSes, InSes and NearSes
    ''' treat the week as unmarked.
    ''' </summary>
    Private SesInfo As cSesInfo = Nothing
    ''' <summary>
    ''' Holds a session number (0 = none) for each of six elements, addressed 1 to 6 by its methods.
    ''' </summary>
    Public Class cSesInfo
        Private elements(5) As Integer
        Public Sub New(ses_num As Integer, st_elem As Integer, end_elem As Integer)
            SetInfo(ses_num, st_elem, end_elem, False)
        End Sub
        ''' <summary>
        ''' Example: on empty elements, SetInfo(2,3,4,False) gives [0,0,2,2,0,0].
        ''' SetInfo(5,1,2,True) then gives [5,5,2,2,0,0], and SetInfo(2,6,6,True) gives
        ''' [5,5,0,0,0,2].
        ''' </summary>
        Public Sub SetInfo(ses_num As Integer, st_elem As Integer, end_elem As Integer, combine As Boolean)
            Dim i As Integer = 0
            Do
                If i >= st_elem - 1 And i <= end_elem - 1 Then
                    elements(i) = ses_num
                Else
                    ' Without combine, everything outside the range is cleared. With combine, only
                    ' elements already holding ses_num are cleared, so a session can move without
                    ' erasing other sessions.
                    If combine = False Or elements(i) = ses_num Then
                        elements(i) = 0
                    End If
                End If
                i = i + 1
            Loop While i <= 5
        End Sub
        Public Function IsSes(ind As Integer) As Boolean
            ' ind is 1-based; a value outside 1 to 6 throws.
            Return elements(ind - 1) > 0
        End Function
        Public Function IsSes() As Boolean
            For i As Integer = elements.GetLowerBound(0) To elements.GetUpperBound(0)
                If elements(i) > 0 Then Return True
            Next
            Return False
        End Function
        Public Function InSes(ind As Integer) As Integer
            Return elements(ind - 1)
        End Function
        Public Function InSes() As List(Of Integer)
            Return InSes(elements.GetLowerBound(0) + 1, elements.GetUpperBound(0) + 1)
        End Function
        ''' <summary>
        ''' se and ee are 1-based and inclusive; the list holds each positive session number once,
        ''' in order of first appearance.
        ''' </summary>
        Public Function InSes(se As Integer, ee As Integer) As List(Of Integer)
            Dim list As New List(Of Integer)
            For i As Integer = se - 1 To ee - 1
                If elements(i) > 0 And Not list.Contains(elements(i)) Then
                    list.Add(elements(i))
                End If
            Next
            Return list
        End Function
    End Class
    ''' <summary>
    ''' The week starts with CountWeekEnums empty slots; rows exist only once AddInDB runs here or
    ''' cells are assigned through AddSymbol.
    ''' </summary>
    Sub New(vNum As Integer, vIMestr As CImestr, vIndex As Integer, addDB As Boolean, Optional CountWeekEnums As Integer = 1)
        fNum = vNum
        fIndex = vIndex
        fIMestr = vIMestr
        ' A zero or negative part count is coerced to a single whole-week cell.
        If CountWeekEnums <= 0 Then
            CountWeekEnums = 1
        End If
        ReDim fSymbol(CountWeekEnums - 1)
        If addDB Then
            AddInDB()
        End If
    End Sub
    ''' <summary>
    ''' sym becomes the activity code of every new cell, though AddSymbol replaces it with 13 for
    ''' course 0.
    ''' </summary>
    Public Sub AddInDB(Optional ByVal sym As Integer = 1)
        For i As Integer = 1 To Me.CountD
            addNewSymRow(i, sym)
        Next
    End Sub
    ''' <summary>
    ''' Builds the row for part num, dates it, and stores it through AddSymbol, which with its
    ''' defaults keeps the code, reruns UpdateSym and restores the date computed here.
    ''' </summary>
    Public Sub addNewSymRow(ByVal num As Integer, Optional ByVal sym As Integer = 1)
        Dim r As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow
        r = Rup.PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow
        r.КодГрафика = GYP.dataR.Код
        r.КодВидаДеятельности = sym
        r.НомерНедели = Me.Index
        r.НомерЧастиНедели = num
        r.КоличествоЧастейВНеделе = Me.CountD
        r.Курс = fIMestr.ParentCourse.Num
        r.Семестр = fIMestr.Num
        r.Переаттестована = False
        r.IsDist = False

        If fIMestr.ParentCourse.Num > 0 Then
            ' Example: if the semester's FirstDate is a Wednesday (weekday 3), Index 1 and part 1
            ' give offset 0+0+1-3 = -2, the Monday of that week. A Sunday start counts as 0,
            ' giving +1, the following Monday. Each later part adds MaxCountD \ CountD days.
            r.DateElementGYP = DateAdd(DateInterval.Day, (Me.Index - 1) * 7 + (GYP.MaxCountD \ Me.CountD) * (num - 1) + 1 - If(DatePart(DateInterval.Weekday, GYP.FirstDate(fIMestr.ParentCourse.Num, fIMestr.Num), FirstDayOfWeek.Monday) = 7, 0, DatePart(DateInterval.Weekday, GYP.FirstDate(fIMestr.ParentCourse.Num, fIMestr.Num), FirstDayOfWeek.Monday)), GYP.FirstDate(fIMestr.ParentCourse.Num, fIMestr.Num))
        ElseIf fIMestr.AllWeeks.Count = 0 Then
            ' With no weeks yet, dates count back from the week of FirstDate(1,1), with Index 53
            ' mapped to that week and each part one day apart.
            r.DateElementGYP = DateAdd(DateInterval.Day, (Me.Index - 53) * 7 + num - If(DatePart(DateInterval.Weekday, GYP.FirstDate(1, 1), FirstDayOfWeek.Monday) = 7, 0, DatePart(DateInterval.Weekday, GYP.FirstDate(1, 1), FirstDayOfWeek.Monday)), GYP.FirstDate(1, 1))
        Else
            ' Otherwise the date is anchored on the first non-null cell of fIMestr(1): go back to
            ' that cell's Monday, then add whole weeks for Index and num-1 days. This needs
            ' fIMestr(1) to hold at least one cell.
            Dim h As Integer = 0
            For i As Integer = 1 To fIMestr(1).CountD
                If fIMestr(1)(i) IsNot Nothing Then
                    h = i
                    Exit For
                End If
            Next
            r.DateElementGYP = DateAdd(DateInterval.Day, (Me.Index - 1) * 7 + num - DatePart(DateInterval.Weekday, fIMestr(1)(h).DateElementGYP, FirstDayOfWeek.Monday), fIMestr(1)(h).DateElementGYP)
        End If

        ' НомерПервойНедели comes from fIMestr(1).Num when it exists, falling back to this week's
        ' own number.
        If fIMestr(1) Is Nothing Then
            r.НомерПервойНедели = fNum
        Else
            r.НомерПервойНедели = fIMestr(1).Num
        End If

        ' Only course rows join the table here; course-0 rows stay detached. AddSymbol also
        ' overwrites КодГрафика with MyPlanRow's value when it differs from dataR.Код.
        If ParentImestr.ParentCourse.Num > 0 Then
            Rup.PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(r)
        End If
        AddSymbol(num) = r

    End Sub
    Public Function WeightEl() As Integer
        ' Floating division followed by CInt rounds to the nearest integer, whereas the date
        ' formulas use \ and truncate.
        Return CInt(Me.GYP.MaxCountD / Me.CountD)
    End Function
    Private Function Rup() As CRUP
        Return fIMestr.ParentGYP.RUP
    End Function
    Private Function GYP() As CGYP
        Return fIMestr.ParentGYP
    End Function

    Public Property Num() As Integer
        Get
            Return fNum
        End Get
        Set(vNum As Integer)
            fNum = vNum
        End Set
    End Property

    ''' <summary>
    ''' Default property; ind is 1-based and a value above CountD throws.
    ''' </summary>
    Default Public ReadOnly Property Symbol(ByVal ind As Integer) As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow
        Get
            Symbol = fSymbol(ind - 1)
        End Get
    End Property

    ''' <summary>
    ''' The cell of day ind (from 1), as Symbol.
    ''' </summary>
    Public ReadOnly Property Day(ByVal ind As Integer) As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow
        Get
            Day = Symbol(ind)
        End Get
    End Property

    ''' <summary>
    ''' Same cell as Symbol and Day.
    ''' </summary>
    Public ReadOnly Property Item(ByVal ind As Integer) As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow
        Get
            Item = Symbol(ind)
        End Get
    End Property

    ''' <summary>
    ''' Stores a cell for part ind. Nothing just empties the slot. Otherwise course rows are
    ''' attached to the table, and course-0 rows are detached or replaced by a detached copy. sym
    ''' &gt;= 0 overrides the activity code, and upd reruns UpdateSym.
    ''' </summary>
    Public WriteOnly Property AddSymbol(ByVal ind As Integer, Optional ByVal sym As Integer = -1, Optional ByVal upd As Boolean = True) As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow
        Set(value As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow)
            Try
                If value Is Nothing Then
                    fSymbol(ind - 1) = value
                Else
                    ' The date is captured before UpdateSym, because with IsNewGYP UpdateSym
                    ' recomputes DateElementGYP and would lose a date the caller set.
                    Dim newVal As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow = value, dt As Date = If(value.IsDateElementGYPNull = True, Nothing, value.DateElementGYP)

                    If Me.ParentImestr.ParentCourse.Num > 0 Then
                        If value.RowState = DataRowState.Detached Then Rup.PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(value)

                    Else 'создаем пустой год
                        If value.RowState <> DataRowState.Detached Then
                            ' A row added in this session is just removed from the table, which
                            ' leaves it detached and reusable.
                            If value.RowState = DataRowState.Added Then
                                Rup.PlanDS.ПланыГрафикиЯчейки.Rows.Remove(value)
                            Else 'если ячейка удалена (т.е. в календ. графике создается новая в структуре графика), то сохраняем ее номер в календарном графике
                                newVal = Rup.PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow
                                SOLBEFEN.[Global].ImportDataRow(value, newVal, Nothing, False, False)
                                value.Delete()
                            End If
                        End If
                    End If
                    fSymbol(ind - 1) = newVal
                    ' The default sym of -1 keeps the value's own activity code.
                    If sym >= 0 Then
                        fSymbol(ind - 1).КодВидаДеятельности = sym
                    End If
                    If Me.ParentImestr.ParentCourse.Num = 0 Then
                        fSymbol(ind - 1).КодВидаДеятельности = 13
                    End If

                    If upd Then
                        UpdateSym(ind)
                        ' Comparing with Nothing compares against the default Date, so a default
                        ' date is not restored.
                        If dt <> Nothing Then fSymbol(ind - 1).DateElementGYP = dt
                    End If

                    ' Every stored cell ends up tied to the current plan's КодГрафика, whatever it
                    ' carried before.
                    If fSymbol(ind - 1).IsКодГрафикаNull = True OrElse fSymbol(ind - 1).КодГрафика <> GYP.RUP.MyPlanRow.КодГрафика Then
                        fSymbol(ind - 1).КодГрафика = GYP.RUP.MyPlanRow.КодГрафика
                    End If

                End If

            Catch ex As Exception
                ' Errors are shown to the user and swallowed, so the slot may be left partly
                ' updated.
                MessageBox.Show(ex.Message)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Rewrites the position fields of cell ind from the week's current Index, Num and CountD.
    ''' Deleted rows are skipped because their fields can no longer be read or written.
    ''' </summary>
    Private Sub UpdateSym(ByVal ind As Integer)
        If fSymbol(ind - 1) IsNot Nothing AndAlso fSymbol(ind - 1).RowState <> DataRowState.Deleted Then
            fSymbol(ind - 1).НомерНедели = Me.Index
            fSymbol(ind - 1).Курс = fIMestr.ParentCourse.Num
            fSymbol(ind - 1).Семестр = fIMestr.Num
            fSymbol(ind - 1).НомерЧастиНедели = ind
            ' Example: Num 20 at Index 3 gives a first week of 18.
            fSymbol(ind - 1).НомерПервойНедели = Me.Num - Me.Index + 1
            fSymbol(ind - 1).КоличествоЧастейВНеделе = Me.CountD
            ' Unlike addNewSymRow, this uses the global Num and the first semester of the course.
            ' Example: with a Monday FirstDate (weekday 1) and Num 3, part 1 gets offset 14+0+1-1
            ' = 14 days.
            If Me.GYP.RUP.IsNewGYP Then fSymbol(ind - 1).DateElementGYP = DateAdd(DateInterval.Day, (Me.Num - 1) * 7 + (GYP.MaxCountD \ Me.CountD) * (ind - 1) + 1 - If(DatePart(DateInterval.Weekday, GYP.FirstDate(fIMestr.ParentCourse.Num, 1), FirstDayOfWeek.Monday) = 7, 0, DatePart(DateInterval.Weekday, GYP.FirstDate(fIMestr.ParentCourse.Num, 1), FirstDayOfWeek.Monday)), GYP.FirstDate(fIMestr.ParentCourse.Num, 1))
        End If
    End Sub
    ''' <summary>
    ''' Ignores empty slots; course-0 cells always end with code 13.
    ''' </summary>
    Public Sub SetSym(ByVal ind As Integer, ByVal sym As Integer)
        If fSymbol(ind - 1) IsNot Nothing Then
            fSymbol(ind - 1).КодВидаДеятельности = sym
            If Me.ParentImestr.ParentCourse.Num = 0 Then
                fSymbol(ind - 1).КодВидаДеятельности = 13
            End If

        End If
    End Sub

    Public ReadOnly Property IsSymbol(ByVal ind As Integer, ByVal sym As Integer) As Boolean
        Get
            ' ind is clamped to the last cell, so asking about part 2 of a whole week checks its
            ' single cell.
            If ind > fSymbol.Length Then
                ind = fSymbol.Length
            End If
            If fSymbol(ind - 1) IsNot Nothing AndAlso fSymbol(ind - 1).IsКодВидаДеятельностиNull = False AndAlso fSymbol(ind - 1).КодВидаДеятельности = sym Then
                IsSymbol = True
            Else
                IsSymbol = False
            End If
        End Get

    End Property
    ''' <summary>
    ''' Called from the Index setter, so renumbering a week rewrites all of its rows.
    ''' </summary>
    Public Sub UpdateSymParent()
        For i As Integer = 1 To Me.CountD
            If Symbol(i) IsNot Nothing Then
                UpdateSym(i)
            End If
        Next
    End Sub
    Public ReadOnly Property CountD() As Integer
        Get
            Return fSymbol.Length
        End Get
    End Property
    Public ReadOnly Property Entire As Boolean
        Get
            Return fSymbol.Length = 1
        End Get
    End Property
    Public ReadOnly Property ParentImestr() As CImestr
        Get
            Return fIMestr
        End Get
    End Property
    Public Property Index() As Integer
        Get
            Return fIndex
        End Get
        Set(ByVal vIndex As Integer)
            fIndex = vIndex
            UpdateSymParent()
        End Set
    End Property
    ''' <summary>
    ''' Returns True as soon as any slot is empty; UnMerge refuses to split such a week.
    ''' </summary>
    Public Function TwoParent() As Boolean
        For i As Integer = fSymbol.GetLowerBound(0) To fSymbol.GetUpperBound(0)
            If fSymbol(i) Is Nothing Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Counts the non-null slots before the first Nothing, e.g. [row, Nothing, row] gives 1.
    ''' </summary>
    Private Function GetCountNotNullSym()
        GetCountNotNullSym = 0
        For i As Integer = fSymbol.GetLowerBound(0) To fSymbol.GetUpperBound(0)
            If fSymbol(i) Is Nothing Then
                Exit For
            Else
                GetCountNotNullSym += 1
            End If
        Next
    End Function

    ''' <summary>
    ''' Collapses a split week into its first cell, deleting the other cells' rows.
    ''' </summary>
    Public Sub Merge()
        If CountD <> 1 Then
            Dim allfree As Boolean = False
            If Rup.IsNewGYP Then
                '  проверка - если вторая недельная ячейка пустая и это последняя ячейка (последней) недели семестра, то эталон признаем как пустая ячейка (то есть 1+0=0) 
                For i As Integer = 2 To CountD
                    If Symbol(i) Is Nothing AndAlso ParentImestr.LastWeek.Num = Num Then
                        Exit Sub
                    End If
                Next
            End If

            ' For old-style plans, an empty later slot in the semester's last week means the week
            ' continues into the next semester (allfree). Every non-null later cell is deleted.
            For i As Integer = 2 To CountD
                If Symbol(i) Is Nothing AndAlso ParentImestr.LastWeek.Num = Num Then
                    allfree = True
                Else
                    If Symbol(i) IsNot Nothing Then Symbol(i).Delete()
                End If
            Next
            ' The next semester's first week is absorbed. Its later weeks shift down one Index,
            ' each rewriting its rows through the Index setter. Its first week's cells are deleted
            ' and the week is removed from AllWeeks.
            If allfree Then

                With ParentImestr.NextIMestr

                    For i As Integer = 2 To .AllWeeks.Count
                        .AllWeeks(i).Index -= 1
                    Next

                    For i As Integer = 1 To .AllWeeks(1).CountD
                        If .AllWeeks(1).Symbol(i) IsNot Nothing Then .AllWeeks(1).Symbol(i).Delete()
                    Next
                    .AllWeeks.Remove(1)
                End With
            End If
            ' Keeps only the first cell, then refreshes it for a one-part week.
            ReDim Preserve fSymbol(0)
            For i As Integer = 1 To CountD
                UpdateSym(i)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Changes the week to cntWE cells.
    ''' </summary>
    Public Sub UnMerge(cntWE As Integer, Optional add_in_db As Boolean = True)
        If CountD = cntWE Then Exit Sub
        If TwoParent Then Exit Sub
        Dim n As Integer = CountD
        If n < cntWE Then
            ReDim Preserve fSymbol(cntWE - 1)
            For i As Integer = n + 1 To cntWE
                If add_in_db Then
                    addNewSymRow(i, 1)
                End If
            Next
            ' When growing, the old cells' values are spread over the new ones. Example: 2 to 4
            ' cells gives cnt_Fill 2, so new parts 4 and 3 copy old part 2, and new parts 2 and 1
            ' copy old part 1.
            Dim cnt_Fill As Integer = cntWE \ n

            ' Walking down from the end means each source slot is read before the pass that
            ' overwrites it.
            For i As Integer = cntWE To 2 Step -cnt_Fill
                For j As Integer = i To i - cnt_Fill + 1 Step -1
                    If fSymbol(i \ cnt_Fill - 1) IsNot Nothing Then
                        SetSym(j, fSymbol(i \ cnt_Fill - 1).КодВидаДеятельности)
                        If fSymbol(j - 1) IsNot Nothing Then
                            fSymbol(j - 1).Переаттестована = fSymbol(i \ cnt_Fill - 1).Переаттестована
                            fSymbol(j - 1).IsDist = fSymbol(i \ cnt_Fill - 1).IsDist
                        End If
                    End If
                Next
            Next
        Else
            ' When shrinking, extra cells are deleted from the end; TwoParent above ensures none
            ' is Nothing.
            For i As Integer = n To cntWE + 1 Step -1
                Symbol(i).Delete()
            Next
            ' Dates are rechained from the first remaining cell, each next cell MaxCountD \ cntWE
            ' days after the previous one.
            Dim value As Date = Nothing, index_value As Integer
            For i As Integer = 1 To cntWE
                If Symbol(i) IsNot Nothing Then
                    value = If(Symbol(i).IsDateElementGYPNull = True, Nothing, Symbol(i).DateElementGYP)
                    index_value = i
                    Exit For
                End If
            Next
            For i As Integer = 1 To cntWE
                If i <> index_value Then
                    Symbol(i).DateElementGYP = If(value <> Nothing, DateAdd(DateInterval.Day, GYP.MaxCountD \ cntWE, value), Nothing)
                    value = If(Symbol(i).IsDateElementGYPNull = True, Nothing, Symbol(i).DateElementGYP)
                End If
            Next
            ReDim Preserve fSymbol(cntWE - 1)
        End If
        ' UpdateSym runs last and, with IsNewGYP, replaces the chained dates.
        For i As Integer = 1 To CountD
            UpdateSym(i)
        Next
    End Sub

    ''' <summary>
    ''' code selects the action: -1 toggles Переаттестована, -2 hides the cell for type vTypePr, 2
    ''' unhides it, and -3 toggles IsDist. Any other value becomes the activity code, so activity 2
    ''' cannot be set through this path.
    ''' </summary>
    Sub SetSymbol(code As Integer, numFirst As Integer, numLast As Integer, vTypePr As Integer)
        Dim nn As Boolean = False
        If numLast > CountD Then numLast = CountD
        For i As Integer = numFirst To numLast
            If Me.Symbol(i) IsNot Nothing Then
                If code = -1 Then
                    Me.Symbol(i).Переаттестована = Not Me.Symbol(i).Переаттестована
                ElseIf code = -2 Then
                    ' For an Integer, comparing with Nothing means comparing with 0, so a zero
                    ' type hides nothing.
                    If vTypePr <> Nothing Then
                        Me.Symbol(i).HideDiffPr = True
                        ' The lookup prevents a second hide row for the same cell and type.
                        If Rup.PlanDS.HideElementGYP.Select("IdCellGYP=" & Me.Symbol(i).Код & " and IdTypePr=" & vTypePr).Length = 0 Then
                            Dim v As SOLBEFEN.dsSOLBEFEN.HideElementGYPRow = Rup.PlanDS.HideElementGYP.NewHideElementGYPRow
                            v.IdCellGYP = Me.Symbol(i).Код
                            v.IdTypePr = vTypePr
                            Rup.PlanDS.HideElementGYP.AddHideElementGYPRow(v)
                        End If
                    End If
                ElseIf code = 2 Then
                    ' IsNull(IdTypePr,0) lets a vTypePr of 0 match hide rows with no type.
                    Dim r As SOLBEFEN.dsSOLBEFEN.HideElementGYPRow() = Rup.PlanDS.HideElementGYP.Select("IdCellGYP=" & Me.Symbol(i).Код & " and IsNull(IdTypePr,0)=" & vTypePr)
                    For j As Integer = 0 To r.Length - 1
                        r(j).Delete()
                    Next
                    ' HideDiffPr is cleared only once no hide row of any type remains for the
                    ' cell.
                    If Rup.PlanDS.HideElementGYP.Select("IdCellGYP=" & Me.Symbol(i).Код).Length = 0 Then
                        Me.Symbol(i).HideDiffPr = False
                    End If
                ElseIf code = -3 Then
                    ' Cells coded 12, 15 or 13 never get IsDist toggled, and assigning one of
                    ' those codes clears IsDist.
                    If (Symbol(i).КодВидаДеятельности <> 12) And (Symbol(i).КодВидаДеятельности <> 15) And (Symbol(i).КодВидаДеятельности <> 13) Then
                        Me.Symbol(i).IsDist = Not Me.Symbol(i).IsDist
                    End If
                Else
                    If ((code = 12) Or (code = 15) Or (code = 13)) And Me.Symbol(i).IsDist Then
                        Me.Symbol(i).IsDist = False
                    End If
                    Me.Symbol(i).КодВидаДеятельности = code
                End If
            Else
                ' And binds before Or: either an old-style plan, or a semester before the last one
                ' with Num above 1. The loop then stops and the range is applied to the next
                ' semester's first week.
                If Not Rup.IsNewGYP Or ParentImestr.Num < GYP.CountI And Me.Num > 1 Then
                    nn = True
                    Exit For
                End If
            End If
        Next

        If nn Then
            If Me.ParentImestr.NextIMestr IsNot Nothing Then
                ' Here -3 toggles IsDist without the 12/15/13 check, and any other code is written
                ' as the activity code.
                With Me.ParentImestr.NextIMestr.AllWeeks(1)
                    For i As Integer = numFirst To numLast
                        If .Symbol(i) IsNot Nothing Then
                            If code = -1 Then
                                .Symbol(i).Переаттестована = Not .Symbol(i).Переаттестована
                            ElseIf code = -3 Then
                                .Symbol(i).IsDist = Not .Symbol(i).IsDist
                            Else
                                .Symbol(i).КодВидаДеятельности = code
                            End If
                        End If
                    Next
                End With
            End If
        End If
    End Sub
    Function HasSymbol(sym As Integer) As Boolean
        For Each it As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow In fSymbol
            If it IsNot Nothing AndAlso Not it.IsКодВидаДеятельностиNull AndAlso it.КодВидаДеятельности = sym Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' True also when every slot is empty or has a null code.
    ''' </summary>
    Function HasOnlySymbol(sym As Integer) As Boolean
        For Each it As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow In fSymbol
            If it IsNot Nothing AndAlso Not it.IsКодВидаДеятельностиNull AndAlso it.КодВидаДеятельности <> sym Then Return False
        Next
        Return True
    End Function

    Public Sub ClearSesInfo()
        SesInfo = Nothing
    End Sub
    ''' <summary>
    ''' Marking again combines with earlier sessions instead of replacing them.
    ''' </summary>
    Public Sub SetSesInfo(ses_num As Integer, st_elem As Integer, end_elem As Integer)
        If SesInfo IsNot Nothing Then
            SesInfo.SetInfo(ses_num, st_elem, end_elem, True)
        Else
            SesInfo = New cSesInfo(ses_num, st_elem, end_elem)
        End If
    End Sub
    Public Function ContainsElementInSes(se As Integer, ee As Integer) As Boolean
        Dim v As Integer = 0
        Return ContainsElementInSes(se, ee, v)
    End Function
    ''' <summary>
    ''' nums receives the session number of the first marked element in se to ee (1-based).
    ''' </summary>
    Private Function ContainsElementInSes(se As Integer, ee As Integer, ByRef nums As Integer) As Boolean
        If SesInfo Is Nothing Then Return False
        For i = se To ee
            If SesInfo.IsSes(i) Then
                nums = SesInfo.InSes(i)
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Returns the first session number met when scanning this week's parts from start_el onward,
    ''' then every later week of the semester, and 0 if none is found.
    ''' </summary>
    Public Function NearSes(Optional start_el As Integer = 1) As Integer
        Dim ses_weight As Integer = 0, ses_num As Integer = 0

        For Each w As CWeekItem In ParentImestr.AllWeeks
            If w.Num >= Me.Num Then
                ses_weight = CInt(ParentImestr.ParentGYP.MaxCountD / w.CountD)
                ' i is a 0-based part index, so the default start_el of 1 skips the first part.
                ' For a whole week, 1 to 0 is an empty range, which skips the current week.
                ' Example: with a weight of 3, i = 1 checks elements 4 to 6.
                For i As Integer = If(w.Num = Me.Num, start_el, 0) To If(w.Entire, 0, w.CountD - 1)
                    If w.ContainsElementInSes(i * ses_weight + 1, i * ses_weight + ses_weight, ses_num) Then
                        Return ses_num

                    End If
                Next
            End If
        Next
        Return ses_num
    End Function
    Public ReadOnly Property IsSes As Boolean
        Get
            If SesInfo Is Nothing Then Return False
            Return SesInfo.IsSes
        End Get
    End Property
    Public ReadOnly Property InSes As List(Of Integer)
        Get
            If SesInfo Is Nothing Then
                Return New List(Of Integer)
            End If
            Return SesInfo.InSes
        End Get
    End Property
    ''' <summary>
    ''' Sessions touching the elements covered by part ind; e.g. with a weight of 3, ind 2 covers
    ''' elements 4 to 6.
    ''' </summary>
    Public ReadOnly Property InSes(ind As Integer) As List(Of Integer)
        Get
            If SesInfo Is Nothing Then
                Return New List(Of Integer)
            End If
            Dim weight As Integer = CInt(ParentImestr.ParentGYP.MaxCountD / CountD)
            Return SesInfo.InSes((ind - 1) * weight + 1, (ind - 1) * weight + weight)
        End Get
    End Property
End Class
