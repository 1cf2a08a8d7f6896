' Turns practice durations into week-and-day text, writes edited grid values back into the plan's
' hours table, and keeps per-course session rows. The duration properties add up weeks and days,
' then carry every 6 days into a week before building the text. ExportInfoFromTables walks every
' level's module table and hands each cell to ExportInfoForZET, ExportInfoForHours or
' ExportInfoForWD. Each of those updates the first matching hours row, or adds a new row only when
' the value is positive. The session methods find the Заезды row keyed by plan, course and
' session, and create it if it is missing.
Imports SOLBEFEN.Global
Imports SOLBEFEN.dsSOLBEFEN
Partial Public Class CPlanModule

#Region "Длительности в недельно-дневном представлении"

    'Суммарная длительность практики ZETILen
    ReadOnly Property PlanLenS_Conc(ByVal vTypeObj As Integer, ByVal vTypePr As Integer, ByVal C As Integer, ByVal I As Integer) As String
        Get
            ' This variant reads the Weeks/Days columns of the per-level module tables instead of
            ' the hours table, and its row filter does not restrict КодПлана.
            Dim nWeeks As Integer = 0
            Dim nDays As Integer = 0

            ' Keeps only non-distributed, counted rows of the given object type and practice kind,
            ' with a non-empty discipline, ВидОбъекта other than 3, and КодООП equal to the plan's
            ' active or main programme; a null КодООП is compared as 0.
            Dim vRows() As DataRow = RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & vTypeObj & " and ВидОбъекта<>" & 3 & " and ВидПрактики=" & vTypePr & " and РассредПрактика=false and Дисциплина<>'' and СчитатьВПлане=true and (IsNull(КодООП,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(КодООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")")
            For Each r As DataRow In vRows
                ' Rows with no nesting level are skipped; otherwise the row with the same Код is
                ' looked up in that level's module table.
                Dim vPlan As DataRow = If(IsDBNull(r("УровеньВложения")) = False, RUP.ModulPlan(r("УровеньВложения")).Rows.Find(r("Код")), Nothing)
                If vPlan IsNot Nothing AndAlso vPlan("IsNotEmpty") <> False Then
                    ' Semester columns are numbered across courses: with CountI = 2, course C = 2
                    ' and semester I = 1 give (2-1)*2+1 = 3, so Weeks3 and Days3 are read.
                    nWeeks += GetValueIsDBNull(vPlan("Weeks" & (C - 1) * CountI + I))
                    nDays += GetValueIsDBNull(vPlan("Days" & (C - 1) * CountI + I))
                End If

            Next

            ' Carries whole 6-day blocks into weeks, e.g. 1 week 8 days becomes 2 weeks 2 days;
            ' the text is the week count, a space only when both parts are non-empty, then
            ' GetWeeksOst of the leftover days, so zero weeks yields no number.
            nWeeks += nDays \ 6
            nDays = nDays Mod 6
            Return (If(nWeeks > 0, nWeeks, "")) & (If(nWeeks > 0 And GetWeeksOst(nDays) <> "", " ", "")) & GetWeeksOst(nDays)
        End Get
    End Property

    'Суммарная длительность практики ZETILen
    ReadOnly Property PlanLenS(ByVal vIDObject As Integer, ByVal C As Integer, Optional ByVal I As Integer = 0, Optional ByVal vIsTypePr As Boolean = False) As String
        Get
            ' With vIsTypePr set, vIDObject is a practice kind (0 means every kind) and all
            ' matching plan rows are summed; otherwise vIDObject is one object's code.
            Dim nWeeks As Integer = 0
            Dim nDays As Integer = 0

            If vIsTypePr = True Then
                ' Unlike the _Conc variants, this filter keeps distributed practices and rows not
                ' counted in the plan.
                Dim vRows() As DataRow = RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & RUP.MyPlanRow.Код & " and ТипОбъекта=" & T_PRAKT_O & (If(vIDObject = 0, "", " and ВидПрактики=" & vIDObject)) & " and ВидОбъекта<>" & 3 & " and " &
                                                                    "(IsNull(КодООП,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(КодООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ") and Дисциплина<>''")
                For Each r As ПланыСтрокиRow In vRows
                    ' Work kind 51 is the same code ExportInfoForWD writes weeks and days under; I
                    ' = 0 drops the semester condition so the whole course is summed, and no
                    ' hour-form filter is applied.
                    Dim vHours() As DataRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & r.Код & " and КодВидаРаботы=" & 51 & " and IsNull(Курс,0)=" & C & (If(I = 0, "", " and IsNull(Семестр,0)=" & I)))
                    For Each nr As ПланыНовыеЧасыRow In vHours
                        ' Null weeks or days add nothing rather than failing the typed accessor.
                        If nr.IsНедельNull = False Then
                            nWeeks += nr.Недель
                        End If
                        If nr.IsДнейNull = False Then
                            nDays += nr.Дней
                        End If
                    Next
                Next
            Else
                Dim vHours() As DataRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vIDObject & " and КодВидаРаботы=" & 51 & " and IsNull(Курс,0)=" & C & (If(I = 0, "", " and IsNull(Семестр,0)=" & I)))
                For Each nr As ПланыНовыеЧасыRow In vHours
                    If nr.IsНедельNull = False Then
                        nWeeks += nr.Недель
                    End If
                    If nr.IsДнейNull = False Then
                        nDays += nr.Дней
                    End If
                Next
            End If

            ' Same 6-days-per-week carry and text layout as the other duration properties.
            nWeeks += nDays \ 6
            nDays = nDays Mod 6
            Return (If(nWeeks > 0, nWeeks, "")) & (If(nWeeks > 0 And GetWeeksOst(nDays) <> "", " ", "")) & GetWeeksOst(nDays)
        End Get
    End Property


    'Суммарная длительность практики ZETILen
    ReadOnly Property PlanLenS_Conc(ByVal vIDObject As Integer, ByVal C As Integer, Optional ByVal I As Integer = 0, Optional ByVal vIsTypePr As Boolean = False) As String
        Get
            ' Behaves like PlanLenS except that in practice-kind mode only non-distributed rows
            ' with СчитатьВПлане set are summed; the single-object branch is identical.
            Dim nWeeks As Integer = 0
            Dim nDays As Integer = 0

            If vIsTypePr = True Then
                Dim vRows() As DataRow = RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & RUP.MyPlanRow.Код & " and ТипОбъекта=" & T_PRAKT_O & (If(vIDObject = 0, "", " and ВидПрактики=" & vIDObject)) & " and РассредПрактика = False and ВидОбъекта<>" & 3 & " and " &
                                                                    "(IsNull(КодООП,0) = " & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) & " or IsNull(КодООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")" &
                                                                    " and Дисциплина<>'' and СчитатьВПлане=true")
                For Each r As ПланыСтрокиRow In vRows
                    Dim vHours() As DataRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & r.Код & " and КодВидаРаботы=" & 51 & " and IsNull(Курс,0)=" & C & (If(I = 0, "", " and IsNull(Семестр,0)=" & I)))
                    For Each nr As ПланыНовыеЧасыRow In vHours
                        If nr.IsНедельNull = False Then
                            nWeeks += nr.Недель
                        End If
                        If nr.IsДнейNull = False Then
                            nDays += nr.Дней
                        End If
                    Next
                Next
            Else
                Dim vHours() As DataRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vIDObject & " and КодВидаРаботы=" & 51 & " and IsNull(Курс,0)=" & C & (If(I = 0, "", " and IsNull(Семестр,0)=" & I)))
                For Each nr As ПланыНовыеЧасыRow In vHours
                    If nr.IsНедельNull = False Then
                        nWeeks += nr.Недель
                    End If
                    If nr.IsДнейNull = False Then
                        nDays += nr.Дней
                    End If
                Next
            End If

            nWeeks += nDays \ 6
            nDays = nDays Mod 6
            Return (If(nWeeks > 0, nWeeks, "")) & (If(nWeeks > 0 And GetWeeksOst(nDays) <> "", " ", "")) & GetWeeksOst(nDays)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Control columns are parsed first, then for each course every semester cell and every session
    ''' cell is exported.
    ''' </summary>
    Public Sub ExportInfoFromTables()
        ' Me(nLevel) returns the module table of that nesting level.
        For nLevel As Integer = 1 To RUP.CountLevel
            For Each rs As DataRow In Me(nLevel).Rows
                For Each rn As CColumn In ColumnsCntrColl
                    GetControlsFact_FromString(rs("ID"), rn.ID, GetStrValueIsDBNull(rs(rn.Name)))
                Next
                For nColumnC As Integer = 1 To Me.CountC
                    For nColumnN As Integer = 1 To Me.CountI
                        ' Semester cells go out with session 0 and session cells with semester 0,
                        ' matching the IsNull(...,0) conditions the export helpers search with;
                        ' form 1 comes from the plain column and form 3 from the Pj column.
                        ExportInfoForZET(rs("ID"), nColumnC, nColumnN, 0, 50, 1, GetValueIsDBNull(rs("ZET" & (nColumnC - 1) * Me.CountI + nColumnN)))
                        ExportInfoForZET(rs("ID"), nColumnC, nColumnN, 0, 50, 3, GetValueIsDBNull(rs("ZETPj" & (nColumnC - 1) * Me.CountI + nColumnN)))
                        ' Weeks and days exist only for practice objects, so only T_PRAKT_O and
                        ' T_PRAKT_S rows export them.
                        If rs("TypeObject") = T_PRAKT_O Or rs("TypeObject") = T_PRAKT_S Then
                            ExportInfoForWD(rs("ID"), nColumnC, nColumnN, 51, 1, GetValueIsDBNull(rs("Weeks" & (nColumnC - 1) * Me.CountI + nColumnN)), GetValueIsDBNull(rs("Days" & (nColumnC - 1) * Me.CountI + nColumnN)))
                        End If
                        For Each r As cVidZan In ParentPlan.CollVZ
                            ExportInfoForHours(rs("ID"), nColumnC, nColumnN, 0, r.ID, 1, GetValueIsDBNull(rs(r.AttrH & (nColumnC - 1) * Me.CountI + nColumnN)))
                            ExportInfoForHours(rs("ID"), nColumnC, nColumnN, 0, r.ID, 3, GetValueIsDBNull(rs(r.AttrH & "Pj" & (nColumnC - 1) * Me.CountI + nColumnN)))
                        Next
                    Next

                    ' Session columns use CountS in place of CountI: with CountS = 3, course 2 and
                    ' session 1 read ZET_S4.
                    For nColumnS As Integer = 1 To Me.CountS
                        ExportInfoForZET(rs("ID"), nColumnC, 0, nColumnS, 50, 1, GetValueIsDBNull(rs("ZET_S" & (nColumnC - 1) * Me.CountS + nColumnS)))
                        ExportInfoForZET(rs("ID"), nColumnC, 0, nColumnS, 50, 3, GetValueIsDBNull(rs("ZETPj_S" & (nColumnC - 1) * Me.CountS + nColumnS)))
                        For Each r As cVidZan In ParentPlan.CollVZ
                            ExportInfoForHours(rs("ID"), nColumnC, 0, nColumnS, r.ID, 1, GetValueIsDBNull(rs(r.AttrH & "_S" & (nColumnC - 1) * Me.CountS + nColumnS)))
                            ExportInfoForHours(rs("ID"), nColumnC, 0, nColumnS, r.ID, 3, GetValueIsDBNull(rs(r.AttrH & "Pj_S" & (nColumnC - 1) * Me.CountS + nColumnS)))
                        Next
                    Next
                Next
            Next
        Next
    End Sub

    'Занести данные по часам в tbЗТ
    Private Sub ExportInfoForZET(ByVal IDObject As Integer, ByVal nC As Integer, ByVal nI As Integer, ByVal nS As Integer, ByVal codeHType As Integer, ByVal codeHForm As Integer, ByVal value As Decimal, Optional flagPereatt As Boolean = False)
        ' Null course, semester and session are matched as 0; only the first match is changed and
        ' is set even when the new value is 0, so a cleared cell keeps its row with a zero
        ' quantity, while a zero or negative value never creates a row.
        Dim r() As DataRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & IDObject & " and КодТипаЧасов=" & codeHForm &
                                                                    " and КодВидаРаботы=" & codeHType & " and IsNull(Курс,0)=" & nC &
                                                                    " and IsNull(Семестр,0)=" & nI & " and IsNull(Сессия,0)=" & nS)
        If r.Length > 0 Then
            r(0)("Количество") = value
        Else
            If value > 0 Then
                AddZET(IDObject, nC, nI, nS, codeHType, codeHForm, value, flagPereatt, Nothing)
            End If
        End If
    End Sub

    'Занести данные по часам в tbЗТ
    Private Sub ExportInfoForHours(ByVal IDObject As Integer, ByVal nC As Integer, ByVal nI As Integer, ByVal nS As Integer, ByVal codeHType As Integer, ByVal codeHForm As Integer, ByVal value As Decimal, Optional flagPereatt As Boolean = False)
        ' Same find-or-add rule as ExportInfoForZET, but new rows are created through AddHours.
        Dim r() As DataRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & IDObject & " and КодТипаЧасов=" & codeHForm &
                                                                    " and КодВидаРаботы=" & codeHType & " and IsNull(Курс,0)=" & nC &
                                                                    " and IsNull(Семестр,0)=" & nI & " and IsNull(Сессия,0)=" & nS)
        If r.Length > 0 Then
            r(0)("Количество") = value
        Else
            If value > 0 Then
                AddHours(IDObject, nC, nI, nS, codeHType, codeHForm, value, flagPereatt, False, Nothing)
            End If
        End If
    End Sub

    'Занести данные по часам в tbЗТ
    Private Sub ExportInfoForWD(ByVal IDObject As Integer, ByVal nC As Integer, ByVal nI As Integer, ByVal codeHType As Integer, ByVal codeHForm As Integer, ByVal weeks As Integer, ByVal days As Integer, Optional flagPereatt As Boolean = False)
        ' No session condition here; both weeks and days are overwritten on the first match, and a
        ' new row is added only when either is positive.
        Dim r() As DataRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & IDObject & " and КодТипаЧасов=" & codeHForm &
                                                                    " and КодВидаРаботы=" & codeHType & " and IsNull(Курс,0)=" & nC &
                                                                    " and IsNull(Семестр,0)=" & nI)
        If r.Length > 0 Then
            r(0)("Недель") = weeks
            r(0)("Дней") = days
        Else
            If weeks > 0 Or days > 0 Then
                AddWeekDays(IDObject, nC, nI, codeHType, codeHForm, weeks, days, flagPereatt)
            End If
        End If
    End Sub

    Public Sub UpdateBeginSession(ByVal C As Integer, ByVal S As Integer, ByVal vDate As Date)
        ' Session is compared directly, so a row whose session is null is not found and a new row
        ' is added instead.
        Dim rs() As ЗаездыRow = CType(fRUP.PlanDS.Заезды.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and Курс=" & C & " and Сессия=" & S), ЗаездыRow())
        If rs.Length > 0 Then
            rs(0).ДатаНачала = vDate
        Else
            Dim r As ЗаездыRow = fRUP.PlanDS.Заезды.NewЗаездыRow
            r.КодПлана = fRUP.MyPlanRow.Код
            r.Курс = C
            r.Сессия = S
            r.ДатаНачала = vDate
            fRUP.PlanDS.Заезды.AddЗаездыRow(r)
        End If
    End Sub

    ''' <summary>
    ''' Same find-or-create rule as UpdateBeginSession, setting the duration instead of the start
    ''' date.
    ''' </summary>
    Public Sub UpdatePeriodSession(ByVal C As Integer, ByVal S As Integer, ByVal vCount As Integer)
        Dim rs() As ЗаездыRow = CType(fRUP.PlanDS.Заезды.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and Курс=" & C & " and Сессия=" & S), ЗаездыRow())
        If rs.Length > 0 Then
            rs(0).Продолжительность = vCount
        Else
            Dim r As ЗаездыRow = fRUP.PlanDS.Заезды.NewЗаездыRow
            r.КодПлана = fRUP.MyPlanRow.Код
            r.Курс = C
            r.Сессия = S
            r.Продолжительность = vCount
            fRUP.PlanDS.Заезды.AddЗаездыRow(r)
        End If
    End Sub

    'Пересчёт длительности последней сессии (при нарушении баланса дней заездов на курсе)
    Public Sub ReCalcDayOnSession(ByVal C As Integer)
        ' The last session of the course gets whatever the course norm leaves after travel days
        ' and the other sessions, e.g. norm 40, travel 4, other sessions 10 and 12 give 14; Norms
        ' is indexed from zero, hence C - 1.
        Dim vCountDay As Integer = RUP.Norms(C - 1) - RUP.Norms.Doroga(C - 1)
        Dim rs() As ЗаездыRow = CType(fRUP.PlanDS.Заезды.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and Курс=" & C & " and Сессия=" & CountS), ЗаездыRow())
        ' The sum skips rows with a null or zero session and the last session itself; the
        ' remainder is stored as computed, even when it is zero or negative.
        vCountDay -= GetValueIsDBNull(fRUP.PlanDS.Заезды.Compute("Sum(Продолжительность)", "КодПлана=" & fRUP.MyPlanRow.Код & " and Курс=" & C & " and IsNull(Сессия,0)<>0 and Сессия<>" & CountS))
        If rs.Length > 0 Then
            rs(0).Продолжительность = vCountDay
        Else
            Dim r As ЗаездыRow = fRUP.PlanDS.Заезды.NewЗаездыRow
            r.КодПлана = fRUP.MyPlanRow.Код
            r.Курс = C
            r.Сессия = CountS
            r.Продолжительность = vCountDay
            fRUP.PlanDS.Заезды.AddЗаездыRow(r)
        End If
    End Sub

End Class
