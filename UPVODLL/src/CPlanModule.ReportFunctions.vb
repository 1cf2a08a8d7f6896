' Computes hour totals for curriculum-plan reports by building DataTable.Compute filter strings
' and summing columns. The sums run either over the level tables Me(1) to Me(RUP.CountLevel) or
' over the RUP.PlanDS.ПланыНовыеЧасы hour-assignment table. FieldBlockItog walks the ПланыЦиклы
' block tree recursively, and the HoursSPO functions all funnel into HoursItogoSPOByQuery, which
' picks the summed column from opt. HoursItog, HoursAud, HoursVZ, ZET and ET share one
' course/semester/session filter pattern. HInW54_C averages over semesters the weekly load that
' HInW54_I derives from the RUP.GYP calendar for each semester.
Imports UPV.AddD329
Imports MySpecialFld = SOLBEFEN.Staff.Document.Fields.Special
Imports SOLBEFEN
Imports System.Windows.Forms
Imports System.Drawing
Imports DevExpress.Spreadsheet
Imports MathFunc = DRANOLOR.BaseFunc.MathFunc
Partial Public Class CPlanModule

#Region "Функции для отчетов по УП"
    ''' <summary>
    ''' Sums FieldName for the block vIDBlock over every level table, then adds the same sum for
    ''' each child block found through the FK_ПланыЦиклов_ПланыЦиклов relation, so a block's total
    ''' includes its whole subtree.
    ''' </summary>
    Public Function FieldBlockItog(FieldName As String, vIDBlock As Long) As Decimal
        Dim Result As Decimal = 0
        Dim strFilter As String = ""
        Try
            ' Excludes discipline groups and TypeObject 1. The two Var fields are the only ones
            ' that pass True as the second argument of GetSPO3pFilter.
            strFilter = " and TypeObject<>" & TypeObject.Группа_дисциплин & " and TypeObject<>" & 1 & GetSPO3pFilter(False, (FieldName = "VarAudVar") OrElse (FieldName = "VarMaxVar"))
            For i As Integer = 1 To RUP.CountLevel
                ' Levels whose table lacks the FieldName column are skipped rather than failing
                ' Compute. Only rows whose IDProfil (null read as 0) equals either the active OOP
                ' code or the plan's OOP code are counted.
                If Me(i).Columns(FieldName) IsNot Nothing Then Result += GetValueIsDBNull(Me(i).Compute("Sum(" + FieldName + ")", "IsSelect=true and IDPart=" & vIDBlock & strFilter & " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")"))
            Next i

        Catch exp As Exception
            ' A failure on any level discards the sums already collected from earlier levels, but
            ' the child-block recursion below still runs and adds to the 0.
            Result = 0
        End Try
        ' Find's result is used directly, so vIDBlock must exist as a key in ПланыЦиклы.
        Dim dr() As DataRow = RUP.PlanDS.ПланыЦиклы.Rows.Find(vIDBlock).GetChildRows("FK_ПланыЦиклов_ПланыЦиклов")
        For Each dr1 As DataRow In dr
            If RUP.EduSPO3p OrElse RUP.EduSPO3pp Then
                ' For SPO 3+ and 3++ plans, child blocks of type ГИА and their subtrees are left
                ' out of the total.
                If dr1("ТипОбъекта") <> TypeObject.ГИА Then Result += FieldBlockItog(FieldName, CLng(dr1("Код")))
            Else
                Result += FieldBlockItog(FieldName, CLng(dr1("Код")))
            End If

        Next
        Return Result
    End Function

    ''' <summary>
    ''' Возвращает часы практик
    ''' </summary>
    ''' <param name="withOO">Часы с учетом профилей по ООП</param>
    ''' <param name="opt">Тип часов 0-Итого часы 1-нагрузка 2-план часы</param>
    ''' <returns>Часы практик</returns>
    ''' <remarks></remarks>
    Public Function HoursSPODisc(withOO As Boolean, opt As Integer) As Decimal
        ' With withOO True no block filter is added, so the sum covers disciplines and course
        ' projects in every block.
        Dim query As String = ""
        If Not withOO Then
            query = FilterPP("IDBlock")
            ' FilterPP may return an empty string; the AND is appended only when there is
            ' something to join.
            If query <> "" Then query += " AND "
        End If
        query += " (TypeObject=" & TypeObject.Дисциплина & " OR TypeObject=" & TypeObject.Курсовой_проект & ")"
        Return HoursItogoSPOByQuery(query, opt)
    End Function

    Public Function HoursSPOPract(opt As Integer) As Decimal
        Dim query As String = FilterPP("IDBlock")
        If query <> "" Then query += " AND "
        query += " TypeObject=" & TypeObject.Практика
        Return HoursItogoSPOByQuery(query, opt)
    End Function

    Public Function HoursSPOGIA(opt As Integer) As Decimal
        Dim query As String = FilterPP("IDBlock")
        If query <> "" Then query += " AND "
        query += " TypeObject=" & TypeObject.ГИА
        Return HoursItogoSPOByQuery(query, opt)
    End Function

    Public Function HoursSPO_SO(opt As Integer) As Decimal
        Dim query As String = FilterPP("IDBlock")
        If query <> "" Then query += " AND "
        ' When FilterPP is empty the query begins without a leading space, which is harmless
        ' because HoursItogoSPOByQuery wraps it in parentheses.
        query += "TypeObject<>" & TypeObject.Группа_дисциплин & " and TypeObject<>" & 1
        Return HoursItogoSPOByQuery(query, opt)

    End Function


    Public Function HoursSPO_OO(opt As Integer) As Decimal
        ' Uses the filter from RUP.ModulPlan rather than this instance, and applies no FilterPP
        ' block restriction.
        Dim query As String = "TypeObject<>" & TypeObject.Группа_дисциплин & " and TypeObject<>" & 1 & RUP.ModulPlan.GetSPO3pFilter(False, False)
        Return HoursItogoSPOByQuery(query, opt)
    End Function

    ''' <summary>
    ''' Shared back end of the HoursSPO functions: maps opt to a column and sums it over all levels
    ''' for selected, non-elective rows of the default profile (ProfilID 0), restricted further by
    ''' query.
    ''' </summary>
    Private Function HoursItogoSPOByQuery(query As String, opt As Integer) As Decimal

        Dim Result As Decimal = 0
        ' Parenthesising keeps the OR terms inside the caller's query from escaping the AND
        ' conditions added below.
        If query <> "" Then query = " AND (" + query + ")"
        Dim strFldName = ""
        If opt = 0 Then
            strFldName = "HoursItogo"

        ElseIf opt = 1 Then
            strFldName = "VarMaxBase"

        ElseIf opt = 2 Then
            strFldName = "HPlanItogo"

        End If

        ' Any opt other than 0, 1 or 2 returns 0 without querying.
        If strFldName = "" Then
            Return 0
        End If
        Try
            For i As Integer = 1 To RUP.CountLevel
                Result += GetValueIsDBNull(Me(i).Compute("Sum(" + strFldName + ")", "IsSelect=true AND ISNULL(Elective, 0) = 0 " & query & " AND " + RUP.DefFilterOOPCode("IDProfil", 0)))
            Next i

        Catch exp As Exception
            ' One failing level resets the whole result to 0, not just that level's part.
            Result = 0
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Возвращает часы Итого по заданию часов по объекту и курсу (для дисциплин семестр не задан)
    ''' </summary>
    ''' <param name="vIDObject">Код дисциплины</param>
    ''' <param name="C">Курс</param>
    ''' <returns>Часы Итого (код вида зан = 1000, код типаа часов=1)</returns>
    ''' <remarks></remarks>
    Public Function HoursItog(ByVal vIDObject As Long,
                              ByVal C As Integer,
                              Optional ByVal Im As Integer = 0,
                              Optional ByVal Ses As Integer = 0) As Decimal
        ' Rows with non-positive Количество are ignored. If Compute fails, the exception is
        ' swallowed and 0 is returned.
        Dim Result As Decimal = 0
        Dim whereAdd As String = ""
        Try
            ' Im takes precedence over Ses. Example: C=2, Im=3 gives rows of course 2, semester 3,
            ' session 0. C=2, Ses=1 gives course 2, session 1, any semester. With neither, all
            ' session-0 rows of the course are summed whatever their semester.
            If Im > 0 Then
                whereAdd = " and IsNull(Курс,0)=" + C.ToString + " and IsNull(Семестр,0)=" + Im.ToString & " and IsNull(Сессия,0)=0"
            ElseIf Ses > 0 Then
                whereAdd = " and IsNull(Курс,0)=" + C.ToString + " and IsNull(Сессия,0)=" + Ses.ToString
            Else
                whereAdd = " and IsNull(Курс,0)=" + C.ToString + " and IsNull(Сессия,0)=0"
            End If

            Result = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & vIDObject & " and КодВидаРаботы=" & 1000 & " and КодТипаЧасов=" & 1 & whereAdd + " and IsNull(Количество,0)>0"))

        Catch exp As Exception

        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Возвращает часы аудиторных занятий по заданию часов по объекту и курсу (для дисциплин семестр не задан)
    ''' </summary>
    ''' <param name="vIDObject">Код дисциплины</param>
    ''' <param name="C">Курс</param>
    ''' <returns>Часы аудиторных занятий (признак IsAud номенклатуры вида занятий SELECT * FROM [QUERY_NOMENCL_TYPE_OBJECT_ITOG] where TypeObject=1))</returns>
    ''' <remarks></remarks>
    Public Function HoursAud(ByVal vIDObject As Long,
                             ByVal C As Integer,
                             Optional ByVal Im As Integer = 0,
                             Optional ByVal Ses As Integer = 0) As Decimal
        Dim Result As Decimal = 0
        Dim whereAdd As String = ""

        Try
            ' Builds an OR list from every work kind flagged IsAud. For IDs 101 and 102 it yields
            ' " and (КодВидаРаботы=101 or КодВидаРаботы=102)".
            For Each vz As cVidZan In RUP.Plan.CollVZ
                If vz.IsAud Then
                    whereAdd = whereAdd & If(whereAdd = "", " and (", " or ") & "КодВидаРаботы=" & vz.ID
                End If
            Next
            ' If no kind is flagged IsAud, no work-kind condition is added at all, and the sum
            ' covers every kind with hour type 1.
            whereAdd += If(whereAdd = "", "", ")")
            If Im > 0 Then
                whereAdd += " and IsNull(Курс,0)=" + C.ToString + " and IsNull(Семестр,0)=" + Im.ToString & " and IsNull(Сессия,0)=0"
            ElseIf Ses > 0 Then
                whereAdd += " and IsNull(Курс,0)=" + C.ToString + " and IsNull(Сессия,0)=" + Ses.ToString
            Else
                whereAdd += " and IsNull(Курс,0)=" + C.ToString + " and IsNull(Сессия,0)=0"
            End If

            Result = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & vIDObject & " and КодТипаЧасов=" & 1 & whereAdd + " and IsNull(Количество,0)>0"))

        Catch exp As Exception

        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Возвращает часы по заданию часов в разрезе видов занятий по объекту и курсу (для дисциплин семестр не задан)
    ''' </summary>
    ''' <param name="vIDObject">Код дисциплины</param>
    ''' <param name="vID_VZ">Код вида занятий</param>
    ''' <param name="vHoursForm">Форма контроля(номенклатурная таблица "Типы часов", указан код)</param>
    ''' <param name="C">Курс</param>
    ''' <returns>Часы по заданию часов по объекту в разрезе курса и заданному коду вида занятия</returns>
    ''' <remarks></remarks>
    Public Function HoursVZ(ByVal vIDObject As Long,
                            ByVal vID_VZ As Integer,
                            ByVal vHoursForm As Integer,
                            ByVal C As Integer,
                            Optional ByVal Im As Integer = 0,
                            Optional ByVal Ses As Integer = 0) As Decimal
        Dim Result As Decimal = 0
        Dim whereAdd As String = ""

        Try
            If Im > 0 Then
                whereAdd = " and IsNull(Курс,0)=" + C.ToString + " and IsNull(Семестр,0)=" + Im.ToString & " and IsNull(Сессия,0)=0"
            ElseIf Ses > 0 Then
                whereAdd = " and IsNull(Курс,0)=" + C.ToString + " and IsNull(Сессия,0)=" + Ses.ToString
            Else
                ' The default branch depends on CountS. With CountS=0, rows with any positive
                ' semester are summed. Otherwise only rows with no semester and a positive session
                ' are summed.
                whereAdd = " and IsNull(Курс,0)=" + C.ToString + If(CountS = 0, " and IsNull(Семестр,0)>0", " and IsNull(Семестр,0)=0 and IsNull(Сессия,0)>0")
            End If

            ' vHoursForm selects the hour type, so unlike HoursItog and HoursAud this sum is not
            ' fixed to hour type 1.
            Result = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & vIDObject & " and КодВидаРаботы=" & vID_VZ & " and КодТипаЧасов=" & vHoursForm & whereAdd + " and IsNull(Количество,0)>0"))

        Catch exp As Exception

        End Try
        Return Result
    End Function


    Public Function ZET(ByVal vIDObject As Long,
                        ByVal C As Integer,
                        Optional ByVal Im As Integer = 0,
                        Optional ByVal Ses As Integer = 0) As Decimal
        Dim Result As Decimal = 0
        Dim whereAdd As String = ""

        Try
            If Im > 0 Then
                whereAdd = " and IsNull(Курс,0)=" + C.ToString + " and IsNull(Семестр,0)=" + Im.ToString & " and IsNull(Сессия,0)=0"
            ElseIf Ses > 0 Then
                whereAdd = " and IsNull(Курс,0)=" + C.ToString + " and IsNull(Сессия,0)=" + Ses.ToString
            Else
                whereAdd = " and IsNull(Курс,0)=" + C.ToString + " and IsNull(Сессия,0)=0"
            End If

            ' Same course/semester/session filter as HoursItog, but over work kind 50.
            Result = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & vIDObject & " and КодВидаРаботы=" & 50 & " and КодТипаЧасов=" & 1 & whereAdd + " and IsNull(Количество,0)>0"))

        Catch exp As Exception

        End Try
        Return Result
    End Function

    Public Function ET(ByVal vIDObject As Long,
                        ByVal C As Integer,
                        Optional ByVal Im As Integer = 0) As Decimal

        Dim Result As Decimal = 0
        Dim whereAdd As String = ""
        Try
            ' Has no session parameter: without Im, all session-0 rows of the course are summed.
            If Im > 0 Then
                whereAdd = " and IsNull(Курс,0)=" + C.ToString + " and IsNull(Семестр,0)=" + Im.ToString & " and IsNull(Сессия,0)=0"
            Else
                whereAdd = " and IsNull(Курс,0)=" + C.ToString + " and IsNull(Сессия,0)=0"
            End If

            Result = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & vIDObject & " and КодВидаРаботы=90 and КодТипаЧасов=" & 1 & whereAdd + " and IsNull(Количество,0)>0"))

        Catch exp As Exception

        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Реализует формулу возвращения часов в неделю по видам занятий (КП, Сессия)
    ''' </summary>
    ''' <param name="C">Курс</param>
    ''' <param name="ProfilID">Код профиля(0 для дисциплин и практик)</param>
    ''' <returns>Часы</returns>
    ''' <remarks></remarks>
    Public Function HInW54_C(ByVal C As Integer, Optional ByVal ProfilID As Integer = 0) As Decimal
        ' CountI must be positive, since the Decimal division below would otherwise fail.
        Dim Result As Decimal = 0
        ' Any -1 returned by HInW54_I is returned as is, without averaging.
        For iCount As Integer = 1 To CountI
            Dim hSem As Decimal = HInW54_I(C, iCount, ProfilID, 0, "")
            If hSem = -1 Then Return -1
            Result += hSem
        Next iCount
        ' Averages the semester values and rounds up to 0.01 for NPO plans, 0.1 otherwise.
        ' Example: 10.04 and 10.05 with CountI=2 sum to 20.09, giving 10.05 (NPO) or 10.1.
        If fRUP.EduSPO_NPO Then
            Return Math.Ceiling(Result * 100 / CountI) / 100
        Else
            Return Math.Ceiling(Result * 10 / CountI) / 10
        End If
    End Function

    ''' <summary>
    ''' Возвращает число часов за семестр по видам занятий, сюда включаются другие виды работ и контроль 
    ''' </summary>
    ''' <param name="C">Номер курса</param>
    ''' <param name="I">Номер семестра</param>
    ''' <param name="ProfilID">Код профиля</param>
    ''' <param name="Daily">Число часов за задание объёма по ступени в дисциплин, КП и практик</param>
    ''' <param name="Sval">Строка расчета</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function HInW54_I(ByVal C As Integer,
                         ByVal I As Integer,
                         Optional ByVal ProfilID As Integer = 0,
                         Optional ByRef Daily As Decimal = 0, Optional ByRef Sval As String = "") As Decimal
        ' YKP collects hours of extra work kinds and control. For full-time plans that are not old
        ' SPO, it is subtracted from the semester total before the weekly rate is derived.
        Dim Result As Decimal = 0
        Dim YKP As Decimal = 0
        Dim nW As Integer = 0
        Dim nD As Integer = 0
        Dim strLocalFilter As String = "" 'добавлено 22.06.2017
        Dim asOldSPO As Boolean = fRUP.asOldSPO
        ' For SPO 3+ and 3++ plans, only differentiated practices of GIA type are taken into the
        ' load, not every differentiated practice.
        Dim strLocalFilterPreDip As String = "TypeObject=" & TypeObject.Практика & " and IsDiff=true"
        If RUP.EduSPO3p OrElse RUP.EduSPO3pp Then
            strLocalFilterPreDip = "TypeObject=" & TypeObject.Практика & " and TypePr = " & TypePractic.GIA & " and IsDiff=true"
        End If

        ' nW and nD are the semester's weeks and extra days. Correspondence and old-SPO plans also
        ' count the examination session, which matches their not subtracting YKP below.
        With RUP.GYP(C)(I)
            nW = .nW_T
            nD = .nD_T
            If RUP.EduSPO3p OrElse RUP.EduSPO3pp Then
                nW = .nW_pureT_verPlan + If(RUP.YPrWithTO, .nW_DiffPrY, 0)
                nD = .nD_pureT_verPlan + If(RUP.YPrWithTO, .nD_DiffPrY, 0)
            End If

            If RUP.asZaochF OrElse asOldSPO Then
                nW += .nW_Ex 'кол. недель экзаминационной сессии отдельно
                nD += .nD_Ex 'кол. дней экзаменационной сессии отдельно
            End If
        End With

        Dim drArr() As DataRow = Nothing

        ' Candidate blocks are the plan's subgroup blocks, plus BIK blocks for NPO plans;
        ' facultative blocks are dropped when the plan parameters exclude facultatives.
        drArr = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and (ТипБлока=" & TypeBlock.subGroupBlock & If(RUP.EduSPO_NPO, " OR ТипБлока=" & TypeBlock.BikBlock, "") & ")" & If(RUP.PlanParamRow.IsNotIncludeFacult, " and Факультативы=false", ""))

        ' No matching blocks gives 0; Daily and Sval are then left as passed in.
        If drArr.Length = 0 Then
            Result = YKP
        Else
            For Each dr As DataRow In drArr
                ' A block without children is matched by IDBlock. A block with children is matched
                ' through the IDPart of its discipline and practice children, so a parent block
                ' with no such children adds nothing.
                If RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and КодРодителя=" & dr("Код")).Length = 0 Then
                    strLocalFilter = strLocalFilter & If(strLocalFilter = "", "(", " or ") & "IDBlock=" & dr("Код")
                Else
                    Dim drArr1() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and КодРодителя=" & dr("Код") & " and (ТипОбъекта=" & TypeObject.Дисциплина & " or ТипОбъекта=" & TypeObject.Практика & ")")

                    For Each importcolumn1 As DataRow In drArr1
                        strLocalFilter = strLocalFilter & If(strLocalFilter = "", "(", " or ") & "IDPart=" & importcolumn1("Код")
                    Next

                End If
            Next
            strLocalFilter += If(strLocalFilter = "", "", ")")
            If RUP.EduSPO3p OrElse RUP.EduSPO3pp Then
                ' If no block condition was produced, only the object-type condition remains and
                ' rows from all blocks are summed.
                strLocalFilter += If(strLocalFilter = "", "", " and ") & "(TypeObject=" & TypeObject.Дисциплина & " or TypeObject=" & TypeObject.Курсовой_проект & If(RUP.YPrWithTO, " OR " & strLocalFilterPreDip, "") & ")" & If(RUP.PlanParamRow.IsNotIncludePhizk, " and IsPhizk=false", "") & If(RUP.PlanParamRow.IsNotIncludeFacult, " and not Elective", "")
            Else
                strLocalFilter += If(strLocalFilter = "", "", " and ") & "(TypeObject=" & TypeObject.Дисциплина & " or TypeObject=" & TypeObject.Курсовой_проект & " OR " & strLocalFilterPreDip & ")" & If(RUP.PlanParamRow.IsNotIncludePhizk, " and IsPhizk=false", "") & If(RUP.PlanParamRow.IsNotIncludeFacult, " and not Elective", "")
            End If
            With ColumnsAttExVZColl
                For iLevel As Integer = 1 To RUP.CountLevel
                    'Сумма часов итого
                    If CountS = 0 Then
                        ' Per-semester columns are numbered consecutively across courses as
                        ' (C-1)*CountI+I. With CountI=2, course 2 semester 1 reads ЧасовИтого3.
                        Result += GetValueIsDBNull(Me(iLevel).Compute("Sum(ЧасовИтого" & ((C - 1) * CountI + I).ToString & ")", "IsSelect=true and " & strLocalFilter & " AND " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
                        'Сумма часов контроля (сессия из доп. вз)
                        If ColumnsVZColl(108) IsNot Nothing Then YKP += GetValueIsDBNull(Me(iLevel).Compute("Sum(" & ColumnsVZColl(108).Name & ((C - 1) * CountI + I).ToString & ")", "IsSelect=true and " & strLocalFilter & " AND " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))

                        'Сумма часов доп. вз
                        For Each col As CColumn In .Values
                            YKP += GetValueIsDBNull(Me(iLevel).Compute("Sum(" & col.Name & ((C - 1) * CountI + I).ToString & ")", "IsSelect=true and " & strLocalFilter & " AND " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
                        Next

                    Else
                        ' When CountS is not 0, totals come from the per-course column
                        ' ЧасовИтого<C> and YKP stays 0.
                        Result += GetValueIsDBNull(Me(iLevel).Compute("Sum(ЧасовИтого" & C.ToString & ")", "IsSelect=true and " & strLocalFilter & " AND " & RUP.DefFilterOOPCode("IDProfil", ProfilID)))
                    End If
                Next iLevel
            End With
            If Not RUP.asZaochF AndAlso Not asOldSPO Then
                Result -= YKP
            End If

            ' Rounds to three decimals; Convert.ToInt32 rounds halves to even. Example: 12.3456
            ' gives 12346, hence 12.346.
            Result = New Decimal(Convert.ToInt32(Result * 1000) / 1000)
            'Ограничения для 3+ лет обучения
            If fRUP.EduSPO_NPO AndAlso fRUP.OST >= 4 Then
                'находим выходные дни и отпускные в данном семестре
                Dim XD_WithOut_Huild As Integer = nW + RUP.GYP(C)(I).nW_NPDByActivity(1)
                ' These counts add the calendar's activity-1 non-study weeks and days to the
                ' teaching period and serve as the divisor for the result.
                Dim DXD_WithOut_Huild As Integer = nD + RUP.GYP(C)(I).nD_NPDByActivity(1)


                ' Weeks are counted as six days each. Example: nW=17, nD=2 gives 104 days.
                If nW * 6 + nD > 0 Then
                    ' Daily is hours per day rounded up to 0.01 and is also written into Sval as
                    ' the first line.
                    Daily = Math.Ceiling(Result * 100 / (nW * 6 + nD)) / 100
                    Sval = "Д: " + Daily.ToString
                    Dim minTable As Integer = 8 'минимальный табель
                    If C = 1 AndAlso (fRUP.isBase_OO) Then
                        ' The daily threshold is 8 hours, lowered to 7 for course 1 when
                        ' fRUP.isBase_OO is set.
                        minTable = minTable - 1
                    End If
                    If Daily > minTable Then
                        ' Above the threshold, the excess hours are spread over the longer period
                        ' and added to 36. Example: Daily=9, threshold 8, 30 days, XD=6, DXD=0
                        ' gives 1*30*100/6=500, so 41.00.
                        Result = 36 + Math.Ceiling((Daily - minTable) * (nW * 6 + nD) * 100 / (XD_WithOut_Huild + DXD_WithOut_Huild / 6)) / 100
                        Sval = Sval + Chr(13) + Chr(10) + "Ваня: " + Result.ToString
                    Else
                        ' At or below the threshold, this is hours per six-day week over the
                        ' longer period. Example: 180 hours with XD=6, DXD=0 gives
                        ' 180*600/36=3000, so 30.00.
                        Result = Math.Ceiling(Result * 6 * 100 / (XD_WithOut_Huild * 6 + DXD_WithOut_Huild)) / 100
                        Sval = Sval + Chr(13) + Chr(10) + "ГрязноеТО: " + Result.ToString
                    End If
                Else
                    If Result > 0 Then
                        ' With no study days but positive hours, -1 is returned as a marker in
                        ' both Result and Daily. HInW54_C passes it on unchanged.
                        Result = -1
                        Daily = -1
                    Else
                        Daily = Result
                    End If
                End If
            Else
                If nW * 6 + nD > 0 Then
                    ' Example: 180 hours over 30 days gives Daily 6.0 and a weekly result of
                    ' ceil(180*10*6/30)/10 = 36.0. NPO plans round both to 0.01 instead of 0.1.
                    Daily = If(fRUP.EduSPO_NPO, Math.Ceiling(Result * 100 / ((nW * 6 + nD))) / 100, Math.Ceiling(Result * 10 / ((nW * 6 + nD))) / 10)
                    Result = If(fRUP.EduSPO_NPO, Math.Ceiling((Result * 100 * 6) / (nW * 6 + nD)) / 100, Math.Ceiling((Result * 10 * 6) / (nW * 6 + nD)) / 10)
                Else
                    If Result > 0 Then
                        Result = -1
                        Daily = -1
                    Else
                        Daily = Result
                    End If
                End If
            End If
        End If
        Return Result
    End Function
#End Region

End Class
