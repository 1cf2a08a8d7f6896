Imports SOLBEFEN

Partial Public Class CPlanModule


#Region "Private Fields"

    ''' <summary>
    ''' Makes the ПланыНовыеЧасы control rows of one object match a code string. For each course and
    ''' semester it counts how often that semester's code character appears in value, by a rule
    ''' chosen from controlType. It then adds, updates, zeroes or clears rows to fit the count. All
    ''' changes go into RUP.PlanDS in place or through AddContrl, and nothing is returned.
    ''' </summary>
    Private Sub GetControlsUniFromString(ByVal vIDObject As Integer, ByVal controlType As Integer, ByVal value As String)
        ' Uppercasing lets suffix letters typed in lowercase still match the uppercase Cyrillic
        ' letters tested below.
        value = value.ToUpper

        For CC As Integer = 1 To Me.CountC
            For I As Integer = 1 To Me.CountI
                ' str is the code of the flat semester index; e.g. course 2, semester 1 with
                ' CountI = 2 gives index 3.
                Dim str As String = GetStrImestrNum((CC - 1) * Me.CountI + I)
                Dim CountW As Integer = 0
                Select Case controlType
                    ' Types 1, 2 and 5 count every occurrence of the character, whatever follows
                    ' it; e.g. value "1123" with str "1" gives 2.
                    Case 1, 2, 5
                        For j As Integer = 1 To value.Length
                            If value(j - 1) = str Then CountW += 1
                        Next
                    Case 4
                        'Get COUNT Контролей для данного инстр.(I) и Курса(C)
                        For j As Integer = 1 To value.Length
                            ' For type 4 the scan stops at the first character followed by Г, К, Р
                            ' or Э, and neither that character nor anything after it is counted;
                            ' e.g. "12Э3" gives 1 for str "1" but 0 for str "2".
                            If j < value.Length Then
                                Select Case value(j)
                                    Case "Г"c, "К"c, "Р"c, "Э"c
                                        Exit For
                                End Select
                            End If
                            If value(j - 1) = str Then CountW += 1
                        Next
                    Case 9
                        For j As Integer = 1 To value.Length
                            ' Type 9 counts only a code directly followed by Э; raising j by 2
                            ' makes the next check start three positions after the match.
                            If j < value.Length AndAlso value(j) = "Э" AndAlso value(j - 1) = str Then
                                CountW += 1
                                j += 2
                            End If
                        Next
                    ' Types 10, 6, 11 and 8 repeat the type 9 scan with the suffix letters Р, К, Г
                    ' and Ц respectively.
                    Case 10
                        For j As Integer = 1 To value.Length
                            If j < value.Length AndAlso value(j) = "Р" AndAlso value(j - 1) = str Then
                                CountW += 1
                                j += 2
                            End If
                        Next
                    Case 6
                        For j As Integer = 1 To value.Length
                            If j < value.Length AndAlso value(j) = "К" AndAlso value(j - 1) = str Then
                                CountW += 1
                                j += 2
                            End If
                        Next
                    Case 11
                        For j As Integer = 1 To value.Length
                            If j < value.Length AndAlso value(j) = "Г" AndAlso value(j - 1) = str Then
                                CountW += 1
                                j += 2
                            End If
                        Next
                    Case 8
                        For j As Integer = 1 To value.Length
                            If j < value.Length AndAlso value(j) = "Ц" AndAlso value(j - 1) = str Then
                                CountW += 1
                                j += 2
                            End If
                        Next
                End Select

                'i контролями 
                If CountW > 0 Then
                    'Create Need
                    If controlType = 4 Or controlType = 5 Then
                        'Exam und else
                        Dim needCountRows() As DataRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vIDObject & " and КодВидаРаботы=" & controlType & " and Курс=" & CC & " and Семестр=" & I & " and IsNull(Количество,0)>0")
                        ' Количество контролей строк в курсе
                        If needCountRows.Length < CountW Then
                            ' Types 4 and 5 keep one row per control with Количество 1, so the
                            ' number of rows with a positive Количество must equal CountW; e.g.
                            ' CountW 3 against 1 such row adds 2 rows.
                            For j As Integer = 1 To CountW - needCountRows.Length
                                Me.AddContrl(vIDObject, CC, I, 0, controlType, 1, False)
                            Next
                        ElseIf needCountRows.Length > CountW Then
                            For j As Integer = 1 To needCountRows.Length - CountW
                                ' The select is rerun on each pass because the row zeroed on the
                                ' previous pass no longer meets Количество>0, so index 0 is always
                                ' a still-active row; surplus rows are zeroed, not removed.
                                needCountRows = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vIDObject & " and КодВидаРаботы=" & controlType & " and Курс=" & CC & " and Семестр=" & I & " and IsNull(Количество,0)>0")
                                needCountRows(0)("Количество") = 0
                            Next
                        End If

                    Else
                        ' Other types keep a single row per semester whose Количество holds the
                        ' count itself, updated if the row exists and created otherwise.
                        Dim needCountRows() As DataRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vIDObject & " and КодВидаРаботы=" & controlType & " and Курс=" & CC & " and Семестр=" & I)
                        If needCountRows.Length > 0 Then
                            'update
                            needCountRows(0)("Количество") = CountW

                        Else
                            'create
                            Me.AddContrl(vIDObject, CC, I, 0, controlType, CountW, False)
                        End If
                    End If
                Else
                    'Delete not need
                    Dim needCountRows() As DataRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vIDObject & " and КодВидаРаботы=" & controlType & " and Курс=" & CC & " and Семестр=" & I)
                    ' With no occurrences only the first matching row is cleared to DBNull rather
                    ' than deleted, which also drops it from the Количество>0 filter used for
                    ' types 4 and 5.
                    If needCountRows.Length > 0 Then
                        'Update Контроли 
                        'delete
                        needCountRows(0)("Количество") = DBNull.Value
                    End If
                End If
            Next
        Next
    End Sub
#End Region

#Region "CWE"
    '''<summary>Количество Недель, Дней, Недель по нагрузке для Курса и Сем.</summary>
    ''' <param name="C">Курс---Если задано больше 0,то </param>
    ''' <param name="I">Семестр</param>
    ''' <param name="vTypePr"></param>
    ''' <param name="vIDProfil"></param>
    ''' <param name="WithoutHidePr">Include practice without display in CWE page</param>
    ''' <remarks></remarks>
    Public ReadOnly Property PlanCWE_Sum(ByVal C As Integer, ByVal I As Integer, Optional ByVal vTypePr As Integer = 0, Optional ByVal vIDProfil As Integer = 0, Optional ByVal WithoutHidePr As Boolean = False, Optional ByVal bForGIA As Boolean = False) As Integer
        Get
            ' Result is in days, six per week, for practice objects (and, in the cases below,
            ' control objects) placed in course C, semester I.
            Dim ResultW As Integer
            Dim nW As Integer = 0 'ПолныхНедель
            Dim nD As Integer = 0 'ОстатокДней
            ' A zero vIDProfil falls back to the plan's active ООП.
            Dim val As Integer = If(vIDProfil = 0, GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")), vIDProfil)
            Dim filterObject As String = ""
            If bForGIA = False Then
                ' Outside GIA mode practice objects are taken, and control objects join them when
                ' vTypePr is 15 or 16 and the matching RUP.DinIGA or RUP.GinIGA check is false;
                ' GIA mode takes control objects only.
                filterObject = "(ТипОбъекта=" & TypeObject.Practice & If((vTypePr = 15 AndAlso Not RUP.DinIGA(False)) OrElse (vTypePr = 16 AndAlso Not RUP.GinIGA(False)), " or ТипОбъекта=" & TypeObject.Control, "") & ")"
            Else
                filterObject = "ТипОбъекта=" & TypeObject.Control
            End If
            ' Rows must not be details, must belong to the chosen profile or to the plan's own ООП
            ' (a missing КодООП compares as 0), must not be dispersed practice, must have a name
            ' and, when WithoutHidePr is set, must not be hidden from the practice table.
            For Each rowO As dsSOLBEFEN.ПланыСтрокиRow In CType(RUP.PlanDS.ПланыСтроки.Select(filterObject & " and ВидОбъекта<>" & Row_Type.Details &
                                        If(vTypePr = 0, "", " and ВидПрактики=" & vTypePr) &
                                        " and (IsNull(КодООП,0) = " & CStr(val) & " or IsNull(КодООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ") and РассредПрактика=false and Дисциплина<>''" & (If(WithoutHidePr, " and Not HideInTabPract", ""))), dsSOLBEFEN.ПланыСтрокиRow())

                ' An object with a nesting level is looked up by Код in that level's module table;
                ' without a level rowM stays Nothing and the ПланыНовыеЧасы branch is used.
                Dim rowM As DataRow = If(IsDBNull(rowO("УровеньВложения")), Nothing, RUP.ModulPlan(CInt(rowO("УровеньВложения"))).Rows.Find(rowO("Код")))
                If rowM IsNot Nothing Then
                    ' Module figures count only when IsNotEmpty is True and СчитатьВПлане reads as
                    ' true; a found module row that fails this adds nothing and does not fall
                    ' through to ПланыНовыеЧасы.
                    If Not CBool(rowM("IsNotEmpty") = False Or Not GetValueIsDBNull(rowO("СчитатьВПлане"))) Then
                        nW += GetValueIsDBNull(rowM("Weeks" & CStr((C - 1) * Me.CountI + I)))
                        nD += GetValueIsDBNull(rowM("Days" & CStr((C - 1) * Me.CountI + I)))
                    End If
                ElseIf Not CBool(Not GetValueIsDBNull(rowO("СчитатьВПлане"))) Then
                    'проверяем были ли они ранее учтены в новых часах
                    Dim nCh() As dsSOLBEFEN.ПланыНовыеЧасыRow = CType(RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowO.Код & " and КодВидаРаботы=" & RegimeWork.planPrakt_Att & " and КодТипаЧасов=" & TypeHours.Budget & " and Курс=" & C & " and Семестр=" & I), dsSOLBEFEN.ПланыНовыеЧасыRow())
                    ' Only the first matching budget attestation row for this course and semester
                    ' is used.
                    If nCh.Length > 0 Then
                        nW += GetValueIsDBNull(nCh(0)("Недель"))
                        nD += GetValueIsDBNull(nCh(0)("Дней"))
                    End If
                End If

            Next

            ' Weeks are folded into days at six per week; e.g. 2 weeks and 3 days give 15.
            ResultW += nW * 6 + nD
            Return ResultW
        End Get
    End Property

    '''<summary>Количество Недель, Дней всего в курсах</summary>
    ''' <remarks></remarks>
    Public ReadOnly Property PlanCWE_FullSum(Optional ByVal vTypePr As Integer = 0, Optional ByVal WithDiff As Boolean = True, Optional ByVal vIDProfil As Integer = 0) As Integer
        Get
            ' Sums every course and semester in days. With WithDiff the differentiated part is
            ' added, from PlanCWE_Dif across all practice when vTypePr is 0 and from PlanCWE_Diff
            ' for that type otherwise.
            Dim ResultW As Integer = 0
            For CC As Integer = 1 To Me.CountC
                For I As Integer = 1 To Me.CountI
                    ResultW += PlanCWE_Sum(CC, I, vTypePr, vIDProfil, False, False)
                    If WithDiff Then
                        ResultW += If(vTypePr = 0, PlanCWE_Dif(CC, I, vIDProfil, False), PlanCWE_Diff(vTypePr, CC, I, 0, vIDProfil, False))
                    End If
                Next
            Next
            Return ResultW
        End Get
    End Property

    Public ReadOnly Property PlanWeeks_Sum(Optional ByVal C As Integer = 0, Optional ByVal I As Integer = 0, Optional ByVal vTypePr As Integer = 0, Optional ByVal WithDiff As Boolean = True, Optional ByVal WithoutHidePr As Boolean = False) As Integer
        Get
            Dim ResultW As Integer = 0
            If C = 0 AndAlso I = 0 Then
                ' все курсы и все семестры
                For CC As Integer = 1 To Me.CountC
                    For ID As Integer = 1 To Me.CountI
                        ResultW += PlanCWE_Sum(CC, ID, vTypePr, 0, WithoutHidePr, False)
                        If WithDiff Then
                            ResultW += If(vTypePr = 0, PlanCWE_Dif(CC, ID, 0, WithoutHidePr), PlanCWE_Diff(vTypePr, CC, ID, 0, 0, WithoutHidePr))
                        End If
                    Next
                Next

            ElseIf I = 0 Then
                ' во всех семестрах выбранного курса
                For ID As Integer = 1 To Me.CountI
                    ResultW += PlanCWE_Sum(C, ID, vTypePr, 0, WithoutHidePr, False)
                    If WithDiff Then
                        ResultW += If(vTypePr = 0, PlanCWE_Dif(C, ID, 0, WithoutHidePr), PlanCWE_Diff(vTypePr, C, ID, 0, 0, WithoutHidePr))
                    End If
                Next
            Else
                ResultW = PlanCWE_Sum(C, I, vTypePr, 0, WithoutHidePr, False)
                If WithDiff Then
                    ResultW += If(vTypePr = 0, PlanCWE_Dif(C, I, 0, WithoutHidePr), PlanCWE_Diff(vTypePr, C, I, 0, 0, WithoutHidePr))
                End If
            End If
            ' Integer division keeps whole weeks only, and PlanDays_Sum returns the remainder of
            ' the same total; e.g. 27 days give 4 here and 3 there.
            Return ResultW \ 6
        End Get
    End Property

    Public ReadOnly Property PlanDays_Sum(Optional ByVal C As Integer = 0, Optional ByVal I As Integer = 0, Optional ByVal vTypePr As Integer = 0, Optional ByVal WithDiff As Boolean = True, Optional ByVal WithoutHidePr As Boolean = False) As Integer
        Get
            Dim ResultW As Integer = 0
            If C = 0 AndAlso I = 0 Then
                ' все курсы и все семестры
                For CC As Integer = 1 To Me.CountC
                    For ID As Integer = 1 To Me.CountI
                        ResultW += PlanCWE_Sum(CC, ID, vTypePr, 0, WithoutHidePr, False)
                        If WithDiff Then
                            ResultW += If(vTypePr = 0, PlanCWE_Dif(CC, ID, 0, WithoutHidePr), PlanCWE_Diff(vTypePr, CC, ID, 0, 0, WithoutHidePr))
                        End If
                    Next
                Next
            ElseIf I = 0 Then
                ' во всех семестрах выбранного курса
                For ID As Integer = 1 To Me.CountI
                    ResultW += PlanCWE_Sum(C, ID, vTypePr, 0, WithoutHidePr, False)
                    If WithDiff Then
                        ResultW += If(vTypePr = 0, PlanCWE_Dif(C, ID, 0, WithoutHidePr), PlanCWE_Diff(vTypePr, C, ID, 0, 0, WithoutHidePr))
                    End If
                Next
            Else
                ResultW = PlanCWE_Sum(C, I, vTypePr, 0, WithoutHidePr, False)
                If WithDiff Then
                    ResultW += If(vTypePr = 0, PlanCWE_Dif(C, I, 0, WithoutHidePr), PlanCWE_Diff(vTypePr, C, I, 0, 0, WithoutHidePr))
                End If
            End If

            ' This is the remainder of the total that PlanWeeks_Sum divides, so for a non-negative
            ' total it lies from 0 to 5.
            Return ResultW Mod 6
        End Get
    End Property

    Public ReadOnly Property PlanWeeks_Cons(Optional ByVal C As Integer = 0, Optional ByVal I As Integer = 0, Optional ByVal vTypePr As Integer = 0) As Integer
        Get
            ' Same split as PlanWeeks_Sum, but over PlanCWE_Sum alone: no differentiated part, and
            ' hidden practice is always included.
            Dim ResultW As Integer = 0
            If C = 0 AndAlso I = 0 Then
                ' все курсы и все семестры
                For CC As Integer = 1 To Me.CountC
                    For ID As Integer = 1 To Me.CountI
                        ResultW += PlanCWE_Sum(CC, ID, vTypePr, 0, False, False)
                    Next
                Next
            ElseIf I = 0 Then
                ' во всех семестрах выбранного курса
                For ID As Integer = 1 To Me.CountI
                    ResultW += PlanCWE_Sum(C, ID, vTypePr, 0, False, False)
                Next
            Else
                ResultW = PlanCWE_Sum(C, I, vTypePr, 0, False, False)
            End If

            ' Whole weeks only; PlanDays_Cons returns the leftover days of the same total.
            Return ResultW \ 6
        End Get
    End Property

    Public ReadOnly Property PlanDays_Cons(Optional ByVal C As Integer = 0, Optional ByVal I As Integer = 0, Optional ByVal vTypePr As Integer = 0) As Integer
        Get
            Dim ResultW As Integer = 0
            If C = 0 AndAlso I = 0 Then
                ' все курсы и все семестры
                For CC As Integer = 1 To Me.CountC
                    For ID As Integer = 1 To Me.CountI
                        ResultW += PlanCWE_Sum(CC, ID, vTypePr, 0, False, False)
                    Next
                Next
            ElseIf I = 0 Then
                ' во всех семестрах выбранного курса
                For ID As Integer = 1 To Me.CountI
                    ResultW += PlanCWE_Sum(C, ID, vTypePr, 0, False, False)
                Next
            Else
                ResultW = PlanCWE_Sum(C, I, vTypePr, 0, False, False)
            End If

            ' Leftover days after whole weeks, paired with PlanWeeks_Cons.
            Return ResultW Mod 6
        End Get
    End Property

    '''<summary>Количество Недель, Дней, Недель по нагрузке для Курса и Сем по Объетам</summary>
    ''' <param name="code">Тип практики/графика/итоговой аттестации</param>
    ''' <param name="C"></param>
    ''' <param name="I"></param>
    ''' <remarks>НЕТ В UpdatePracticeHours</remarks>
    Public ReadOnly Property PlanCWE_Diff(ByVal code As Integer, ByVal C As Integer, ByVal I As Integer, Optional ByVal S As Integer = 0, Optional ByVal vIDProfil As Integer = 0, Optional ByVal WithoutHidePr As Boolean = False) As Integer
        Get
            Dim ResultW As Integer
            ' For FactorLevel.Acad no days are reported.
            If S = FactorLevel.Acad Then
                ResultW = 0
            Else
                Dim nH As Decimal = 0
                Dim IsZet As Boolean = True

                Dim par_name_zet As String = "ZET"

                ' A single practice row with СчитатьБезЗЕТ set switches the whole sum to hours for
                ' every practice type, not only for that row's type.
                If RUP.IsWithoutZE OrElse RUP.PlanDS.ПланыСтроки.Select("ВидПрактики is not null AND ISNULL(СчитатьБезЗЕТ, 0) = 1").Length > 0 Then
                    ' выключено использование ЗЕТ для всех строк планов
                    IsZet = False
                    par_name_zet = "ЧасовИтого"
                End If

                ' e.g. C = 2, I = 1, CountI = 2 gives "Sum(ZET3)".
                Dim s_filter As String = "Sum(" & par_name_zet & ((C - 1) * Me.CountI + I).ToString & ")"

                If S > 0 Then
                    ' выбран один из периодов обучения - переопределсяем команду отбора
                    IsZet = False
                    ' A chosen period S switches to hours per period, indexed with CountS instead
                    ' of CountI.
                    s_filter = "Sum(ЧасовИтого_S" & ((C - 1) * Me.CountS + S).ToString & ")"
                End If

                For lvl As Integer = 1 To RUP.CountLevel
                    ' Each nesting level table is summed separately; Compute gives DBNull when no
                    ' row matches, and GetValueIsDBNull is applied to that result before adding.
                    nH += GetValueIsDBNull(Me(lvl).Compute(s_filter, "IsSelect=True And TypePr=" & code.ToString & " And IsDiff=True And " & RUP.DefFilterOOPCode("IDProfil", vIDProfil) & If(WithoutHidePr, " And Not HideInTabPract", "")))
                Next

                If IsZet Then
                    ' ZET become days at four per unit, e.g. 1.5 ZET give 6 days; hours go through
                    ' GetDaysByHours.
                    ResultW = Me.GetDaysByZE(nH, 0)
                Else
                    ResultW = Me.GetDaysByHours(nH, 0)
                End If

            End If
            Return ResultW
        End Get
    End Property

    '''<summary>Количество Недель, Дней, Недель по нагрузке всего в курсах по Объевам</summary>
    ''' <remarks></remarks>
    Public ReadOnly Property PlanCWE_Dif(ByVal C As Integer, ByVal I As Integer, Optional ByVal vIDProfil As Integer = 0, Optional ByVal WithoutHidePr As Boolean = False) As Integer
        Get
            ' Same conversion as PlanCWE_Diff, but it selects every differentiated practice object
            ' by TypeObject rather than one practice type, with no period or level override.
            Dim ResultW As Integer
            Dim IsZet As Boolean = True

            Dim par_name_zet As String = "ZET"
            If RUP.IsWithoutZE OrElse RUP.PlanDS.ПланыСтроки.Select("ВидПрактики is not null AND ISNULL(СчитатьБезЗЕТ, 0) = 1").Length > 0 Then
                ' выключено использование ЗЕТ для всех строк планов
                IsZet = False
                par_name_zet = "ЧасовИтого"
            End If

            Dim nH As Decimal = 0
            For lvl As Integer = 1 To RUP.CountLevel
                nH += GetValueIsDBNull(Me(lvl).Compute("Sum(" & par_name_zet & ((C - 1) * Me.CountI + I).ToString & ")", "IsSelect=true and TypeObject=" & TypeObject.Practice & " and IsDiff=true AND " & RUP.DefFilterOOPCode("IDProfil", vIDProfil) & If(WithoutHidePr, " and Not HideInTabPract", "")))
            Next
            If IsZet Then
                ResultW = GetDaysByZE(nH, 0)
            Else
                ResultW = GetDaysByHours(nH, 0)
            End If
            Return ResultW
        End Get
    End Property


#Region "Функции связываемые с ресурсом"

    Public ReadOnly Property PlanLen_Sum(Optional ByVal C As Integer = 0, Optional ByVal I As Integer = 0, Optional ByVal vTypePr As Integer = 0, Optional ByVal WithDiff As Boolean = True) As String
        Get
            ' Weeks and leftover days come from the same day total, giving text such as "4 1/2"
            ' for 27 days.
            Dim W As Integer = Me.PlanWeeks_Sum(C, I, vTypePr, WithDiff, False)
            Dim d As Integer = Me.PlanDays_Sum(C, I, vTypePr, WithDiff, False)
            If d > 6 Then
                W += d \ 6
                d = d - (d \ 6 * 6)
            End If
            Return GetLenWeek(W, d)
        End Get
    End Property

    Public ReadOnly Property PlanDaysDiff_Sum(Optional ByVal vTypePr As Integer = 0, Optional ByVal vIDProfil As Integer = 0) As Integer
        Get
            ' Differentiated practice summed over the whole plan, kept in days rather than weeks.
            Dim W As Integer = 0
            For CC As Integer = 1 To Me.CountC
                For I As Integer = 1 To Me.CountI
                    W += If(vTypePr = 0, PlanCWE_Dif(CC, I, vIDProfil, False), PlanCWE_Diff(vTypePr, CC, I, 0, vIDProfil, False))
                Next
            Next
            Return W
        End Get
    End Property

    Public ReadOnly Property PlanLenDiff_Sum(Optional ByVal C As Integer = 0, Optional ByVal I As Integer = 0, Optional ByVal vTypePr As Integer = 0) As String
        Get
            Dim W As Integer = 0
            ' C = 0 with I = 0 sums the whole plan, and I = 0 alone sums every semester of course
            ' C; any other pair reads one semester.
            Dim d As Integer = 0
            If C = 0 AndAlso I = 0 Then
                d = PlanDaysDiff_Sum(vTypePr, 0)
            Else
                For ID As Integer = If(I = 0, 1, I) To If(I = 0, Me.CountI, I)
                    d += If(vTypePr = 0, PlanCWE_Dif(C, ID, 0, False), PlanCWE_Diff(vTypePr, C, ID, 0, 0, False))
                Next
            End If
            ' Carries whole weeks out of the day count; e.g. 14 days become W = 2 and d = 2,
            ' rendered "2 1/3".
            If d >= 6 Then
                W += d \ 6
                d = d - (d \ 6 * 6)
            End If
            Return GetLenWeek(W, d)
        End Get
    End Property

    ''' <summary>Вычисляет строковую продолжительность(нед) для входного кол-ва недель и дней</summary>
    Public Function GetLenWeek(ByVal w As Integer, ByVal d As Integer) As String
        ' Day counts 1 to 5 map to sixths of a six-day week; 0 or any other value yields no
        ' fraction text.
        Dim D_S As String = ""
        Select Case d
            Case 1 : D_S = "1/6"
            Case 2 : D_S = "1/3"
            Case 3 : D_S = "1/2"
            Case 4 : D_S = "2/3"
            Case 5 : D_S = "5/6"
        End Select

        ' Output is the week number, the fraction, or both joined by a space: (2, 3) gives "2
        ' 1/2", (0, 2) gives "1/3", and (0, 0) gives an empty string.
        If w > 0 OrElse d > 0 Then
            Dim get_result As String = (If(w > 0, w.ToString, "")) &
                                       (If(D_S <> "", ((If(w > 0, " ", "")) & D_S), ""))
            Return get_result
        Else
            Return ""
        End If

    End Function
    Public Function GetLenWeekByHours(ByVal h As Decimal, Optional ByVal hInDay As Integer = 0) As String
        ' Hours are rounded to days first; e.g. 81 hours at 9 per day become 9 days and "1 1/2".
        Return GetLenWeekByDays(GetDaysByHours(h, hInDay))
    End Function

    Public Function GetDaysByZE(ByVal ze As Decimal, Optional ByVal zeInDay As Single = 0) As Integer
        ' A missing rate defaults to a quarter unit per day, i.e. four days per ZET.
        If zeInDay = 0 Then zeInDay = 0.25
        If zeInDay = 0 Then Return 0

        ' CInt rounds to the nearest integer with halves to even; e.g. 0.375 ZET gives 1.5,
        ' rounded to 2 days.
        Return CInt(ze / zeInDay)
    End Function

    Public Function GetDaysByHours(ByVal h As Decimal, Optional ByVal hInDay As Integer = 0) As Integer
        ' The default rate is 6 hours per day when RUP.EduSPO_NPO is true and 9 otherwise.
        If hInDay = 0 Then hInDay = If(RUP.EduSPO_NPO, 6, 9)
        If hInDay = 0 Then Return 0

        ' e.g. 40 hours at 9 per day give 4.44, rounded to 4; 31.5 hours give 3.5, rounded half to
        ' even to 4.
        Return CInt(h / hInDay)
    End Function

    Public Function GetLenWeekByDays(ByVal d As Integer) As String
        Dim W As Integer = 0
        ' неделя кратно 6 дней
        If d >= 6 Then
            W += d \ 6
            d = d - (d \ 6 * 6)
        End If

        Return GetLenWeek(W, d)
    End Function
    ''' <summary>Количество практики по Курсу и Семестру (C = 0 и I = 0 для для всего ООО).</summary>
    ''' <param name="code"></param>
    ''' <param name="isDiff">- 0/+ можно и меньше 0 Все.</param>
    ''' <param name="C"></param>
    ''' <param name="I"></param>
    ''' <remarks></remarks>
    Public ReadOnly Property PracticeHours(ByVal code As Integer, ByVal isDiff As Integer, Optional ByVal C As Integer = 0, Optional ByVal I As Integer = 0, Optional ByVal vIDProfil As Integer = 0) As Decimal
        Get
            If C = 0 AndAlso I = 0 Then
                Dim H As Decimal = 0
                For CC As Integer = 1 To Me.CountC
                    For II As Integer = 1 To Me.CountI
                        H += Me.PracticeHoursBase(code, isDiff, CC, II, vIDProfil, False)
                    Next
                Next
                Return H
            Else
                Return Me.PracticeHoursBase(code, isDiff, C, I, vIDProfil, False)
            End If
        End Get
    End Property

    Private ReadOnly Property PracticeHoursBase(ByVal code As Integer, ByVal isDiff As Integer, ByVal C As Integer, ByVal I As Integer, Optional ByVal vIDProfil As Integer = 0, Optional ByVal WithoutHidePr As Boolean = False) As Decimal
        Get
            Dim H As Decimal = 0
            ' Always sums hours from ЧасовИтого, never ZET, so no days conversion applies.
            Dim s As String = "Sum(ЧасовИтого" & ((C - 1) * Me.CountI + I).ToString & ")"
            Dim sDiff As String = ""
            ' isDiff below 0 keeps non-differentiated rows, above 0 keeps differentiated ones, and
            ' 0 leaves IsDiff unfiltered.
            If isDiff < 0 Then
                sDiff = " and IsDiff=false"
            ElseIf isDiff > 0 Then
                sDiff = " and IsDiff=true"
            End If
            For lvl As Integer = 1 To RUP.CountLevel
                ' Each nesting level is summed separately with the same filter, and an unmatched
                ' level contributes nothing after GetValueIsDBNull.
                Dim v As Object = Me(lvl).Compute(s, "IsSelect=true and TypePr=" & code.ToString & sDiff & " AND " & RUP.DefFilterOOPCode("IDProfil", vIDProfil) & If(WithoutHidePr, " and Not HideInTabPract", ""))
                H += GetValueIsDBNull(v)
            Next
            Return H
        End Get
    End Property
#End Region

#End Region

#Region "AUD MIN/MAX"
    Public Function AUD_MIN(ByVal vTypeBlock As Integer) As Decimal
        ' AUD_MIN and AUD_MAX differ only in reading the АудМин or АудМакс column.
        Return GetAUD(vTypeBlock, True)
    End Function
    Public Function AUD_MAX(ByVal vTypeBlock As Integer) As Decimal
        Return GetAUD(vTypeBlock, False)
    End Function

    Private Function GetAUD(ByVal vTypeBlock As Integer, ByVal is_min As Boolean) As Decimal
        ' Codes other than 11 and 12 leave the result at 0.
        GetAUD = 0
        Dim stolb_name As String = If(is_min, "АудМин", "АудМакс")
        Select Case vTypeBlock
            Case 11
                ' Code 11 sums the current plan's basic-block cycles excluding Факультативы, while
                ' code 12 includes them; when RUP.EduSPO_NPO is true only cycles without a parent
                ' are summed.
                GetAUD = GetValueIsDBNull(RUP.PlanDS.ПланыЦиклы.Compute("Sum(" & stolb_name & ")", "КодПлана=" & RUP.MyPlanRow.Код & " and ТипБлока=" & TypeBlock.Basic & " and Факультативы=false" & If(RUP.EduSPO_NPO, " AND КодРодителя is null", "")))
            Case 12
                GetAUD = GetValueIsDBNull(RUP.PlanDS.ПланыЦиклы.Compute("Sum(" & stolb_name & ")", "КодПлана=" & RUP.MyPlanRow.Код & " and ТипБлока=" & TypeBlock.Basic & If(RUP.EduSPO_NPO, " AND КодРодителя is null", "")))
        End Select
    End Function
#End Region

End Class
