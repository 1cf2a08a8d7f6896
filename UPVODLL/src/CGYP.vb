Imports SOLBEFEN.MainClass, SOLBEFEN.dsSOLBEFEN
Imports SOLBEFEN.Global, System.IO, System.Text.RegularExpressions

Public Class CGYP

#Region "Fields"

    ''' <summary>
    ''' fCountC is one more than the course count passed in, because course 0 is created as well as
    ''' courses 1..vCountC; fCountI is the number of terms per course.
    ''' </summary>
    Private fCountC, fCountI As Integer
    ''' <summary>
    ''' Courses in creation order; Collection indexes from 1, so course n sits at position n + 1
    ''' (see Course).
    ''' </summary>
    Private fCourse As Collection
    Private fRUP As CRUP
    ''' <summary>
    ''' Legend of CSymbol entries in display order, rebuilt by NewSymbolsCollection; lookups scan it
    ''' linearly and take the first match.
    ''' </summary>
    Private Symbols As Collection
    ''' <summary>
    ''' Set to 1 by the constructor and otherwise only read and written through SymType here.
    ''' </summary>
    Private fSymType As Integer

    Public NormalSizeRows As Boolean

    ''' <summary>
    ''' Settings row of the schedule holding HeaderMask, SymNames and the parts-per-week count. The
    ''' constructor fills it for a new plan; otherwise it stays Nothing until a caller assigns it,
    ''' and the header and symbol-name members fall back to their defaults.
    ''' </summary>
    Public dataR As ПланыНовыеГрафикиRow = Nothing

    ''' <summary>
    ''' Number of parts one week is divided into; every conversion of part counts to weeks, days and
    ''' text divides by it, and a new dataR row gets at least this value as its part count.
    ''' </summary>
    Private maxCntD As Integer = 6
    Public Property MaxCountD() As Integer
        Get
            Return maxCntD
        End Get
        Set(ByVal value As Integer)
            maxCntD = value
        End Set
    End Property

    ''' <summary>
    ''' Lazily parsed cache of the SymNames field, keyed by symbol code; once built it is not
    ''' re-read from dataR.
    ''' </summary>
    Private SpecNames As SortedDictionary(Of Integer, String) = Nothing

    ''' <summary>
    ''' Course and term that ChangeFirstDate and ChangeLastDate operate on; both start at 1.
    ''' </summary>
    Private fActiveCourse, fActiveImestr As Integer

#End Region

    Sub New(ByVal vRUP As CRUP, ByVal vCountC As Integer, ByVal vCountI As Integer, Optional ByVal isNewRUP As Boolean = False, Optional ByVal maxCountWE As Integer = 6)
        ' For a new plan a ПланыНовыеГрафики row is created and its key is copied to the plan row,
        ' so the plan points at this schedule. The part count is the larger of maxCountWE and
        ' maxCntD: 3 and 6 give 6, while 7 and 6 give 7.
        If isNewRUP Then
            dataR = vRUP.PlanDS.ПланыНовыеГрафики.NewПланыНовыеГрафикиRow
            dataR.КоличествоЧастейВНеделе = If(maxCountWE > maxCntD, maxCountWE, maxCntD)
            vRUP.PlanDS.ПланыНовыеГрафики.Rows.Add(dataR)
            If vRUP.MyPlanRow IsNot Nothing Then
                vRUP.MyPlanRow.КодГрафика = dataR.Код
            End If
            ' For the EduSPO4 variants, symbol 5 starts with a custom name in the code|name format
            ' that GetListSpecSymName parses.
            If vRUP.EduSPO4 OrElse vRUP.EduSPO4p Then _
                dataR("SymNames") = 5 & "|Производственная практика"
        End If

        ' Courses 0..vCountC are created below, so fCountC stores vCountC + 1 and CountC gives
        ' vCountC back.
        fCountC = vCountC + 1 : fCountI = vCountI
        fCourse = New Collection
        ' RUP must be set before NewSymbolsCollection runs, because the legend reads EduForm and
        ' the plan settings through it.
        fRUP = vRUP
        fSymType = 1
        NewSymbolsCollection()

        Dim CountW As Integer = 52 \ fCountI
        Dim add As Integer = 52 Mod fCountI
        ' Editing starts at course 1, term 1.
        fActiveCourse = 1 : fActiveImestr = 1

        ' Each course receives this object, so RUP, the legend and the term count are already in
        ' place when its constructor runs. Course 0 comes first and lands at Collection position
        ' 1.
        For k As Integer = 0 To vCountC
            Dim C As New CCourse(Me, k, vCountI, isNewRUP)
            fCourse.Add(C)
        Next
        NormalSizeRows = True
    End Sub

    ''' <summary>
    ''' Rebuilds the legend from scratch for the plan's education form; the order of AddSymbol calls
    ''' is the display order. For forms 5, 8 and 9 and any form not listed, the legend stays empty,
    ''' so Symbol returns Nothing and GetSymbolCode falls back to 13.
    ''' </summary>
    Public Sub NewSymbolsCollection()
        Symbols = New Collection
        Select Case EduForm
            Case 1, 2, 3
                ' Code 1 has an empty marker. Its text gains a practices suffix when OST is at
                ' least 3 and some counted plan row has distributed practice with positive actual
                ' credits. Because And does not short-circuit, the row query runs even when OST is
                ' lower.
                AddSymbol(1, If(RUP.Settings.Military AndAlso Not RUP.EduSPO_NPO, "Занятия с преподавателем (до 36 часов в нед.)", "Теоретическое обучение" & If(RUP.OST >= 3.0F And RUP.PlanDS.ПланыСтроки.Select("РассредПрактика=true and СчитатьВПлане=true and IsNull(ЗЕТфакт,0)>0").Length > 0, " и практики", "")), "")
                AddSymbol(3, "Экзаменационные сессии", "Э")
                AddSymbol(4, "Учебная практика" & If(RUP.OST = 3.0F, " (концентр.)", ""), "У")
                AddSymbol(18, "Научно-исслед. работа" & If(RUP.OST = 3.0F, " (концентр.)", ""), "Н")
                AddSymbol(5, "Производственная практика" & If(RUP.OST = 3.0F, " (концентр.)", ""), "П")
                ' From OST 3.5 up, the final-attestation symbols depend on OnlyGinGYP: with it set
                ' only code 11 is listed, otherwise codes 7 and 11 both appear. Below 3.5 the
                ' texts follow the degree level.
                If RUP.OST >= 3.5F Then
                    AddSymbol(45, "Преддипломная практика", "Пд")
                End If
                AddSymbol(49, "Повторная, вторая повторная промежуточная аттестация", "ПА")
                If RUP.OST >= 3.5F Then
                    Dim IsOnlyG As Boolean = False
                    If fRUP.PlanParamRow IsNot Nothing Then IsOnlyG = fRUP.PlanParamRow.OnlyGinGYP
                    If IsOnlyG Then
                        AddSymbol(11, "Государственная итоговая аттестация", "Г")
                    Else
                        AddSymbol(7, If(RUP.OST > 3.5F, "Подготовка к процедуре защиты и защита выпускной квалификационной работы", "Защита выпускной квалификационной работы, включая подготовку к процедуре защиты и процедуру защиты"), "Д")
                        AddSymbol(11, "Подготовка к сдаче и сдача гос. экзамена", "Г")
                    End If
                Else
                    ' These three checks are independent, so a plan flagged for more than one
                    ' level adds codes 7 and 11 more than once; Symbol and GetSymbolCode return
                    ' the entry added first.
                    If RUP.EduBak Then
                        AddSymbol(7, "Выпускная квалификационная работа", "Д")
                        AddSymbol(11, "Гос. экзамены и/или защита ВКР", "Г")
                    End If
                    If RUP.EduMag Then
                        AddSymbol(7, "Подготовка магистерской диссертации", "Д")
                        AddSymbol(11, "Гос. экзамены и защита диссертации", "Г")
                    End If
                    If RUP.EduSpec Then
                        AddSymbol(7, "Дипломные работы или проекты", "Д")
                        AddSymbol(11, "Гос. экзамены", "Г")
                    End If
                End If
                AddSymbol(12, "Каникулы", "К")
                AddSymbol(15, "Нерабочие праздничные дни (не включая воскресенья)", "*")
                If RUP.Settings.Military Then _
                    AddSymbol(14, "Резерв времени", "Р")
                AddSymbol(13, "Неделя отсутствует", "=")
            ' For postgraduate forms, OST 3.75 names code 1 after the plan's distributed practices
            ' (practice kind other than 8) and its kind-8 rows separately; other OST values use
            ' the texts below.
            Case 7 'Аспирантура
                If fRUP.OST = 3.75F Then
                    AddSymbol(1, "Дисциплины (модули)" & If(RUP.PlanDS.ПланыСтроки.Select("ВидПрактики<>8 and РассредПрактика=true and СчитатьВПлане=true and IsNull(ЗЕТфакт,0)>0").Length > 0, ", практики", "") & If(RUP.PlanDS.ПланыСтроки.Select("ВидПрактики=8 and РассредПрактика=true and СчитатьВПлане=true and IsNull(ЗЕТфакт,0)>0").Length > 0, " и научный компонент", ""), "")
                    AddSymbol(5, "Практика", "П")
                    AddSymbol(18, "Научный компонент", "Н")
                    AddSymbol(3, "Промежуточная аттестация", "Э")
                    AddSymbol(49, "Повторная, вторая повторная промежуточная аттестация", "ПА")
                    AddSymbol(11, "Итоговая аттестация", "Г")
                Else
                    AddSymbol(1, "Теоретическое обучение" & If(RUP.OST >= 3.0F And RUP.PlanDS.ПланыСтроки.Select("ВидПрактики<>8 and РассредПрактика=true and СчитатьВПлане=true and IsNull(ЗЕТфакт,0)>0").Length > 0, ", практики", "") & If(RUP.OST >= 3.0F And RUP.PlanDS.ПланыСтроки.Select("ВидПрактики=8 and РассредПрактика=true and СчитатьВПлане=true and IsNull(ЗЕТфакт,0)>0").Length > 0, " и научные исследования", ""), "")
                    AddSymbol(5, "Практика", "П")
                    ' Above OST 3.0 the legend lists research, sessions and final attestation
                    ' chosen by OnlyGinGYP; at 3.0 or below it lists candidate exams and
                    ' dissertation preparation instead.
                    If fRUP.OST > 3.0F Then
                        Dim bOnlyG As Boolean = False
                        AddSymbol(18, "Научные исследования", "Н")
                        AddSymbol(3, "Экзаменационные сессии", "Э")
                        AddSymbol(49, "Повторная, вторая повторная промежуточная аттестация", "ПА")
                        If Not fRUP.PlanParamRow Is Nothing Then bOnlyG = fRUP.PlanParamRow.OnlyGinGYP
                        If bOnlyG Then
                            AddSymbol(11, "Государственная итоговая аттестация", "Г")
                        Else
                            AddSymbol(11, "Подготовка к сдаче и сдача государственного экзамена", "Г")
                            AddSymbol(7, "Представление научного доклада по научно-квалификационной работе (диссертации)", "Д")
                        End If
                    Else
                        AddSymbol(18, "Научно-исследовательская работа и выполнение диссертации", "Н")
                        AddSymbol(3, "Кандидатские Экзамены", "Э")
                        AddSymbol(49, "Повторная, вторая повторная промежуточная аттестация", "ПА")
                        AddSymbol(7, "Подготовка к защите диссертации на соискание ученой степени кандидата наук", "Д")
                    End If
                End If
                AddSymbol(12, "Каникулы", "К")
                AddSymbol(15, "Нерабочие праздничные дни (не включая воскресенья)", "*")
                AddSymbol(13, "Неделя отсутствует", "=")
            Case 12 'Интернатура
                AddSymbol(1, "Теоретическое обучение и рассредоточенные практики", "")
                AddSymbol(5, "Практика", "П")
                AddSymbol(11, "Государственная итоговая аттестация", "Г")
                AddSymbol(3, "Экзаменационные сессии", "Э")
                AddSymbol(49, "Повторная, вторая повторная промежуточная аттестация", "ПА")
                AddSymbol(12, "Каникулы", "К")
                AddSymbol(15, "Нерабочие праздничные дни (не включая воскресенья)", "*")
                AddSymbol(13, "Неделя отсутствует", "=")
            ' Forms 10 and 11 share one legend and differ only in the practice text. An OST above
            ' 3.0 replaces the simulation course and the final attestation pair with a single exam
            ' symbol.
            Case 10, 11
                AddSymbol(1, "Теоретическое обучение" & If(RUP.OST >= 3.0F And RUP.PlanDS.ПланыСтроки.Select("РассредПрактика=true and СчитатьВПлане=true and IsNull(ЗЕТфакт,0)>0").Length > 0, " и практики", ""), "")
                AddSymbol(3, "Экзаменационные сессии", "Э")
                AddSymbol(5, If(EduForm = 10, "Производственная практика", "Практика"), "П")
                AddSymbol(49, "Повторная, вторая повторная промежуточная аттестация", "ПА")
                If fRUP.OST > 3.0F Then
                    AddSymbol(11, "Подготовка к сдаче и сдача государственного экзамена", "Г")
                Else
                    AddSymbol(43, "Симуляционный курс", "С")
                    AddSymbol(11, "Итоговая государственная аттестация", "Г")
                End If
                If RUP.EduInt Then
                    AddSymbol(7, "Подготовка к процедуре защиты и защита выпускной квалификационной работы", "Д")
                End If

                AddSymbol(12, "Каникулы", "К")
                AddSymbol(15, "Нерабочие праздничные дни (не включая воскресенья)", "*")
                AddSymbol(13, "Неделя отсутствует", "=")
            ' For forms 4 and 6, the code 1 text depends on EduNPO and ZaochF, and code 49 is
            ' listed only for shortened or individual plans that are neither EduSPO3p nor
            ' EduSPO3pp.
            Case 4, 6
                AddSymbol(1, If(RUP.EduNPO, "Обучение по циклам и разделу 'Физическая культура'", If(RUP.ZaochF, "Самостоятельное изучение", "Обучение по дисциплинам и междисциплинарным курсам")), "")
                AddSymbol(4, "Учебная практика", "У")
                AddSymbol(5, "Производственная практика" & IIf(RUP.EduSPO, " (по профилю специальности)", ""), "П")
                If RUP.EduSPO Then _
                    AddSymbol(45, "Производственная практика (преддипломная)", "Пд")
                AddSymbol(3, If(RUP.ZaochF, "Лабораторно-экзаменационная сессия", "Промежуточная аттестация"), "Э")
                If fRUP.Settings.Sokr OrElse fRUP.Settings.Indiv Then
                    If Not fRUP.EduSPO3p AndAlso Not fRUP.EduSPO3pp Then
                        AddSymbol(49, "Повторная, вторая повторная промежуточная аттестация", "ПА")
                    End If
                End If
                Dim IsOnlyG As Boolean = False
                If fRUP.PlanParamRow IsNot Nothing Then IsOnlyG = fRUP.PlanParamRow.OnlyGinGYP
                ' Without OnlyGinGYP the final stage is split into four symbols: a preparation and
                ' a procedure for the thesis (8, 7) and for the exam (50, 11).
                If IsOnlyG Then
                    AddSymbol(11, "Государственная итоговая аттестация", "Г")
                Else
                    AddSymbol(8, "Подготовка выпускной квалификационной работы", "Дп")
                    AddSymbol(7, "Защита выпускной квалификационной работы", "Д")
                    AddSymbol(50, "Подготовка к государственному экзамену", "Гп")
                    AddSymbol(11, "Проведение государственного экзамена", "Г")
                End If
                AddSymbol(12, "Каникулы", "К")
                If RUP.Settings.Military Then AddSymbol(14, "Резерв времени", "Р")
                If RUP.OST >= 4.0F Then AddSymbol(15, "Нерабочие праздничные дни (не включая воскресенья)", "*")
                AddSymbol(13, "Неделя отсутствует", "=")
            ' These forms get no symbols, so the legend stays empty.
            Case 5, 8, 9
            Case 102, 103, 104
                AddSymbol(1, "Теоретическое обучение", "")
                AddSymbol(12, "Каникулы", "К")
                AddSymbol(15, "Нерабочие праздничные дни (не включая воскресенья)", "*")
                AddSymbol(13, "Неделя отсутствует", "=")
            ' Code 11 is always listed here; code 7 joins it only when OnlyGinGYP is not set.
            Case 13, 105
                AddSymbol(1, "Теоретическое обучение", "")
                AddSymbol(3, "Экзаменационные сессии", "Э")
                AddSymbol(4, "Учебная практика", "У")
                AddSymbol(5, "Практика", "П")
                Dim IsOnlyG As Boolean = False
                If fRUP.PlanParamRow IsNot Nothing Then IsOnlyG = fRUP.PlanParamRow.OnlyGinGYP
                AddSymbol(11, "Итоговая аттестация", "Г")
                If Not IsOnlyG Then
                    AddSymbol(7, "Подготовка и защита выпускной работы", "Д")
                End If
                AddSymbol(12, "Каникулы", "К")
                AddSymbol(15, "Нерабочие праздничные дни (не включая воскресенья)", "*")
                AddSymbol(13, "Неделя отсутствует", "=")
        End Select
    End Sub


    ''' <summary>
    ''' Every symbol is created with the Tahoma font and a back-reference to this object; no check
    ''' is made for a code already in the legend.
    ''' </summary>
    Public Sub AddSymbol(ByVal vSymbolType As Integer, ByVal vSymbolName As String, ByVal vSymbol As String)
        Dim Symb As New CSymbol(vSymbolType, vSymbolName, vSymbol, "Tahoma", Me)
        Symbols.Add(Symb)
    End Sub

    Public ReadOnly Property RUP() As CRUP
        Get
            Return fRUP
        End Get
    End Property

    ''' <summary>
    ''' Number of courses excluding course 0. The setter only changes the bound used by loops; it
    ''' does not add or remove CCourse objects.
    ''' </summary>
    Public Property CountC() As Integer
        Get
            Return fCountC - 1
        End Get
        Set(ByVal Value As Integer)
            fCountC = Value + 1
        End Set
    End Property

    Public Property SymType() As Integer
        Get
            Return fSymType
        End Get
        Set(ByVal Value As Integer)
            fSymType = Value
        End Set
    End Property

    ''' <summary>
    ''' Terms per course; also the term count used to number terms sequentially across courses.
    ''' </summary>
    Public Property CountI() As Integer
        Get
            Return fCountI
        End Get
        Set(ByVal Value As Integer)
            fCountI = Value
        End Set
    End Property

    Public ReadOnly Property AllCourses() As Collection
        Get
            Return fCourse
        End Get
    End Property

    ''' <summary>
    ''' Maps a course number to its Collection position: Course(0) is position 1 and Course(CountC)
    ''' is the last position.
    ''' </summary>
    Default Public ReadOnly Property Course(ByVal num As Integer) As CCourse
        Get
            Return fCourse.Item(num + 1)
        End Get
    End Property

    Public ReadOnly Property Item(ByVal num As Integer) As CCourse
        Get
            Return Course(num)
        End Get
    End Property


    ''' <summary>
    ''' Course c down to a term, week or day cell: term i (the last when omitted), its week w, that
    ''' week's day d.
    ''' </summary>
    Default Public ReadOnly Property Course(ByVal c As Integer, Optional ByVal i As Integer = 0, Optional ByVal w As Integer = 0, Optional ByVal d As Integer = 0) As Object
        Get
            ' The index chain stops at the first zero among w and d, so Course(2, 0, 3) is week 3
            ' of course 2's last term, and Course(2, 1) is term 1 itself.
            Dim im As CImestr = Course(c)(If(i = 0, CountI, i))
            If w = 0 Then Return im
            If d = 0 Then Return im(w)
            Return im(w)(d)
        End Get
    End Property


    ''' <summary>
    ''' Forwarded from RUP; NewSymbolsCollection and the marker lookups branch on it.
    ''' </summary>
    Public ReadOnly Property EduForm() As Integer
        Get
            Return fRUP.EduForm
        End Get
    End Property

    ''' <summary>
    ''' Linear search returning the first legend entry with the given code, or Nothing when the
    ''' current legend lacks that code.
    ''' </summary>
    Public ReadOnly Property Symbol(ByVal code As Integer) As CSymbol
        Get
            For k As Integer = 1 To Symbols.Count
                Dim Sym As CSymbol = Symbols(k)
                If Sym.Code = code Then
                    Return Sym
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Maps a marker letter to its code. The letter А is first rewritten to Э for form 1 and to Г
    ''' for any other form. Since code 1 carries an empty marker, an empty string returns 1 whenever
    ''' code 1 is in the legend; an unknown marker returns 13.
    ''' </summary>
    Public ReadOnly Property GetSymbolCode(ByVal sym As String) As Integer
        Get
            If sym = "А" Then
                If EduForm = 1 Then
                    sym = "Э"
                Else
                    sym = "Г"
                End If
            End If
            For k As Integer = 1 To Symbols.Count
                Dim smb As CSymbol = Symbols(k)
                If smb.Symbol = sym Then
                    Return smb.Code
                End If
            Next
            Return 13
        End Get
    End Property

    ''' <summary>
    ''' Same lookup as GetSymbolCode, but an unknown marker yields 100 instead of 13, so callers can
    ''' tell a missing marker from a real code 13.
    ''' </summary>
    Public ReadOnly Property GetSymbolCode1(ByVal sym As String) As Integer
        Get
            If sym = "А" Then
                If EduForm = 1 Then
                    sym = "Э"
                Else
                    sym = "Г"
                End If
            End If
            For k As Integer = 1 To Symbols.Count
                Dim smb As CSymbol = Symbols(k)
                If smb.Symbol = sym Then
                    Return smb.Code
                End If
            Next
            Return 100
        End Get
    End Property

    ''' <summary>
    ''' Returns the live legend collection, so changes made through it affect Symbol and the marker
    ''' lookups.
    ''' </summary>
    Public ReadOnly Property SymbolsColl() As Collection
        Get
            Return Symbols
        End Get
    End Property

    ''' <summary>
    ''' Builds a string of the term numbers where the symbol occurs, counting terms across courses
    ''' as (course - 1) * CountI + term. Every number from 10 up is written as A; with CountI = 2,
    ''' course 3 term 1 adds 5 and course 5 term 2 adds A. A code of 0 or less gives an empty
    ''' string.
    ''' </summary>
    Public ReadOnly Property ListIMesters(ByVal sym_code As Integer) As String
        Get
            Dim lst As String = ""
            If sym_code > 0 Then
                For k As Integer = 1 To CountC
                    For r As Integer = 1 To CountI
                        If Course(k).Item(r).CWUsym(sym_code) > 0 Then _
                            lst &= If((k - 1) * CountI + r < 10, (k - 1) * CountI + r, "A")
                    Next
                Next
            End If
            Return lst
        End Get
    End Property

    ''' <summary>
    ''' Formats a part count as whole weeks plus a fraction. With MaxCountD 1 it is the plain
    ''' number, and 0 gives an empty string. With MaxCountD 6, 14 gives 2 2/6, -8 gives -1 2/6, 4
    ''' gives a leading space then 4/6, and 0 gives an empty string.
    ''' </summary>
    Public ReadOnly Property StringCountSymItemsFromInt(ByVal intValue As Integer) As String
        Get
            Dim strValue As String = ""
            Select Case MaxCountD
                Case 1
                    strValue = If(intValue = 0, "", If(intValue > 0, intValue, "-" & (-intValue)))
                Case Else
                    strValue = If(intValue < 0, "-", "")
                    If intValue < 0 Then intValue = -intValue
                    strValue &= If(intValue \ MaxCountD > 0, intValue \ MaxCountD, "") & If(intValue Mod MaxCountD > 0, " " & (intValue Mod MaxCountD) & "/" & MaxCountD, "")
            End Select
            Return strValue
        End Get
    End Property

    ''' <summary>
    ''' Student count for the course that holds the last term with final attestation. With CountI =
    ''' 2, last terms 7 and 8 both map to course 4 via (term + 1) \ 2; with one term per course, the
    ''' term number is the course.
    ''' </summary>
    Public ReadOnly Property StudOnLastCDiplom() As Integer
        Get
            Dim LastCDiplom As Integer = LastSemDiplom
            Dim CourseM As Integer = If(CountI > 1, (LastCDiplom + 1) \ CountI, LastCDiplom)
            Dim StudOn As Integer
            ' Any failure yields 0, including no matching contingent row, where indexing the empty
            ' result with (0) throws.
            Try
                StudOn = GetValueIsDBNull(RUP.PlanDS.ПланыКонтингент.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and IsNull(КодООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " and Курс=" & CourseM)(0)("ЧислоОбучающихся"))
            Catch ex As Exception
                StudOn = 0
            End Try
            Return StudOn
        End Get
    End Property

    ''' <summary>
    ''' Scans from the last term of the last course backwards and returns the sequential number of
    ''' the first term with attestation parts (CWU_IGA &gt; 0), or 0 if there is none. Course 0 is
    ''' not scanned.
    ''' </summary>
    Public ReadOnly Property LastSemDiplom() As Integer
        Get
            For k As Integer = CountC To 1 Step -1
                For r As Integer = CountI To 1 Step -1
                    If Course(k).Item(r).CWU_IGA > 0 Then
                        Return (k - 1) * CountI + r
                    End If
                Next
            Next
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Converts a part count to credit units: whole weeks times 6 plus leftover days, times ZetInW,
    ''' then divided by 6 (the factor 1000 / 6000). With MaxCountD 6, 20 parts are 3 weeks and 2
    ''' days, so 20 days; with a ZetInW of 1.5 that gives 5.
    ''' </summary>
    Public ReadOnly Property ZETsym(ByVal CWU_sym As Integer) As Single
        Get
            Dim nW As Integer = nW_sym(CWU_sym)
            Dim nD As Integer = nD_sym(CWU_sym)
            Return (6 * nW + nD) * RUP.Norms.ZetInW * 1000 / 6000
        End Get
    End Property

    ''' <summary>
    ''' Credit units of the attestation parts selected by CWU_IGA.
    ''' </summary>
    Public ReadOnly Property ZET_IGA() As Single
        Get
            Return ZETsym(CWU_IGA)
        End Get
    End Property

    ''' <summary>
    ''' Sums a symbol's part count over courses 1..CountC; course 0, which UpgradeZeroI fills with
    ''' code 13 weeks, is left out.
    ''' </summary>
    Public ReadOnly Property CWUsym(ByVal sym_code As Integer) As Integer
        Get
            Dim CountCW As Integer = 0
            For k As Integer = 1 To CountC
                CountCW = CountCW + Course(k).CWUsym(sym_code)
            Next
            Return CountCW
        End Get
    End Property

    ''' <summary>
    ''' The CWU_ totals below read fixed legend codes: 1 here, then 4, 18, 5, 45, 3, 7 and 11.
    ''' </summary>
    Public ReadOnly Property CWU_T() As Integer
        Get
            Return CWUsym(1)
        End Get
    End Property

    ''' <summary>
    ''' Summed per course like CWUsym, but each course computes its own pure-theory figure.
    ''' </summary>
    Public ReadOnly Property CWU_pureT_verPj() As Integer
        Get
            Dim CountCW As Integer = 0
            For k As Integer = 1 To CountC
                CountCW = CountCW + Course(k).CWU_pureT_verPj
            Next
            Return CountCW
        End Get
    End Property

    Public ReadOnly Property CWU_pureT_verPlan() As Integer
        Get
            Dim CountCW As Integer = 0
            For k As Integer = 1 To CountC
                CountCW = CountCW + Course(k).CWU_pureT_verPlan
            Next
            Return CountCW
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

    Public ReadOnly Property CWU_Ex() As Integer
        Get
            Return CWUsym(3)
        End Get
    End Property

    Public ReadOnly Property CWU_D() As Integer
        Get
            Return CWUsym(7)
        End Get
    End Property

    Public ReadOnly Property CWU_G() As Integer
        Get
            Return CWUsym(11)
        End Get
    End Property

    ''' <summary>
    ''' Attestation parts: code 7 counts only when RUP.DinIGA(False) is true and code 11 only when
    ''' RUP.GinIGA(False) is true, so with both false the result is 0.
    ''' </summary>
    Public ReadOnly Property CWU_IGA() As Integer
        Get
            Return If(RUP.DinIGA(False), CWU_D, 0) + If(RUP.GinIGA(False), CWU_G, 0)
        End Get
    End Property

    ''' <summary>
    ''' Whole weeks in a part count by integer division, so 20 parts at 6 per week give 3. A
    ''' MaxCountD of 0 or below yields 0 instead of dividing.
    ''' </summary>
    Private ReadOnly Property nW_sym(ByVal CWU_sym As Integer) As Integer
        Get
            Return If(MaxCountD > 0, CWU_sym \ MaxCountD, 0)
        End Get
    End Property

    ''' <summary>
    ''' Each nW_ and nD_ pair splits the matching CWU_ total into whole weeks and leftover days of a
    ''' six-day week.
    ''' </summary>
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

    Public ReadOnly Property nW_D() As Integer
        Get
            Return nW_sym(CWU_D)
        End Get
    End Property

    Public ReadOnly Property nW_G() As Integer
        Get
            Return nW_sym(CWU_G)
        End Get
    End Property

    Public ReadOnly Property nW_Ex() As Integer
        Get
            Return nW_sym(CWU_Ex)
        End Get
    End Property

    Public ReadOnly Property nW_IGA() As Integer
        Get
            Return nW_sym(CWU_IGA)
        End Get
    End Property

    ''' <summary>
    ''' Turns the parts left after whole weeks into days of a six-day week. With 2 parts per week, a
    ''' leftover half is 3 days; with 3 parts, leftovers 1 and 2 give 2 and 4 days; with 6 or 7
    ''' parts, each leftover part is one day. Any other MaxCountD, including 0, yields 0 days.
    ''' </summary>
    Private ReadOnly Property nD_sym(ByVal CWU_sym As Integer) As Integer
        Get
            Dim ost As Integer = If(MaxCountD <> 0, CWU_sym Mod MaxCountD, 0)
            Dim nD As Integer = 0
            Select Case MaxCountD
                Case 2
                    If ost = 1 Then nD = 3
                Case 3
                    Select Case ost
                        Case 1 : nD = 2
                        Case 2 : nD = 4
                    End Select
                Case 6, 7
                    Select Case ost
                        Case 1 : nD = 1
                        Case 2 : nD = 2
                        Case 3 : nD = 3
                        Case 4 : nD = 4
                        Case 5 : nD = 5
                        Case 6 : nD = 6
                    End Select
            End Select
            Return nD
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

    Public ReadOnly Property nD_D() As Integer
        Get
            Return nD_sym(CWU_D)
        End Get
    End Property

    Public ReadOnly Property nD_G() As Integer
        Get
            Return nD_sym(CWU_G)
        End Get
    End Property

    Public ReadOnly Property nD_Ex() As Integer
        Get
            Return nD_sym(CWU_Ex)
        End Get
    End Property

    Public ReadOnly Property nD_IGA() As Integer
        Get
            Return nD_sym(CWU_IGA)
        End Get
    End Property

    'dataR
    Public Property VisibleMonth() As Boolean
        Get
            ' Mask positions hold the month, date and week-number flags, in that order, as 1 or 0.
            Return HeaderMask.Substring(0, 1) = "1"
        End Get
        Set(ByVal value As Boolean)
            ' Setting the month flag always clears the date flag and keeps the number flag: true
            ' gives 10x and false gives 00x.
            HeaderMask = (If(value, "10", "00")) & (If(VisibleNum, "1", "0"))
        End Set
    End Property

    Public Property VisibleDate() As Boolean
        Get
            Return HeaderMask.Substring(1, 1) = "1"
        End Get
        Set(ByVal value As Boolean)
            ' Turning the date on also turns the month on (11x); turning it off keeps the month
            ' flag as it was.
            HeaderMask = If(value, "11", If(VisibleMonth, "1", "0") & "0") & (If(VisibleNum, "1", "0"))
        End Set
    End Property

    Public Property VisibleNum() As Boolean
        Get
            Return HeaderMask.Substring(2, 1) = "1"
        End Get
        Set(ByVal value As Boolean)
            ' Rewrites only the third flag and keeps the first two.
            HeaderMask = (If(VisibleMonth, "1", "0")) & (If(VisibleDate, "1", "0")) & (If(value, "1", "0"))
        End Set
    End Property

    Public Property HeaderMask() As String
        Get
            ' A missing row, or a stored value that is not exactly three characters long, reads as
            ' 111 with everything shown. Setting without dataR does nothing, so the getters keep
            ' returning 111.
            If dataR Is Nothing Then
                Return "111"
            ElseIf dataR("HeaderMask").ToString.Length <> 3 Then
                Return "111"
            Else
                Return dataR.HeaderMask
            End If
        End Get
        Set(ByVal value As String)
            If dataR IsNot Nothing Then dataR.HeaderMask = value
        End Set
    End Property

    ''' <summary>
    ''' Parses SymNames, stored as code|name|code|name; 5|X|7|Y gives {5: X, 7: Y}. Empty pieces are
    ''' dropped by the split, an odd number of pieces leaves the result empty, and non-numeric or
    ''' repeated codes are skipped, so the first of a repeated code is kept.
    ''' </summary>
    Private Function GetListSpecSymName() As SortedDictionary(Of Integer, String)
        ' The result is cached in SpecNames, including an empty map returned while dataR is
        ' Nothing, so a dataR assigned later is not picked up by the cache.
        If SpecNames IsNot Nothing Then
            Return SpecNames
        End If
        SpecNames = New SortedDictionary(Of Integer, String)
        If dataR Is Nothing Then
            Return SpecNames
        End If

        Dim arr() As String = dataR("SymNames").ToString.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim i As Integer = 0
        If arr.Length Mod 2 <> 0 Then Return SpecNames

        For k As Integer = 0 To arr.Length - 1 Step 2
            If (Integer.TryParse(arr(k), i)) AndAlso (Not SpecNames.ContainsKey(i)) Then
                SpecNames.Add(i, arr(k + 1))
            End If
        Next

        Return SpecNames
    End Function

    ''' <summary>
    ''' Writes the map back in the same code|name form, in ascending code order because the
    ''' dictionary is sorted; without dataR nothing is stored.
    ''' </summary>
    Private Sub SaveSpecSymName(ByVal list As SortedDictionary(Of Integer, String))
        If dataR Is Nothing Then
            Return
        End If

        Dim s As String = ""
        For Each key As Integer In list.Keys
            s &= If(s <> "", "|", "") & key.ToString & "|" & list(key)
        Next
        dataR("SymNames") = s
    End Sub

    ''' <summary>
    ''' Returns the custom name for a symbol code, or an empty string when none is stored.
    ''' </summary>
    Public Function GetSpecSymName(ByVal id As Integer) As String
        If SpecNames Is Nothing Then
            SpecNames = GetListSpecSymName()
        End If
        If SpecNames.ContainsKey(id) Then
            Return SpecNames(id)
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Adds or replaces one name and at once rewrites the whole SymNames field; without dataR only
    ''' the cache changes.
    ''' </summary>
    Public Sub SetSpecSymName(ByVal id As Integer, ByVal sName As String)
        If SpecNames Is Nothing Then
            SpecNames = GetListSpecSymName()
        End If
        If SpecNames.ContainsKey(id) Then
            SpecNames(id) = sName
        Else
            SpecNames.Add(id, sName)
        End If
        SaveSpecSymName(SpecNames)
    End Sub

    'ActiveCourse
    Public Property ActiveCourse() As Integer
        Get
            Return fActiveCourse
        End Get
        Set(value As Integer)
            fActiveCourse = value
        End Set
    End Property

    'ActiveImestr
    Public Property ActiveImestr() As Integer
        Get
            Return fActiveImestr
        End Get
        Set(value As Integer)
            fActiveImestr = value
        End Set
    End Property

    'firstDate
    Public ReadOnly Property FirstDate(ByVal ActiveCourse As Integer, Optional ByVal ActiveImestr As Integer = 1) As Date
        Get
            ' Start date of a course and term from ПланыГрафикиСеместры, matched on the plan's
            ' КодГрафика; the term defaults to 1.
            Dim drows() As ПланыГрафикиСеместрыRow = RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & fRUP.MyPlanRow.КодГрафика & " and Курс=" & ActiveCourse & " and Семестр=" & ActiveImestr)
            If drows.Length <> 0 AndAlso Not drows(0).IsДатаНачалаNull Then Return drows(0).ДатаНачала
            ' With no row or no start date, this falls back to the text 01/09 of the current year,
            ' parsed under the current culture, so the day and month order follow that culture.
            Return Date.Parse("01/09/" & Now.Year.ToString)
        End Get
    End Property

    'lastDate
    Public ReadOnly Property LastDate(ByVal ActiveCourse As Integer, Optional ByVal ActiveImestr As Integer = 0) As Date
        Get
            ' Term 0 stands for the whole course. The next period's row is looked up first: after
            ' term 0 or the last term it is term 1 of the next course, or of the same course when
            ' this is the last course; after any other term it is the next term.
            Dim drows() As ПланыГрафикиСеместрыRow = RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & fRUP.MyPlanRow.КодГрафика & " and Курс=" & ActiveCourse & " and Семестр=" & ActiveImestr)
            Dim daysNext() As ПланыГрафикиСеместрыRow
            Dim lDate As Date = Date.Parse("01/09/" & Now.Year.ToString)
            If ActiveImestr = 0 Then
                daysNext = RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & fRUP.MyPlanRow.КодГрафика & " and Курс=" & If(ActiveCourse < CountC, ActiveCourse + 1, ActiveCourse) & " and Семестр=1")
            Else
                daysNext = RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & fRUP.MyPlanRow.КодГрафика & " and Курс=" & If(ActiveCourse < CountC And ActiveImestr = CountI, ActiveCourse + 1, ActiveCourse) & " and Семестр=" & If(ActiveImestr = CountI, 1, ActiveImestr + 1))
            End If
            ' Continuing-education plans with one term per course return the stored end date when
            ' it is set and later than the default Date value.
            If RUP.EduDPO AndAlso CountI = 1 AndAlso drows.Length > 0 AndAlso Not drows(0).IsДатаОкончанияNull AndAlso CDate(drows(0).ДатаОкончания) > Nothing Then
                Return drows(0).ДатаОкончания
            End If
            ' For any period except the final term of the final course, the end is the day before
            ' the next period starts.
            If daysNext.Length > 0 AndAlso (ActiveCourse < CountC OrElse (ActiveCourse = CountC AndAlso ActiveImestr > 0 AndAlso ActiveImestr < CountI)) Then
                lDate = daysNext(0).ДатаНачала
                Return DateAdd(DateInterval.Day, -1, lDate)
            End If
            ' For the final term of the final course, the end comes from its last cell: the cell
            ' date plus 6 \ parts - 1 days, so a whole-week cell (1 part) adds 5 days and a
            ' one-day cell (6 parts) adds 0. If that cell has no date, the next row's start plus
            ' one year is used, less one day.
            If ActiveCourse = CountC AndAlso ActiveImestr = CountI Then
                Dim maxW As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & ActiveCourse & " and Семестр=" & ActiveImestr))
                Dim maxCN As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерЧастиНедели)", "Курс=" & ActiveCourse & " and Семестр=" & ActiveImestr & " and НомерНедели=" & maxW))
                Dim drows2() As ПланыГрафикиЯчейкиRow = RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & ActiveCourse & " and Семестр=" & ActiveImestr & " and НомерНедели=" & maxW & " and НомерЧастиНедели=" & maxCN)
                If drows2.Length > 0 AndAlso Not drows2(0).IsDateElementGYPNull Then
                    lDate = DateAdd(DateInterval.Day, 6 \ drows2(0).КоличествоЧастейВНеделе - 1, drows2(0).DateElementGYP)
                    Return lDate
                Else
                    If daysNext.Length > 0 AndAlso Not daysNext(0).IsДатаНачалаNull Then
                        lDate = DateAdd(DateInterval.Year, 1, daysNext(0).ДатаНачала)
                    End If
                End If
            End If
            ' Every remaining case returns the fallback start date minus one day.
            Return DateAdd(DateInterval.Day, -1, lDate)
        End Get
    End Property

    ''' <summary>
    ''' Counts the leading cells of course 1 term 1 that carry code 13 in weeks numbered below 1,
    ''' stopping at the first other cell, then moves that many cells to the end of the preceding
    ''' term in course 0, so course 1 starts at its first real cell.
    ''' </summary>
    Public Sub ChangeFirstAndLastCellCourses()
        Dim CountStart As Integer = 0
        Dim flF As Boolean = False
        For Each Wi As CWeekItem In Course(1)(1).AllWeeks
            For r As Integer = 1 To Wi.CountD
                ' Empty slots of a split week are skipped and do not end the count.
                If Wi(r) Is Nothing Then Continue For
                If Not Wi(r).IsКодВидаДеятельностиNull AndAlso Wi(r).КодВидаДеятельности = 13 AndAlso Wi.Num < 1 Then
                    CountStart += 1
                Else
                    flF = True
                    Exit For
                End If
            Next
            If flF Then Exit For
        Next
        If CountStart > 0 Then
            SetFirstCell(1, 1, CountStart)
        End If
    End Sub

    Public Sub SetFirstCell(ByVal C As Integer, ByVal I As Integer, ByVal Otkl As Integer)
        If Otkl = 0 Then Exit Sub
        Dim fC As CImestr = Course(C)(I), iC As Integer = Math.Sign(Otkl)
        Dim nC, I2 As Integer
        If I = 1 Then
            nC = C - 1
            I2 = Course(nC).AllIMestrs.Count
        Else
            nC = C : I2 = I - 1
        End If
        Dim f2 As CImestr = Course(nC)(I2)
        Dim vk As Integer = 13
        For k As Integer = 1 To Math.Abs(Otkl)
            ' Each pass finds the first filled slot of fC's first week again, since the previous
            ' pass may have removed or emptied it.
            Dim fW1 As CWeekItem = fC(1), k2 As Integer = 1
            For rd As Integer = 1 To fW1.CountD
                If fW1(rd) Is Nothing Then Continue For
                k2 = rd
                Exit For
            Next
            ' For a backward move, the target is the slot just before the first filled one; a
            ' result of 0 means fC's first week has no free slot in front, so a new week must be
            ' prepended.
            If iC < 0 Then _
                k2 -= 1
            If iC > 0 Then
                ' Forward moves stop once the Index of fC's last week is below 3, unless the plan
                ' uses the new schedule format.
                If fC.LastWeek.Index < 3 AndAlso Not fRUP.IsNewGYP Then Exit For
                Dim nW As Integer
                ' When the predecessor has no weeks, the new week number continues from the term
                ' before it, plus one if that term's last week has all its slots filled. A cell
                ' taken from a later slot (k2 > 1) first needs an empty week created to receive
                ' it.
                If f2.LastWeek Is Nothing Then
                    nW = If(f2.Num > 1, Course(nC).Item(f2.Num - 1).LastWeek.Num, 1)
                    If f2.Num > 1 Then
                        Dim k3 As Integer = 1
                        For rd As Integer = 1 To Course(nC).Item(f2.Num - 1).LastWeek.CountD
                            If Course(nC).Item(f2.Num - 1).LastWeek(rd) Is Nothing Then Exit For
                            k3 = rd
                        Next
                        If k3 = Course(nC).Item(f2.Num - 1).LastWeek.CountD Then _
                            nW += 1
                        If k2 > 1 Then
                            Dim LWk As New CWeekItem(nW, f2, f2.AllWeeks.Count + 1, False, fC(1).CountD)
                            f2.AllWeeks.Add(LWk)
                        End If
                    End If
                Else
                    nW = f2.LastWeek.Num + 1
                End If
                ' A cell in slot 1 goes into a new week appended to the predecessor. The stored
                ' code is 13 if the predecessor's last cell is 13, 1 if the moved cell was 13, and
                ' otherwise the cell's own code.
                If k2 = 1 Then
                    Dim LWk As New CWeekItem(nW, f2, f2.AllWeeks.Count + 1, False, fC(1).CountD)
                    If f2.LastWeek IsNot Nothing AndAlso f2.LastWeek.IsSymbol(LWk.CountD, 13) Then
                        vk = 13
                    ElseIf fC(1).IsSymbol(1, 13) Then
                        vk = 1
                    Else
                        vk = fC(1)(1).КодВидаДеятельности
                    End If
                    LWk.AddSymbol(1, vk, True) = fC(1)(1)
                    ' A whole-week cell takes the entire week along. The remaining weeks get Index
                    ' values one lower before position 1 is removed, so each Index matches its new
                    ' Collection position. Otherwise the rest of the new week stays empty and the
                    ' source slot is cleared.
                    If fW1.Entire Then
                        k2 = LWk.CountD
                        For rd As Integer = 2 To fC.AllWeeks.Count
                            fC(rd).Index = rd - 1
                        Next
                        fC.AllWeeks.Remove(1)
                    Else
                        For rd As Integer = 2 To LWk.CountD
                            LWk.AddSymbol(rd, -1, True) = Nothing
                        Next
                        fC(1).AddSymbol(1, -1, True) = Nothing
                    End If
                    LWk.UpdateSymParent()
                    f2.AllWeeks.Add(LWk)
                Else
                    ' A cell in a later slot goes to the same slot of the predecessor's last week,
                    ' chosen by the same code rules. Taking the last slot empties fC's first week,
                    ' which is then dropped with the same re-indexing.
                    If f2.LastWeek.IsSymbol(k2 - 1, 13) Then
                        vk = 13
                    ElseIf fC(1).IsSymbol(k2, 13) Then
                        vk = 1
                    Else
                        vk = fC(1)(k2).КодВидаДеятельности
                    End If
                    f2.LastWeek.AddSymbol(k2, vk, True) = fC(1)(k2)
                    If k2 = fC(1).CountD Then
                        For rd As Integer = 2 To fC.AllWeeks.Count
                            fC(rd).Index = rd - 1
                        Next
                        fC.AllWeeks.Remove(1)
                    Else
                        fC(1).AddSymbol(k2, -1, True) = Nothing
                    End If
                    f2.LastWeek.UpdateSymParent()
                End If
                k2 += iC : If k2 > fC(1).CountD Then k2 = 1
            ElseIf iC < 0 Then
                ' Backward moves stop for EduOO plans at the start of course 1 (first week
                ' numbered below 1, or week 1 with no slot left before the first cell). They also
                ' stop when the predecessor's last week has an Index below 3 and the plan uses the
                ' old format.
                If (fRUP.EduOO AndAlso C = 1 AndAlso (fC(1).Num < 1 OrElse (fC(1).Num = 1 AndAlso k2 < 1))) OrElse f2.LastWeek.Index < 3 AndAlso Not fRUP.IsNewGYP Then Exit For
                If k2 = 0 Then k2 = f2.LastWeek.CountD
                ' Taking the predecessor's last slot starts a new first week in fC, numbered one
                ' below the current first week. The code is 13 if fC begins with 13, 1 if the
                ' moved cell is 13, and otherwise the cell's own code.
                If k2 = f2.LastWeek.CountD Then
                    Dim FW As New CWeekItem(fC(1).Num - 1, fC, 1, False, f2.LastWeek.CountD)
                    If fC(1).IsSymbol(1, 13) Then
                        vk = 13
                    ElseIf f2.LastWeek.IsSymbol(FW.CountD, 13) Then
                        vk = 1
                    Else
                        vk = f2.LastWeek(FW.CountD).КодВидаДеятельности
                    End If
                    FW.AddSymbol(FW.CountD, vk, True) = f2.LastWeek(FW.CountD)
                    ' A whole-week cell removes the predecessor's last week; otherwise the new
                    ' week holds only its last slot, and that slot is cleared in the source.
                    If f2.LastWeek.Entire Then
                        k2 = 1
                        f2.AllWeeks.Remove(f2.LastWeek.Index)
                    Else
                        For rd As Integer = 1 To FW.CountD - 1
                            FW.AddSymbol(rd, -1, True) = Nothing
                        Next
                        f2.LastWeek.AddSymbol(f2.LastWeek.CountD, -1, True) = Nothing
                    End If
                    ' Existing weeks are re-indexed from 2 up before the new week is inserted at
                    ' position 1 through the Before argument of Collection.Add.
                    For k11 As Integer = 1 To fC.AllWeeks.Count
                        fC(k11).Index = k11 + 1
                    Next
                    FW.UpdateSymParent()
                    fC.AllWeeks.Add(FW, , 1)
                Else
                    ' Any other slot fills the gap in fC's first week. Taking slot 1 empties the
                    ' predecessor's last week, which is then removed.
                    If fC(1).IsSymbol(k2 + 1, 13) Then
                        vk = 13
                    ElseIf f2.LastWeek.IsSymbol(k2, 13) Then
                        vk = 1
                    Else
                        vk = f2.LastWeek(k2).КодВидаДеятельности
                    End If
                    fC(1).AddSymbol(k2, vk, True) = f2.LastWeek(k2)
                    If k2 = 1 Then
                        f2.AllWeeks.Remove(f2.LastWeek.Index)
                    Else
                        f2.LastWeek.AddSymbol(k2, -1, True) = Nothing
                    End If
                    fC(1).UpdateSymParent()
                End If
                k2 += iC
            End If
        Next
    End Sub

    ''' <summary>
    ''' Refreshes the parent links of every week in courses 1..CountC; course 0 is not touched.
    ''' </summary>
    Public Sub UpdateSymParent()
        For C As Integer = 1 To CountC
            UpdateSymParent(C)
        Next
    End Sub

    Public Sub UpdateSymParent(ByVal vCourse As Integer, Optional ByVal isUpdateFirstDateOfIm As Boolean = False)
        For Each imestr As CImestr In Course(vCourse).AllIMestrs
            For Each wit As CWeekItem In imestr.AllWeeks()
                wit.UpdateSymParent()
            Next
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds course 0's first term as a run of one-part weeks coded 13 that ends where course 1
    ''' begins. The count is 52 + f1.Num - 1, plus one when f1.TwoParent() is true: a first week
    ''' numbered 1 gives 52 weeks, and one numbered -2 gives 49.
    ''' </summary>
    Public Sub UpgradeZeroI()
        Dim f1 As CWeekItem = Course(1)(1)(1)
        If f1 Is Nothing Then Exit Sub
        Dim fact As Integer = f1.Num
        Dim CountW As Integer = 52 + fact - 1
        If f1.TwoParent() Then
            CountW += 1
        End If
        Dim i0 As CImestr = Course(0)(1)
        i0.AllWeeks.Clear()
        Dim fW As CWeekItem = Nothing
        For k As Integer = 1 To CountW
            fW = New CWeekItem(k, i0, k, True, 1)
            fW.SetSym(1, 13)
            i0.AllWeeks.Add(fW)
        Next
        ' When course 1's first week is split and its first slot is empty, the last filler week is
        ' split into the same parts and filled as its complement. Slots empty in course 1 get a 13
        ' row; slots filled in course 1 have their filler row deleted and cleared, so each day
        ' belongs to only one course.
        If Not f1.Entire AndAlso f1(1) Is Nothing Then
            If i0.LastWeek.CountD <> f1.CountD Then
                i0.LastWeek.UnMerge(f1.CountD, True)
            End If
            For k As Integer = 1 To i0.LastWeek.CountD
                If f1(k) Is Nothing Then
                    i0.LastWeek.addNewSymRow(k, 13)
                Else
                    If i0.LastWeek(k) IsNot Nothing Then
                        i0.LastWeek(k).Delete()
                        i0.LastWeek.AddSymbol(k, -1, True) = Nothing
                    End If
                End If
            Next
        End If
        i0.LastWeek.UpdateSymParent()
    End Sub

    Public Sub Check()
    End Sub

    ''' <summary>
    ''' Step between two week numbers on a 52-week cycle. A direct difference of 1 returns 1;
    ''' otherwise both numbers are wrapped into 0..51 and subtracted, so 53 and 55 give 3 - 1 = 2,
    ''' and 51 and 0 give -51.
    ''' </summary>
    Private Function ChkSequence(ByVal a As Integer, ByVal b As Integer) As Integer
        If b - a = 1 Then
            Return 1
        End If
        While a < 0 Or a > 51
            If a > 51 Then a -= 52
            If a < 0 Then a += 52
        End While
        While b < 0 Or b > 51
            If b > 51 Then b -= 52
            If b < 0 Then b += 52
        End While
        Return b - a
    End Function

    ''' <summary>
    ''' Moves the start of the active term to a new date by moving cells across its boundary with
    ''' the previous term one at a time. Afterwards it renumbers weeks so that the course's first
    ''' week is 1.
    ''' </summary>
    Public Sub ChangeFirstDate(ByVal fFirstDate As Date)
        Dim drows As ПланыГрафикиЯчейкиRow() = RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & ActiveCourse & " and Семестр=" & ActiveImestr, "Курс ASC, Семестр ASC, НомерНедели ASC, НомерЧастиНедели ASC")
        ' A Sunday start (weekday 7 when Monday is day 1) is moved to the following Monday.
        If DatePart(DateInterval.Weekday, fFirstDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = 7 Then fFirstDate = DateAdd(DateInterval.Day, 1, fFirstDate)
        ' For a later start, a date that is not a Monday first splits the week holding the last
        ' cell before it into six day cells, so the move can stop mid-week. Every cell dated
        ' before the new date is then pushed to the previous term.
        If fFirstDate > FirstDate(ActiveCourse, ActiveImestr) Then
            If DatePart(DateInterval.Weekday, fFirstDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) > 1 Then
                Dim maxNW As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & ActiveCourse & " and Семестр=" & ActiveImestr & " and DateElementGYP < #" & fFirstDate.ToString("MM/dd/yyyy") & "#"))
                If maxNW > 0 Then _
                    Course(ActiveCourse)(ActiveImestr)(maxNW).UnMerge(6, True)
            End If
            drows = RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & ActiveCourse & " and Семестр=" & ActiveImestr & " and DateElementGYP < #" & fFirstDate.ToString("MM/dd/yyyy") & "#", "Курс ASC, Семестр ASC, НомерНедели ASC, НомерЧастиНедели ASC")
            Dim CountD As Integer = DateDiff(DateInterval.Day, FirstDate(ActiveCourse, ActiveImestr), fFirstDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)
            For k As Integer = 1 To drows.Length
                SetFirstCell(ActiveCourse, ActiveImestr, 1)
            Next
        Else
            ' For an earlier or equal start, cells are pulled from the previous term instead, and
            ' a mid-week date first splits the previous term's week that contains it.
            Dim CountD As Integer = DateDiff(DateInterval.Day, fFirstDate, FirstDate(ActiveCourse, ActiveImestr), FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)
            If DatePart(DateInterval.Weekday, fFirstDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) > 1 Then
                If ActiveCourse = 1 And ActiveImestr = 1 Then
                    ' For course 1 term 1, the previous term is course 0's last term, whose filler
                    ' weeks may carry no dates. The week is therefore found by counting back the
                    ' week-of-year difference from its last week, with one more step back when the
                    ' current start is a Monday.
                    Dim Lastww As CWeekItem = Course(ActiveCourse - 1).Item(Course(ActiveCourse - 1).AllIMestrs.Count).Item(Course(ActiveCourse - 1).Item(Course(ActiveCourse - 1).AllIMestrs.Count).AllWeeks.Count - (DatePart(DateInterval.WeekOfYear, FirstDate(ActiveCourse, ActiveImestr), FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - DatePart(DateInterval.WeekOfYear, fFirstDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)) - If(DatePart(DateInterval.Weekday, FirstDate(ActiveCourse, ActiveImestr), FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = 1, 1, 0))
                    Lastww.UnMerge(6, True)
                Else
                    Dim maxNW As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & If(ActiveImestr = 1, ActiveCourse - 1, ActiveCourse) & " and Семестр=" & If(ActiveImestr = 1, CountI, ActiveImestr - 1) & " and DateElementGYP < #" & fFirstDate.ToString("MM/dd/yyyy") & "#"))
                    If maxNW > 0 Then _
                        Course(If(ActiveImestr = 1, ActiveCourse - 1, ActiveCourse)).Item(If(ActiveImestr = 1, CountI, ActiveImestr - 1)).Item(maxNW).UnMerge(6, True)
                End If
            End If
            ' Cells of the previous term dated on or after the new date are the ones to pull.
            drows = RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & If(ActiveImestr = 1, ActiveCourse - 1, ActiveCourse) & " and Семестр=" & If(ActiveImestr = 1, CountI, ActiveImestr - 1) & " and DateElementGYP >= #" & fFirstDate.ToString("MM/dd/yyyy") & "#", "Курс ASC, Семестр ASC, НомерНедели ASC, НомерЧастиНедели ASC")
            ' With no dated cells to count and differing weeks of the year, the number of moves
            ' comes from the calendar: whole weeks between the dates plus the partial days at each
            ' end. A Wednesday start 12 days before a Monday start gives 12 - 5 = 7, then 7 \ 7 +
            ' 0 + 4 = 5 moves: one week and the four day cells Wednesday to Saturday.
            If drows.Length = 0 Then
                If DatePart(DateInterval.WeekOfYear, FirstDate(ActiveCourse, ActiveImestr), FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) <> DatePart(DateInterval.WeekOfYear, fFirstDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) Then
                    CountD -= If(DatePart(DateInterval.Weekday, FirstDate(ActiveCourse, ActiveImestr), FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) > 1 And DatePart(DateInterval.Weekday, FirstDate(ActiveCourse, ActiveImestr), FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) < 7, DatePart(DateInterval.Weekday, FirstDate(ActiveCourse, ActiveImestr), FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 1, 0) + If(DatePart(DateInterval.Weekday, fFirstDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) > 1, 7 - DatePart(DateInterval.Weekday, fFirstDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) + 1, 0)
                    CountD = (CountD \ 7) + If(DatePart(DateInterval.Weekday, FirstDate(ActiveCourse, ActiveImestr), FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) > 1 And DatePart(DateInterval.Weekday, FirstDate(ActiveCourse, ActiveImestr), FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) < 7, DatePart(DateInterval.Weekday, FirstDate(ActiveCourse, ActiveImestr), FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 1, 0) + If(DatePart(DateInterval.Weekday, fFirstDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) > 1, 7 - DatePart(DateInterval.Weekday, fFirstDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1), 0)
                End If
            End If
            For k As Integer = 1 To If(drows.Length > 0, drows.Length, CountD)
                SetFirstCell(ActiveCourse, ActiveImestr, -1)
            Next
        End If
        ' If the first week of term 1 no longer has number 1 after the move, all cells and weeks
        ' of the course are shifted by 1 - minNW; a minimum of 0 adds 1 to every number.
        Dim minNW As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерПервойНедели)", "Курс=" & ActiveCourse & " and Семестр=1 and НомерНедели=1"))
        If minNW <> 1 Then
            Dim currC As CCourse = Course(ActiveCourse)
            For Each currI As CImestr In currC.AllIMestrs
                For Each currW As CWeekItem In currI.AllWeeks
                    For r As Integer = 1 To currW.CountD
                        If currW(r) Is Nothing Then Continue For
                        currW(r).НомерПервойНедели = currW(r).НомерПервойНедели - minNW + 1
                    Next
                    currW.Num = currW.Num - minNW + 1
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Moves the end of the active term to a new date by deleting or adding rows of
    ''' ПланыГрафикиЯчейки directly, rather than moving cells.
    ''' </summary>
    Public Sub ChangeLastDate(ByVal fLastDate As Date)
        Dim daysNext As Date = LastDate(ActiveCourse, ActiveImestr)
        If fLastDate < daysNext Then
            ' For an earlier end falling Monday to Friday, the week holding it is first split into
            ' six day cells so the later days can go one by one; then every cell dated after the
            ' new end is deleted.
            If DatePart(DateInterval.Weekday, fLastDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) < 6 Then
                Dim maxNW As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & ActiveCourse & " and Семестр=" & ActiveImestr & " and DateElementGYP <= #" & fLastDate.ToString("MM/dd/yyyy") & "#"))
                If maxNW > 0 Then _
                    Course(ActiveCourse)(ActiveImestr)(maxNW).UnMerge(6, True)
            End If
            Dim drows As ПланыГрафикиЯчейкиRow() = RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & ActiveCourse & " and Семестр=" & ActiveImestr & " and DateElementGYP > #" & fLastDate.ToString("MM/dd/yyyy") & "#", "Курс ASC, Семестр ASC, НомерНедели ASC, НомерЧастиНедели ASC")
            For k As Integer = 0 To drows.Length - 1
                drows(k).Delete()
            Next
            Exit Sub
        End If
        Dim maxNW2 As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & ActiveCourse & " and Семестр=" & ActiveImestr & " and DateElementGYP <= #" & daysNext.ToString("MM/dd/yyyy") & "#"))
        Dim maxCN As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерЧастиНедели)", "Курс=" & ActiveCourse & " and Семестр=" & ActiveImestr & " and НомерНедели = " & maxNW2))
        ' For a later end, days are added from the current end up to the new one. kDays counts the
        ' days added, and Sundays are counted but get no row.
        Dim CountD As Integer = DateDiff(DateInterval.Day, daysNext, fLastDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
        Dim kDays As Integer = 0
        While kDays < CountD
            Dim d1 As Date = DateAdd(DateInterval.Day, 1, daysNext)
            Dim wDay As Integer = DatePart(DateInterval.Weekday, d1, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)
            Select Case wDay
                ' On a Monday, a full week that fits becomes one whole-week row coded 13. A week
                ' that does not fit becomes day rows of six parts, one for each day up to the new
                ' end's weekday.
                Case 1
                    If DateAdd(DateInterval.Day, 6, d1) <= fLastDate Then
                        Dim newRow As ПланыГрафикиЯчейкиRow = RUP.PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow
                        newRow("КодГрафика") = RUP.MyPlanRow("КодГрафика")
                        newRow.Курс = ActiveCourse
                        newRow.Семестр = ActiveImestr
                        newRow.НомерНедели = maxNW2 + 1
                        newRow.НомерЧастиНедели = 1
                        newRow.КоличествоЧастейВНеделе = 1
                        newRow.КодВидаДеятельности = 13
                        newRow.DateElementGYP = d1
                        RUP.PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(newRow)
                        daysNext = DateAdd(DateInterval.Day, 6, d1)
                        maxNW2 += 1
                        kDays += 7
                    Else
                        For k As Integer = 1 To DatePart(DateInterval.Weekday, fLastDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)
                            Dim newRow As ПланыГрафикиЯчейкиRow = RUP.PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow
                            newRow("КодГрафика") = RUP.MyPlanRow("КодГрафика")
                            newRow.Курс = ActiveCourse
                            newRow.Семестр = ActiveImestr
                            newRow.НомерНедели = maxNW2 + 1
                            newRow.НомерЧастиНедели = k
                            newRow.КоличествоЧастейВНеделе = 6
                            newRow.КодВидаДеятельности = 13
                            newRow.DateElementGYP = d1
                            RUP.PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(newRow)
                            d1 = DateAdd(DateInterval.Day, 1, d1)
                            daysNext = d1
                            kDays += 1
                        Next
                    End If
                Case 7
                    kDays += 1
                    daysNext = DateAdd(DateInterval.Day, 1, daysNext)
                ' Mid-week, the remaining parts of the current last week are filled with copies of
                ' its last cell (all columns except Код), each covering 6 / parts days. A 6-part
                ' week ending at part 3 on a Wednesday, extended to Saturday (3 days), gains parts
                ' 4, 5 and 6 on Thursday to Saturday and stops when kDays reaches 3.
                Case Else
                    maxNW2 = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & ActiveCourse & " and Семестр=" & ActiveImestr & " and DateElementGYP <= #" & daysNext.ToString("MM/dd/yyyy") & "#"))
                    maxCN = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерЧастиНедели)", "Курс=" & ActiveCourse & " and Семестр=" & ActiveImestr & " and НомерНедели = " & maxNW2))
                    Dim drc() As ПланыГрафикиЯчейкиRow = RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & ActiveCourse & " and Семестр=" & ActiveImestr & " and НомерНедели = " & maxNW2 & " and НомерЧастиНедели = " & maxCN)
                    If drc.Length > 0 Then
                        For k As Integer = drc(0).НомерЧастиНедели + 1 To drc(0).КоличествоЧастейВНеделе
                            d1 = DateAdd(DateInterval.Day, 1, daysNext)
                            Dim newRow As ПланыГрафикиЯчейкиRow = RUP.PlanDS.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow
                            ImportDataRow(drc(0), newRow, New String() {"Код"}, False, False)
                            newRow.НомерЧастиНедели = k
                            newRow.DateElementGYP = d1
                            RUP.PlanDS.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(newRow)
                            kDays += 6 / drc(0).КоличествоЧастейВНеделе
                            daysNext = DateAdd(DateInterval.Day, 6 / drc(0).КоличествоЧастейВНеделе - 1, d1)
                            If kDays = CountD Then
                                Exit For
                            End If
                        Next
                    End If
            End Select
        End While
    End Sub

    ''' <summary>
    ''' Writes the start date of one term, creating its row if needed, and sets the previous term's
    ''' end to the day before. A new term-1 row that starts on a Sunday gets ДлиннаяПерваяНеделя
    ''' set, while an existing row keeps its flag.
    ''' </summary>
    Public Sub UpdateFirstDateGYP(ByVal vCourse As Integer, ByVal vImestr As Integer, ByVal vFirstDate As Date)  'Дата начала и конца семестров в таблице ПланыГрафикиСеместры
        Dim drows As ПланыГрафикиСеместрыRow() = RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & fRUP.MyPlanRow.КодГрафика & " and Курс=" & vCourse & " and Семестр=" & vImestr)
        If drows.Length = 0 Then
            Dim newRow As ПланыГрафикиСеместрыRow = fRUP.PlanDS.ПланыГрафикиСеместры.NewПланыГрафикиСеместрыRow
            newRow.КодГрафика = fRUP.MyPlanRow.КодГрафика
            newRow.Курс = vCourse
            newRow.Семестр = vImestr
            newRow.ДатаНачала = vFirstDate
            If vImestr = 1 AndAlso DatePart(DateInterval.Weekday, vFirstDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = 7 Then _
                newRow.ДлиннаяПерваяНеделя = True
            fRUP.PlanDS.ПланыГрафикиСеместры.AddПланыГрафикиСеместрыRow(newRow)
        Else
            drows(0).ДатаНачала = vFirstDate
        End If
        ' Course 1 term 1 is skipped. For term 1 of a later course, the predecessor is the last
        ' term (CountI) of the course before. A missing predecessor row is not created here.
        If vCourse > 1 OrElse vCourse = 1 AndAlso vImestr > 1 Then
            Dim drowsP() As ПланыГрафикиСеместрыRow = fRUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & fRUP.MyPlanRow.КодГрафика & " and Курс=" & (If(vImestr > 1, vCourse, vCourse - 1)) & " and Семестр=" & (If(vImestr > 1, vImestr - 1, CountI)))
            If drowsP.Length > 0 Then _
                drowsP(0).ДатаОкончания = DateAdd(DateInterval.Day, -1, vFirstDate)
        End If
    End Sub

    ''' <summary>
    ''' Writes only the end date of one term, creating the row when none exists.
    ''' </summary>
    Public Sub UpdateEndDateGYP(ByVal vCourse As Integer, ByVal vImestr As Integer, ByVal vEndDate As Date)
        Dim drows As ПланыГрафикиСеместрыRow() = RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & fRUP.MyPlanRow.КодГрафика & " and Курс=" & vCourse & " and Семестр=" & vImestr)
        If drows.Length = 0 Then
            Dim newRow As ПланыГрафикиСеместрыRow = fRUP.PlanDS.ПланыГрафикиСеместры.NewПланыГрафикиСеместрыRow
            newRow.КодГрафика = fRUP.MyPlanRow.КодГрафика
            newRow.Курс = vCourse
            newRow.Семестр = vImestr
            newRow.ДатаОкончания = vEndDate
            fRUP.PlanDS.ПланыГрафикиСеместры.AddПланыГрафикиСеместрыRow(newRow)
        Else
            drows(0).ДатаОкончания = vEndDate
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the start and end dates of every term from the cell table, after refreshing each
    ''' week's parent links. Course 0 is skipped, and so is course 1 term 1 unless each course has a
    ''' single term.
    ''' </summary>
    Public Sub UpdateDateGYP()  'Обновление даты начала и конца семестров таблицы ПланыГрафикиСеместры по таблице ПланыГрафикиЯчейки
        For Each C As CCourse In AllCourses
            If C.Num = 0 Then Continue For
            For Each Im As CImestr In C.AllIMestrs
                For Each Wi As CWeekItem In Im.AllWeeks
                    Wi.UpdateSymParent()
                Next
                If C.Num > 1 OrElse C.Num = 1 AndAlso (Im.Num > 1 OrElse Im.Num = 1 AndAlso CountI = 1) Then
                    UpdateFirstEndDateGYP(C.Num, Im.Num)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Takes the term's first cell (lowest week, then lowest part) and last cell (highest week,
    ''' then highest part) from ПланыГрафикиЯчейки. The first cell's date becomes the term start and
    ''' the day before it becomes the previous term's end; UpdateEndDateGYP creates that previous
    ''' row if it is missing.
    ''' </summary>
    Public Sub UpdateFirstEndDateGYP(ByVal vCourse As Integer, ByVal vImestr As Integer) 'Обновление только одного конкретного семестра таблицы ПланыГрафикиСеместры по таблице ПланыГрафикиЯчейки
        Dim minNW As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерНедели)", "Курс=" & vCourse & " and Семестр=" & vImestr))
        Dim minCN As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & vCourse & " and Семестр=" & vImestr & " and НомерНедели=" & minNW))
        Dim drows() As ПланыГрафикиЯчейкиRow = RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & vCourse & " and Семестр=" & vImestr & " and НомерНедели=" & minNW & " and НомерЧастиНедели=" & minCN)
        Dim maxNW As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & vCourse & " and Семестр=" & vImestr))
        Dim maxCN As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерЧастиНедели)", "Курс=" & vCourse & " and Семестр=" & vImestr & " and НомерНедели=" & maxNW))
        Dim drows2() As ПланыГрафикиЯчейкиRow = RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & vCourse & " and Семестр=" & vImestr & " and НомерНедели=" & maxNW & " and НомерЧастиНедели=" & maxCN)
        If drows.Length > 0 Then
            Dim drows2s As ПланыГрафикиСеместрыRow() = RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & fRUP.MyPlanRow.КодГрафика & " and Курс=" & vCourse & " and Семестр=" & vImestr)
            Dim fDate As Date = drows(0).DateElementGYP
            ' For a term flagged ДлиннаяПерваяНеделя whose first cell follows a Sunday, the start
            ' is moved back to that Sunday, matching how UpdateFirstDateGYP sets the flag.
            If drows2s.Length > 0 AndAlso GetValueIsDBNull(drows2s(0).Item("ДлиннаяПерваяНеделя")) AndAlso DatePart(DateInterval.Weekday, DateAdd(DateInterval.Day, -1, fDate), FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = 7 Then
                fDate = DateAdd(DateInterval.Day, -1, fDate)
            End If
            UpdateFirstDateGYP(vCourse, vImestr, fDate)
            If vCourse = 1 AndAlso vImestr > 1 OrElse vCourse > 1 Then
                UpdateEndDateGYP(If(vImestr = 1, vCourse - 1, vCourse), If(vImestr = 1, CountI, vImestr - 1), DateAdd(DateInterval.Day, -1, fDate))
            End If
        End If
        If drows2.Length > 0 Then
            ' Only the last term of a non-final course pushes a date forward: the next course's
            ' term 1 starts MaxCountD \ parts days after the last cell. A whole-week cell on a
            ' Monday with MaxCountD 6 gives the following Sunday, which is written only when the
            ' next course has no term-1 row yet, since Sunday dates are otherwise refused.
            If vImestr = CountI AndAlso vCourse < CountC Then
                Dim drows3s As ПланыГрафикиСеместрыRow() = RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & fRUP.MyPlanRow.КодГрафика & " and Курс=" & vCourse + 1 & " and Семестр=1")
                Dim fDate As Date = DateAdd(DateInterval.Day, MaxCountD \ drows2(0).КоличествоЧастейВНеделе, drows2(0).DateElementGYP)
                If drows3s.Length = 0 OrElse (drows3s.Length > 0 AndAlso Not drows3s(0).ДатаНачала = fDate AndAlso DatePart(DateInterval.Weekday, fDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) <> 7) Then
                    UpdateFirstDateGYP(vCourse + 1, 1, fDate)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the leap-year flag on a course's term-1 row, creating the row when needed.
    ''' </summary>
    Public Sub UpdateInfoCourseGYP(ByVal vCourse As Integer, ByVal vIsVisokosniy As Boolean)
        Dim drows As ПланыГрафикиСеместрыRow() = RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & fRUP.MyPlanRow.КодГрафика & " and Курс=" & vCourse & " and Семестр=1")
        If drows.Length = 0 Then
            Dim newRow As ПланыГрафикиСеместрыRow = fRUP.PlanDS.ПланыГрафикиСеместры.NewПланыГрафикиСеместрыRow
            newRow.КодГрафика = fRUP.MyPlanRow.КодГрафика
            newRow.Курс = vCourse
            newRow.Семестр = 1
            newRow.Високосный = vIsVisokosniy
            fRUP.PlanDS.ПланыГрафикиСеместры.AddПланыГрафикиСеместрыRow(newRow)
        Else
            drows(0).Високосный = vIsVisokosniy
        End If
    End Sub

    ''' <summary>
    ''' Computes the study length into the plan row as years and months. New-format schedules count
    ''' Monday-started weeks between the earliest and latest cells not coded 13. Older ones add, for
    ''' each course and each symbol other than 13, leftover days over KCWUinW plus whole weeks, with
    ''' each addition rounded back to an Integer.
    ''' </summary>
    Public Sub CalculateSrokObuch()
        Dim CountW As Integer = 0
        If fRUP.IsNewGYP Then
            Dim fDate1 As Date = CDate(GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Min(DateElementGYP)", "КодВидаДеятельности<>" & 13)))
            Dim fDate2 As Date = CDate(GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(DateElementGYP)", "КодВидаДеятельности<>" & 13)))
            CountW = DateDiff(DateInterval.WeekOfYear, fDate1, DateAdd(DateInterval.Day, 1, fDate2), FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)
        Else
            For C As Integer = 1 To fRUP.CountC
                For Each sym As CSymbol In RUP.GYP.SymbolsColl
                    If sym.Code = 13 Then Continue For
                    CountW += RUP.GYP.Course(C).nD_sym(RUP.GYP.Course(C).CWUsym(sym.Code)) / RUP.Norms.KCWUinW + RUP.GYP.Course(C).nW_sym(RUP.GYP.Course(C).CWUsym(sym.Code))
                Next
            Next
        End If
        ' Weeks become months by dividing by 4.354, then split into whole years and remaining
        ' months. For example, 100 weeks give about 22.97 months, so 1 year and about 10.97 months
        ' before storing. A stored month value of 12 or more is folded into one more year.
        fRUP.MyPlanRow.СрокОбучения = Int(CountW / 4.354 / 12)
        fRUP.MyPlanRow.СрокОбученияМесяцев = (CountW / 4.354) Mod 12
        If fRUP.MyPlanRow.СрокОбученияМесяцев >= 12 Then
            fRUP.MyPlanRow.СрокОбучения += 1
            fRUP.MyPlanRow.СрокОбученияМесяцев = 0
        End If
    End Sub

    ''' <summary>
    ''' Returns True as soon as any term of any course, course 0 included, reports a positive
    ''' CWUsymNPDByActivity for the code.
    ''' </summary>
    Public Function HasNPDByActivity(ByVal sym As Integer) As Boolean
        For Each ci As CCourse In Me.AllCourses
            For Each I As CImestr In ci.AllIMestrs
                If I.CWUsymNPDByActivity(sym) > 0 Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function

End Class
