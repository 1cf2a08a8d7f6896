' Runs a series of general checks on a curriculum plan and writes each result as an XML element
' through the supplied XmlTextWriter. Each section runs only when its checkbox on Form is ticked.
' It reads plan rows and totals through Rup, FRup and the class's ZET helpers, and compares them
' with norms typed into the form's numeric fields. A section writes an Отклонение attribute, "0"
' when it passes and a nonzero code otherwise, and may add child elements for each offending item.
' Any failure clears the class-level bBench flag, which this code never sets back to True.
Imports SOLBEFEN
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class cGlobalCheck

    ''' <summary>
    ''' Writes the general-check elements for one profile at the writer's current level, in the
    ''' fixed order of the sections below. idProf filters the activity-type rows in the title check
    ''' and is passed to every ZET total helper. Because XmlTextWriter rejects an attribute written
    ''' after child content, sections that list details scan twice: the first pass writes
    ''' Отклонение, and the second pass writes the child elements.
    ''' </summary>
    Private Sub General_1(ByRef ResultXml As System.Xml.XmlTextWriter, ByVal idProf As Integer)
        ' iBench is reused as a per-section flag meaning "Отклонение already written" and is reset
        ' before each section that relies on it; bBench, by contrast, is shared with the rest of
        ' the class.
        Dim iBench As Boolean = False
        ' GYPNUM and j are shared loop counters. Several sections read GYPNUM after a For loop,
        ' where a value above Rup.CountC means the loop ran to the end without Exit For.
        Dim GYPNUM, j As Integer
        GYPNUM = 0
        j = 0

        If Form.chkFillTitle.Checked = True Then
            'Титул

            ResultXml.WriteStartElement("Титул")
            ' IsPlanSrokNull is set only when both the years and the months duration fields are
            ' null, so one of them being present is enough. IsOldDateNull covers both approval
            ' dates and treats DBNull and Date.MinValue alike as missing.
            Dim IsPlanSrokNull As Boolean = False
            Dim IsOldDateNull As Boolean = False
            If Rup.MyPlanRow.IsСрокОбученияNull And Rup.MyPlanRow.IsСрокОбученияМесяцевNull Then IsPlanSrokNull = True
            If IsDBNull(Rup.MyPlanRow("ДатаГОСа")) Then
                IsOldDateNull = True
            ElseIf Rup.MyPlanRow.ДатаГОСа = Date.MinValue Then
                IsOldDateNull = True
            End If
            If IsDBNull(Rup.MyPlanRow("ДатаУтверСоветом")) Then
                IsOldDateNull = True
            ElseIf Rup.MyPlanRow.ДатаУтверСоветом = Date.MinValue Then
                IsOldDateNull = True
            End If
            ' One combined test decides the overall Отклонение, and the ifs below repeat each
            ' sub-condition so that only the failing fields get a flag attribute. Faculty and
            ' chair are required only when Rup.EduSPO_NPO is false, and qualification only when
            ' Rup.asAspFGT2022 is false. Activity types are required only for the Rup.OST ranges
            ' shown. A change to any sub-condition has to be made in both places, or the element
            ' can carry Отклонение="1" with no field flagged.
            If GetValueIsDBNull(Rup.MyPlanRow("КодОрганизации")) = 0 OrElse
                (GetValueIsDBNull(Rup.MyPlanRow("КодФакультета")) = 0 AndAlso Not Rup.EduSPO_NPO) OrElse
                (GetValueIsDBNull(Rup.MyPlanRow("КодПрофКафедры")) = 0 AndAlso Not Rup.EduSPO_NPO) OrElse
                GetValueIsDBNull(Rup.MyPlanRow("КодООП")) = 0 OrElse
                GetValueIsDBNull(Rup.MyPlanRow("ГодНачалаПодготовки")) = 0 OrElse
                GetStrValueIsDBNull(Rup.MyPlanRow("УчебныйГод")) = "" OrElse
                IsPlanSrokNull = True OrElse
                (Not Rup.asAspFGT2022 AndAlso GetStrValueIsDBNull(Rup.MyPlanRow("Квалификация")) = "") OrElse
                GetStrValueIsDBNull(Rup.MyPlanRow("НомерФГОС")) = "" OrElse
                GetStrValueIsDBNull(Rup.MyPlanRow("НомПротокСовета")) = "" OrElse
                IsOldDateNull OrElse
                (((Rup.OST > 3.5 AndAlso Not Rup.asAspFGT2022) OrElse (Rup.OST = 3.5 AndAlso Not Rup.EduSPO_NPO)) AndAlso Rup.PlanDS.ПланыВидыДеятельности.Select("КодПлана=" & Rup.MyPlanRow.Код & " and isNull(КодООП,0)=" & idProf & " and IsSelect=true").Length = 0) OrElse
                (Rup.PlanDS.ПланыПрофили.Rows.Count > 0 AndAlso GetValueIsDBNull(Rup.MyPlanRow("КодООП")) = GetValueIsDBNull(Rup.MyPlanRow("КодАктивногоООП"))) Then
                bBench = False
                ResultXml.WriteAttributeString("Отклонение", "1")
                If GetValueIsDBNull(Rup.MyPlanRow("КодОрганизации")) = 0 Then _
                    ResultXml.WriteAttributeString("Наименование", "1")
                If GetValueIsDBNull(Rup.MyPlanRow("КодФакультета")) = 0 AndAlso Not Rup.EduSPO_NPO Then _
                    ResultXml.WriteAttributeString("Факультет", "1")
                If GetValueIsDBNull(Rup.MyPlanRow("КодПрофКафедры")) = 0 AndAlso Not Rup.EduSPO_NPO Then _
                    ResultXml.WriteAttributeString("Кафедра", "1")
                If GetValueIsDBNull(Rup.MyPlanRow("КодООП")) = 0 Then _
                    ResultXml.WriteAttributeString("Код_Направления", "1")
                If GetValueIsDBNull(Rup.MyPlanRow("ГодНачалаПодготовки")) = 0 Then _
                    ResultXml.WriteAttributeString("Начало", "1")
                If GetStrValueIsDBNull(Rup.MyPlanRow("УчебныйГод")) = "" Then
                    ResultXml.WriteAttributeString("УчебныйГод", "1")
                End If
                If IsPlanSrokNull = True Then
                    ResultXml.WriteAttributeString("Срок", "1")
                End If
                If Not Rup.asAspFGT2022 AndAlso GetStrValueIsDBNull(Rup.MyPlanRow("Квалификация")) = "" Then _
                    ResultXml.WriteAttributeString("Специальность", "1")
                If GetStrValueIsDBNull(Rup.MyPlanRow("НомерФГОС")) = "" Then _
                    ResultXml.WriteAttributeString("ФГОС", "1")
                If IsDBNull(Rup.MyPlanRow("ДатаГОСа")) Then
                    ResultXml.WriteAttributeString("Утвер", "1")
                ElseIf Rup.MyPlanRow.ДатаГОСа = Date.MinValue Then
                    ResultXml.WriteAttributeString("Утвер", "1")
                End If
                If IsDBNull(Rup.MyPlanRow("ДатаУтверСоветом")) Then
                    ResultXml.WriteAttributeString("Одобрен", "1")
                ElseIf Rup.MyPlanRow.ДатаУтверСоветом = Date.MinValue Then
                    ResultXml.WriteAttributeString("Одобрен", "1")
                End If
                If GetStrValueIsDBNull(Rup.MyPlanRow("НомПротокСовета")) = "" Then _
                    ResultXml.WriteAttributeString("Протокол", "1")
                ' Two codes separate the activity-type cases. Code "1" means the plan has no
                ' activity-type rows at all. Code "2" means rows exist but none is marked IsSelect
                ' for this profile, with a null КодООП compared as 0.
                If (Rup.OST > 3.5 AndAlso Not Rup.asAspFGT2022) OrElse (Rup.OST = 3.5 AndAlso Not Rup.EduSPO_NPO) Then
                    If Rup.PlanDS.ПланыВидыДеятельности.Select("КодПлана=" & Rup.MyPlanRow.Код).Length = 0 Then
                        ResultXml.WriteAttributeString("Виды_Деятельности", "1")
                    ElseIf Rup.PlanDS.ПланыВидыДеятельности.Select("КодПлана=" & Rup.MyPlanRow.Код & " and isNull(КодООП,0)=" & idProf & " and IsSelect=true").Length = 0 Then
                        ResultXml.WriteAttributeString("Виды_Деятельности", "2")
                    End If
                End If
                ' When profile rows exist, a plan whose КодООП equals КодАктивногоООП is flagged,
                ' and the profile header from PlanParamRow is written alongside for the report.
                If Rup.PlanDS.ПланыПрофили.Rows.Count > 0 AndAlso (GetValueIsDBNull(Rup.MyPlanRow("КодООП")) = GetValueIsDBNull(Rup.MyPlanRow("КодАктивногоООП"))) Then
                    ResultXml.WriteAttributeString("Профиль", "1")
                    ResultXml.WriteAttributeString("НаименованиеПрофиля", GetStrValueIsDBNull(Rup.PlanParamRow("ProfilHeader")))
                End If
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If

            ResultXml.WriteEndElement()
        End If

        If Form.chkSrokO.Checked = True Then
            ' Without weeks, both durations are compared as whole months (years*12+months). With
            ' weeks, each month total is multiplied by 4.354 and rounded up, and the week count is
            ' added. Example: a norm of 2 years 10 months 3 weeks gives
            ' Ceiling(34*4.354)=Ceiling(148.036)=149, plus 3, which is 152. The plan's own fields
            ' must produce the same 152.
            If If(Form.numSrokOWeeks.Value = 0, CInt(Form.numSrokOYear.Value) * 12 + CInt(Form.numSrokOMonth.Value) <> GetValueIsDBNull(Rup.MyPlanRow("СрокОбучения")) * 12 + GetValueIsDBNull(Rup.MyPlanRow("СрокОбученияМесяцев")),
                    Ceiling((CInt(Form.numSrokOYear.Value) * 12 + CInt(Form.numSrokOMonth.Value)) * 4.354) + CInt(Form.numSrokOWeeks.Value) <> Ceiling((GetValueIsDBNull(Rup.MyPlanRow("СрокОбучения")) * 12 + GetValueIsDBNull(Rup.MyPlanRow("СрокОбученияМесяцев"))) * 4.354) + GetValueIsDBNull(Rup.MyPlanRow("СрокОбученияНедель"))) Then
                ResultXml.WriteStartElement("Срок_Обучения_Титул")
                ResultXml.WriteAttributeString("Отклонение", "1")

                ' Russian plural endings: a year count below 5 takes "года" and any other takes
                ' "лет". Months and weeks use separate endings for 1, for 2–4 and for everything
                ' else, and a zero month or week count writes an empty string.
                ResultXml.WriteAttributeString("Годы", Form.numSrokOYear.Value & If(CInt(Form.numSrokOYear.Value) < 5, " года ", " лет "))
                ResultXml.WriteAttributeString("Месяцы", If(Form.numSrokOMonth.Value = 0, "", Form.numSrokOMonth.Value & If(CInt(Form.numSrokOMonth.Value) = 1, " месяц ", If(CInt(Form.numSrokOMonth.Value) > 0 And CInt(Form.numSrokOMonth.Value) < 5, " месяца ", " месяцев "))))
                ResultXml.WriteAttributeString("Недели", If(Form.numSrokOWeeks.Value = 0, "", Form.numSrokOWeeks.Value & If(CInt(Form.numSrokOWeeks.Value) = 1, " неделя", If(CInt(Form.numSrokOWeeks.Value) > 0 And CInt(Form.numSrokOWeeks.Value) < 5, " недели", " недель"))))

                ResultXml.WriteEndElement()
            End If
            ' Срок_Обучения compares the norm with the schedule itself. FRup.IsNewGYP chooses
            ' between the week-count schedule and the date-based schedule.
            ResultXml.WriteStartElement("Срок_Обучения")
            Dim GYPAllDate As Single = 0

            ' Old schedule: GYPAllDate sums, over every course and every symbol except code 13,
            ' the symbol's week count plus its day count divided by 6, so six days add one week to
            ' the total.
            If FRup.IsNewGYP = False Then
                For GYPNUM = 1 To Rup.CountC
                    For Each CurrentSymbol As CSymbol In Rup.GYP.SymbolsColl
                        If CurrentSymbol.Code <> 13 Then
                            GYPAllDate = GYPAllDate + (Rup.GYP(GYPNUM).nD_sym(Rup.GYP(GYPNUM).CWUsym(CurrentSymbol.Code)) / 6 + Rup.GYP(GYPNUM).nW_sym(Rup.GYP(GYPNUM).CWUsym(CurrentSymbol.Code)))
                        End If
                    Next
                Next

                ' Without weeks, the schedule total is divided by 4.354. Its Ceiling must not fall
                ' below the norm in months, and the Floor of the total plus 4 must not exceed it.
                ' Example: a 48-month norm with 208 weeks gives Ceiling(47.77)=48 and
                ' Floor(212/4.354)=48, so it passes; 200 weeks gives Ceiling(45.93)=46 and fails.
                ' With weeks, the sum must lie between Floor(months*4.354)+weeks and
                ' Ceiling(months*4.354)+weeks−1. For 34 months and 3 weeks that window is exactly
                ' 151.
                If If(Form.numSrokOWeeks.Value = 0, Ceiling(GYPAllDate / 4.354) < CInt(Form.numSrokOYear.Value) * 12 + CInt(Form.numSrokOMonth.Value) Or Floor((GYPAllDate + 4) / 4.354) > CInt(Form.numSrokOYear.Value) * 12 + CInt(Form.numSrokOMonth.Value),
                        GYPAllDate < Floor((CInt(Form.numSrokOYear.Value) * 12 + CInt(Form.numSrokOMonth.Value)) * 4.354) + CInt(Form.numSrokOWeeks.Value) Or GYPAllDate + 1 > Ceiling((CInt(Form.numSrokOYear.Value) * 12 + CInt(Form.numSrokOMonth.Value)) * 4.354) + CInt(Form.numSrokOWeeks.Value)) Then

                    bBench = False

                    ' A mismatch against the old schedule is reported as code "2". The months and
                    ' weeks attributes are written only when their counts are positive, unlike the
                    ' title element above.
                    ResultXml.WriteAttributeString("Отклонение", "2")

                    ResultXml.WriteAttributeString("Годы", Form.numSrokOYear.Value & If(CInt(Form.numSrokOYear.Value) < 5, " года ", " лет "))
                    If CInt(Form.numSrokOMonth.Value) > 0 Then _
                    ResultXml.WriteAttributeString("Месяцы", Form.numSrokOMonth.Value & If(CInt(Form.numSrokOMonth.Value) = 1, " месяц ", If(CInt(Form.numSrokOMonth.Value) > 0 And CInt(Form.numSrokOMonth.Value) < 5, " месяца ", " месяцев ")))
                    If CInt(Form.numSrokOWeeks.Value) > 0 Then _
                    ResultXml.WriteAttributeString("Недели", Form.numSrokOWeeks.Value & If(CInt(Form.numSrokOWeeks.Value) = 1, " неделя", If(CInt(Form.numSrokOWeeks.Value) > 0 And CInt(Form.numSrokOWeeks.Value) < 5, " недели", " недель")))
                Else
                    ResultXml.WriteAttributeString("Отклонение", "0")
                End If
            Else
                'Проверка сроков с учетом сессий
                Dim dStart As Date
                Dim dEnd As Date
                ' New schedule: dStart is the earliest semester start of the plan's schedule, and
                ' dEnd is the latest cell date whose activity code is not 13. iCountWeeks counts
                ' the cells with code 13 between those two dates, and any such cell is reported
                ' further down.
                dStart = GetValueIsDBNull(FRup.PlanDS.ПланыГрафикиСеместры.Compute("Min(ДатаНачала)", "КодГрафика=" & GetValueIsDBNull(FRup.MyPlanRow.КодГрафика)))
                dEnd = GetValueIsDBNull(FRup.PlanDS.ПланыГрафикиЯчейки.Compute("Max(DateElementGYP)", "КодВидаДеятельности<>" & 13))
                Dim iCountWeeks As Integer
                ' DataTable filter expressions take date literals between # signs in
                ' month/day/year order, so MM/dd/yyyy is used here even though the output
                ' attributes use dd.MM.yyyy.
                iCountWeeks = GetValueIsDBNull(FRup.PlanDS.ПланыГрафикиЯчейки.Compute("Count(КодВидаДеятельности)", "DateElementGYP>=#" & dStart.ToString("MM/dd/yyyy") & "# and DateElementGYP<=#" & dEnd.ToString("MM/dd/yyyy") & "# and КодВидаДеятельности=" & 13))
                Dim EndDateSrokObr, EndDateSrokObrMin, EndDateSrokObrMax As Date
                ' Vih records whether any new-schedule check failed. WeekDoubleCheck keeps the
                ' code of the end-date failure, or 0 when the end date passed.
                Dim Vih As Boolean
                Dim WeekDoubleCheck As Integer
                Vih = False
                WeekDoubleCheck = 0
                Dim dd() As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow
                ' dd holds the cells on the final date, and its first row tells how the last week
                ' is divided into parts.
                dd = FRup.PlanDS.ПланыГрафикиЯчейки.Select("DateElementGYP=#" & dEnd.ToString("MM/dd/yyyy") & "#")
                ' The expected end is dStart plus the norm's years, months and weeks, minus one
                ' day, so the span is inclusive. The Min and Max bounds widen it by three days on
                ' each side for week accuracy. Example: the first day of a month plus 4 years
                ' gives the last day of the previous month four years on, and week mode accepts
                ' three days before or after it.
                EndDateSrokObr = DateAdd(DateInterval.Year, CInt(Form.numSrokOYear.Value), dStart)
                EndDateSrokObr = DateAdd(DateInterval.Month, CInt(Form.numSrokOMonth.Value), EndDateSrokObr)
                EndDateSrokObr = DateAdd(DateInterval.WeekOfYear, CInt(Form.numSrokOWeeks.Value), EndDateSrokObr)
                EndDateSrokObr = DateAdd(DateInterval.Day, -1, EndDateSrokObr)
                EndDateSrokObrMin = DateAdd(DateInterval.Day, -3, EndDateSrokObr)
                EndDateSrokObrMax = DateAdd(DateInterval.Day, +3, EndDateSrokObr)
                ' When the final week is split into fewer than six parts, dEnd moves forward by
                ' 6/parts − 1 days. With 2 parts that is 6/2−1 = 2 days, and a week with six or
                ' more parts is left as is.
                If dd.Length > 0 AndAlso dd(0).КоличествоЧастейВНеделе < 6 Then dEnd = DateAdd(DateInterval.Day, 6 / dd(0).КоличествоЧастейВНеделе - 1, dEnd)
                ' If that cell is the last part of its week and dEnd is not the last day of its
                ' month, one more day is added. At a month end dEnd is left unchanged.
                If dd.Length > 0 AndAlso dd(0).НомерЧастиНедели = dd(0).КоличествоЧастейВНеделе AndAlso dEnd.Day <> Date.DaysInMonth(dEnd.Year, dEnd.Month) Then dEnd = DateAdd(DateInterval.Day, +1, dEnd)
                ' When dEnd is a Sunday (weekday 7 with Monday first) and the following semester
                ' starts on exactly that date, dEnd is pulled back one day. The following semester
                ' is the next one in the same course, or semester 1 of the next course when the
                ' current one is the last of FRup.CountI.
                If DatePart(DateInterval.Weekday, dEnd, Microsoft.VisualBasic.FirstDayOfWeek.Monday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1) = 7 Then
                    Dim dd1() As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиСеместрыRow
                    dd1 = FRup.PlanDS.ПланыГрафикиСеместры.Select("Курс=" & If(dd(0).Семестр < FRup.CountI, dd(0).Курс, dd(0).Курс + 1) & " and Семестр=" & If(dd(0).Семестр < FRup.CountI, dd(0).Семестр + 1, 1))
                    If dd1.Length > 0 Then
                        If dd1(0).ДатаНачала = dEnd Then dEnd = DateAdd(DateInterval.Day, -1, dEnd)
                    End If
                End If
                ' Day accuracy requires dEnd to equal the expected end exactly and reports code
                ' "3" with both dates. Week accuracy accepts the ±3-day window and reports code
                ' "4" with its bounds. WeekDoubleCheck remembers the code used so the
                ' missing-weeks element can repeat it.
                If Form.rbtAccurateToDay.Checked = True AndAlso dEnd <> EndDateSrokObr Then
                    Vih = True
                    WeekDoubleCheck = 3
                    ResultXml.WriteAttributeString("Отклонение", "3")
                    ResultXml.WriteAttributeString("Годы", Form.numSrokOYear.Value & If(CInt(Form.numSrokOYear.Value) < 5, " года", " лет"))
                    ResultXml.WriteAttributeString("Месяцы", Form.numSrokOMonth.Value & If(CInt(Form.numSrokOMonth.Value) = 1, " месяц", If(CInt(Form.numSrokOMonth.Value) > 0 And CInt(Form.numSrokOMonth.Value) < 5, " месяца", " месяцев")))
                    ResultXml.WriteAttributeString("Недели", If(Form.numSrokOWeeks.Value = 0, "", Form.numSrokOWeeks.Value & If(CInt(Form.numSrokOWeeks.Value) = 1, " неделя", If(CInt(Form.numSrokOWeeks.Value) > 0 And CInt(Form.numSrokOWeeks.Value) < 5, " недели", " недель"))))
                    ResultXml.WriteAttributeString("Дата_Окончания", EndDateSrokObr.ToString("dd.MM.yyyy"))
                    ResultXml.WriteAttributeString("Дата_Окончания_Гр", dEnd.ToString("dd.MM.yyyy"))
                End If
                If Form.rbtAccurateToWeek.Checked = True AndAlso (dEnd < EndDateSrokObrMin OrElse dEnd > EndDateSrokObrMax) Then
                    Vih = True
                    WeekDoubleCheck = 4
                    ResultXml.WriteAttributeString("Отклонение", "4")
                    ResultXml.WriteAttributeString("Годы", Form.numSrokOYear.Value & If(CInt(Form.numSrokOYear.Value) < 5, " года", " лет"))
                    ResultXml.WriteAttributeString("Месяцы", Form.numSrokOMonth.Value & If(CInt(Form.numSrokOMonth.Value) = 1, " месяц", If(CInt(Form.numSrokOMonth.Value) > 0 And CInt(Form.numSrokOMonth.Value) < 5, " месяца", " месяцев")))
                    ResultXml.WriteAttributeString("Недели", If(Form.numSrokOWeeks.Value = 0, "", Form.numSrokOWeeks.Value & If(CInt(Form.numSrokOWeeks.Value) = 1, " неделя", If(CInt(Form.numSrokOWeeks.Value) > 0 And CInt(Form.numSrokOWeeks.Value) < 5, " недели", " недель"))))
                    ResultXml.WriteAttributeString("Дата_Окончания_Мин", EndDateSrokObrMin.ToString("dd.MM.yyyy"))
                    ResultXml.WriteAttributeString("Дата_Окончания_Макс", EndDateSrokObrMax.ToString("dd.MM.yyyy"))
                    ResultXml.WriteAttributeString("Дата_Окончания_Гр", dEnd.ToString("dd.MM.yyyy"))
                End If

                ' The missing-weeks child carries WeekDoubleCheck as its code: 1 when the end date
                ' itself passed, or 3 or 4 when it also failed. The parent's "0" is written only
                ' when nothing failed. That is also the only case with no child element yet, which
                ' keeps the attribute ahead of any content.
                If iCountWeeks <> 0 Then
                    Vih = True
                    If WeekDoubleCheck = 0 Then WeekDoubleCheck = 1
                    ResultXml.WriteStartElement("Недели_отсутствуют")
                    ResultXml.WriteAttributeString("Отклонение", WeekDoubleCheck.ToString)
                    ResultXml.WriteAttributeString("Дата_Начала_Гр", dStart.ToString("dd.MM.yyyy"))
                    ResultXml.WriteAttributeString("Дата_Окончания_Гр", dEnd.ToString("dd.MM.yyyy"))
                    ResultXml.WriteEndElement()
                End If

                If Vih = False Then
                    ResultXml.WriteAttributeString("Отклонение", "0")
                End If
                If Vih Then bBench = False
            End If


            ResultXml.WriteEndElement()
        End If

        'Суммарное количество зет
        If Form.chkOOPItog.Checked = True Then
            ResultXml.WriteStartElement("Всего_ЗЕТ")

            ' The overall total from GlZETFullItog, called with 0 as its first argument, must
            ' equal the NumericUpDown1 norm exactly. On a mismatch both the norm and the actual
            ' total are written.
            If CInt(Form.NumericUpDown1.Value) <> GlZETFullItog(0, 0, False, idProf) Then
                bBench = False
                ResultXml.WriteAttributeString("Отклонение", "1")

                ResultXml.WriteAttributeString("Норма", Form.NumericUpDown1.Value)
                ResultXml.WriteAttributeString("Факт", GlZETFullItog(0, 0, False, idProf))
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")

            End If

            ResultXml.WriteEndElement()
        End If

        'Количество зет по курсам
        If Form.chkOOPyear.Checked = True Then
            ResultXml.WriteStartElement("ЗЕТ_Курс")
            ' For FormType 1 plans that are not individual and have FRup.OST up to 3.5, a course
            ' deviates only if it has ZET, differs from NumericUpDown2, and its summed week counts
            ' exceed 28. In every other plan, a course deviates only when its ZET is above the
            ' norm. This first pass stops at the first deviating course.
            If FRup.Title.FormType = 1 And Not Form.bIndPlan And FRup.OST <= 3.5 Then
                For GYPNUM = 1 To Rup.CountC
                    If GlZETFullItog(GYPNUM, 0, False, idProf) > 0 And CInt(Form.NumericUpDown2.Value) <> GlZETFullItog(GYPNUM, 0, False, idProf) _
                    And Rup.GYP(GYPNUM).nW_Ex + Rup.GYP(GYPNUM).nW_G + Rup.GYP(GYPNUM).nW_D + Rup.GYP(GYPNUM).nW_Practices + Rup.GYP(GYPNUM).nW_T + Rup.GYP(GYPNUM).nW_K > 28 Then
                        bBench = False
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        Exit For
                    End If
                Next
            Else
                For GYPNUM = 1 To Rup.CountC
                    If CInt(Form.NumericUpDown2.Value) < GlZETFullItog(GYPNUM, 0, False, idProf) Then
                        bBench = False
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        Exit For
                    End If
                Next
            End If

            ' GYPNUM still holds the course where the first pass stopped, or Rup.CountC+1 after a
            ' full loop. Example: with 4 courses and a deviation in course 2, only courses 2–4 are
            ' re-tested for Курс elements. With no deviation GYPNUM is 5 and "0" is written. Zero
            ' courses leave GYPNUM at 1, which also gives "0".
            If GYPNUM <= Rup.CountC Then
                If FRup.Title.FormType = 1 And Not Form.bIndPlan And FRup.OST <= 3.5 Then
                    ' Detail pass: each course that still meets the deviation test gets a Курс
                    ' element with its number, the norm text and the actual ZET.
                    For j = GYPNUM To Rup.CountC
                        If GlZETFullItog(j, 0, False, idProf) > 0 And CInt(Form.NumericUpDown2.Value) <> GlZETFullItog(j, 0, False, idProf) _
                        And Rup.GYP(j).nW_Ex + Rup.GYP(j).nW_IGA + Rup.GYP(j).nW_Practices + Rup.GYP(j).nW_T + Rup.GYP(j).nW_K > 28 Then
                            ResultXml.WriteStartElement("Курс")
                            ResultXml.WriteAttributeString("Номер", j)
                            ResultXml.WriteAttributeString("Норма", "не соответствует норме " & Form.NumericUpDown2.Value)
                            ResultXml.WriteAttributeString("Факт", GlZETFullItog(j, 0, False, idProf))
                            ResultXml.WriteEndElement()
                        End If
                    Next
                Else
                    For j = GYPNUM To Rup.CountC
                        If CInt(Form.NumericUpDown2.Value) < GlZETFullItog(j, 0, False, idProf) Then
                            ResultXml.WriteStartElement("Курс")
                            ResultXml.WriteAttributeString("Номер", j)
                            ResultXml.WriteAttributeString("Норма", " больше нормы " & Form.NumericUpDown2.Value)
                            ResultXml.WriteAttributeString("Факт", GlZETFullItog(j, 0, False, idProf))
                            ResultXml.WriteEndElement()
                        End If
                    Next
                End If
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If

            ResultXml.WriteEndElement()
        End If

        'Зет по разделам
        iBench = False
        ' Every block of ТипБлока 1 in the plan is checked against its ЗЕТмин–ЗЕТмакс range, and
        ' then selected child sections against their own ranges. Отклонение="1" is written once,
        ' before the first Раздел child, and "0" is written only when no child was produced.
        If Form.chkZETdelta.Checked = True Then
            ResultXml.WriteStartElement("ЗЕТ_Разделы")
            For Each zr As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow In Rup.PlanDS.ПланыЦиклы.Select("КодПлана=" & Rup.MyPlanRow.Код & " and ТипБлока=" & 1)
                ' In TypeViewSvod mode 1, an unset maximum is replaced by 360, and child sections
                ' take the parent's maximum. These assignments change the rows in Rup.PlanDS, so
                ' the filled-in values stay in the dataset after the check.
                If GetValueIsDBNull(Rup.PlanParamRow("TypeViewSvod")) = 1 And GetValueIsDBNull(zr("ЗЕТмакс")) = 0 Then
                    zr("ЗЕТмакс") = 360
                End If
                ' A block fails when its total is below ЗЕТмин or above ЗЕТмакс. A ЗЕТмакс of 0
                ' therefore fails any block with positive ZET unless the default above was
                ' applied.
                If GlZETBlockItog(zr.Код, 0, 0, False, idProf) < GetValueIsDBNull(zr("ЗЕТмин")) Or
               GlZETBlockItog(zr.Код, 0, 0, False, idProf) > GetValueIsDBNull(zr("ЗЕТмакс")) Then
                    bBench = False
                    If Not iBench Then
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        iBench = True
                    End If
                    ResultXml.WriteStartElement("Раздел")
                    ResultXml.WriteAttributeString("Название", zr.Цикл)
                    ResultXml.WriteAttributeString("Факт", GlZETBlockItog(zr.Код, 0, 0, False, idProf))
                    ResultXml.WriteAttributeString("Мин", GetValueIsDBNull(zr("ЗЕТмин")))
                    ResultXml.WriteAttributeString("Макс", GetValueIsDBNull(zr("ЗЕТмакс")))
                    ResultXml.WriteEndElement()
                End If

                ' Child sections are examined for blocks of ТипОбъекта 2, and for ТипОбъекта 3 or
                ' 6 only when FRup.OST is at least 3.5. Their reported names are prefixed with the
                ' parent block's name.
                If ((zr.ТипОбъекта = 3 Or zr.ТипОбъекта = 6) And FRup.OST >= 3.5) Or zr.ТипОбъекта = 2 Then
                    For Each zr2 As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow In Rup.PlanDS.ПланыЦиклы.Select("КодПлана=" & Rup.MyPlanRow.Код & " and КодРодителя=" & zr.Код)
                        If GetValueIsDBNull(Rup.PlanParamRow("TypeViewSvod")) = 1 And GetValueIsDBNull(zr2("ЗЕТмакс")) = 0 Then
                            zr2("ЗЕТмакс") = zr("ЗЕТмакс")
                        End If
                        If GlZETBlockItog(zr2.Код, 0, 0, False, idProf) < GetValueIsDBNull(zr2("ЗЕТмин")) Or
                                      GlZETBlockItog(zr2.Код, 0, 0, False, idProf) > GetValueIsDBNull(zr2("ЗЕТмакс")) Then
                            bBench = False
                            If Not iBench Then
                                ResultXml.WriteAttributeString("Отклонение", "1")
                                iBench = True
                            End If
                            ResultXml.WriteStartElement("Раздел")
                            ResultXml.WriteAttributeString("Название", zr.Цикл & ". " & zr2.Цикл)
                            ResultXml.WriteAttributeString("Факт", GlZETBlockItog(zr2.Код, 0, 0, False, idProf))
                            ResultXml.WriteAttributeString("Мин", GetValueIsDBNull(zr2("ЗЕТмин")))
                            ResultXml.WriteAttributeString("Макс", GetValueIsDBNull(zr2("ЗЕТмакс")))
                            ResultXml.WriteEndElement()
                        End If
                    Next
                End If
            Next
            If Not iBench Then
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If

        'Наполняемость по выборочным дисциплинам
        If Form.chkDVVpersent.Checked = True Then
            Dim fVal As Single
            ResultXml.WriteStartElement("По_Выбору")
            ' One percentage from GlPercentByDV(1000, idProf) serves both variants. Type 1
            ' requires at least 33.32. Type 2 requires the value to lie within NumericUpDown45 to
            ' NumericUpDown44, inclusive.
            fVal = GlPercentByDV(1000, idProf)
            If Form.chkDVVpersent1p3.Checked = True And Form.chkDVVpersent.Checked = True Then
                ResultXml.WriteAttributeString("Тип", "1")
                If fVal < 33.32 Then
                    bBench = False
                    ResultXml.WriteAttributeString("Отклонение", "1")
                    ResultXml.WriteAttributeString("Факт", fVal)
                Else
                    ResultXml.WriteAttributeString("Отклонение", "0")
                End If
            End If
            If Form.chkDVVpersent30.Checked = True And Form.chkDVVpersent.Checked = True Then
                ResultXml.WriteAttributeString("Тип", "2")
                If fVal < CInt(Form.NumericUpDown45.Value) Or fVal > CInt(Form.NumericUpDown44.Value) Then
                    bBench = False
                    ResultXml.WriteAttributeString("Отклонение", "1")
                    ResultXml.WriteAttributeString("Факт", fVal)
                    ResultXml.WriteAttributeString("Мин", Form.NumericUpDown45.Value)
                    ResultXml.WriteAttributeString("Макс", Form.NumericUpDown44.Value)
                Else
                    ResultXml.WriteAttributeString("Отклонение", "0")
                End If
            End If
            ResultXml.WriteEndElement()
        End If

        'минимальное количество зет для обычных и с ОВЗ
        iBench = False
        If Form.chkZETDiscMin.Checked = True Then
            ResultXml.WriteStartElement("Мин_ЗЕТ_Дис")
            ' Candidates are named rows of ТипОбъекта 1 or 2 with СчитатьБезЗЕТ false, narrowed by
            ' SelectProf. When chkZETDiscMinNotDB is ticked, rows with ВидОбъекта 2 or 3 are
            ' dropped as well.
            Dim findFact() As dsSOLBEFEN.ПланыСтрокиRow = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and (ТипОбъекта=" & 2 & " or ТипОбъекта=" & 1 & _
                ")" & If(Form.chkZETDiscMinNotDB.Checked = True, " and ВидОбъекта<>" & 2 & " and ВидОбъекта<>" & 3, "") & " and Дисциплина<>'' and СчитатьБезЗЕТ=false")
            For Each zr As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In findFact
                ' A row counts only if its block is not marked Факультативы. When
                ' chkZETDiscMinNotRazdel is ticked, the row must also be above nesting level 2, or
                ' at level 2 with ВидОбъекта 2 or 3; And binds tighter than Or in this test. A
                ' counted row fails when ЗЕТфакт is below NumericUpDown5. The detail loop repeats
                ' the same test, and the two must stay identical.
                If Rup.PlanDS.ПланыЦиклы.FindByКод(zr.КодБлока).Факультативы = False AndAlso Not ((zr.УровеньВложения > 2 Or zr.УровеньВложения = 2 And zr.ВидОбъекта <> 2 And zr.ВидОбъекта <> 3) And Form.chkZETDiscMinNotRazdel.Checked = True) _
                   AndAlso GetValueIsDBNull(zr("ЗЕТфакт")) < CInt(Form.NumericUpDown5.Value) Then
                    iBench = True
                    bBench = False
                    ResultXml.WriteAttributeString("Отклонение", "1")
                    Exit For
                End If
            Next
            ' The detail pass runs only after the first pass has written Отклонение="1", and it
            ' lists every failing row with its actual and normative ZET.
            If iBench Then
                For Each zr As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In findFact
                    If Rup.PlanDS.ПланыЦиклы.FindByКод(zr.КодБлока).Факультативы = False AndAlso Not ((zr.УровеньВложения > 2 Or zr.УровеньВложения = 2 And zr.ВидОбъекта <> 2 And zr.ВидОбъекта <> 3) And Form.chkZETDiscMinNotRazdel.Checked = True) _
                  AndAlso GetValueIsDBNull(zr("ЗЕТфакт")) < CInt(Form.NumericUpDown5.Value) Then
                        ResultXml.WriteStartElement("Дисциплина")
                        ResultXml.WriteAttributeString("Название", zr.Дисциплина)
                        ResultXml.WriteAttributeString("Факт", GetValueIsDBNull(zr("ЗЕТфакт")))
                        ResultXml.WriteAttributeString("Норма", CInt(Form.NumericUpDown5.Value))
                        ResultXml.WriteEndElement()
                    End If
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If

        'Целые ЗЕТ по дисциплинам и практикам
        iBench = False
        If Form.chkDiscZETIsInt.Checked = True Then
            ResultXml.WriteStartElement("Цел_ЗЕТ_Дис")
            ' Three row groups are checked for whole ZET values: ТипОбъекта 2 (labelled as
            ' disciplines), 3 (practices) and 6 (ГИА). Int(x) <> x detects a fractional value; for
            ' example, Int(2.5)=2 differs from 2.5.
            Dim zr() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=" & 2 & " and Дисциплина<>''")
            Dim zr1() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=" & 3 & " and Дисциплина<>''")
            Dim zr2() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=" & 6 & " and Дисциплина<>''")
            For Each Line As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In zr
                If Int(GetValueIsDBNull(Line("ЗЕТфакт"))) <> GetValueIsDBNull(Line("ЗЕТфакт")) Then
                    ResultXml.WriteAttributeString("Отклонение", "1")
                    bBench = False
                    iBench = True
                    Exit For
                End If
            Next
            ' The groups are scanned in order only until the first fractional value, which writes
            ' Отклонение. The detail pass afterwards lists every fractional row from all three
            ' groups.
            If Not iBench Then
                For Each Line As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In zr1
                    If Int(GetValueIsDBNull(Line("ЗЕТфакт"))) <> GetValueIsDBNull(Line("ЗЕТфакт")) Then
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        bBench = False
                        iBench = True
                        Exit For
                    End If
                Next
            End If
            If Not iBench Then
                For Each Line As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In zr2
                    If Int(GetValueIsDBNull(Line("ЗЕТфакт"))) <> GetValueIsDBNull(Line("ЗЕТфакт")) Then
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        bBench = False
                        iBench = True
                        Exit For
                    End If
                Next
            End If
            If iBench Then
                For Each Line As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In zr
                    If Int(GetValueIsDBNull(Line("ЗЕТфакт"))) <> GetValueIsDBNull(Line("ЗЕТфакт")) Then
                        ResultXml.WriteStartElement("Дисциплина")
                        ResultXml.WriteAttributeString("Название", "дисциплине """ & Line.Дисциплина)
                        ResultXml.WriteAttributeString("Факт", GetValueIsDBNull(Line("ЗЕТфакт")))
                        ResultXml.WriteEndElement()
                    End If
                Next
                For Each Line As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In zr1
                    If Int(GetValueIsDBNull(Line("ЗЕТфакт"))) <> GetValueIsDBNull(Line("ЗЕТфакт")) Then
                        ResultXml.WriteStartElement("Дисциплина")
                        ResultXml.WriteAttributeString("Название", "практике """ & Line.Дисциплина)
                        ResultXml.WriteAttributeString("Факт", GetValueIsDBNull(Line("ЗЕТфакт")))
                        ResultXml.WriteEndElement()
                    End If
                Next
                For Each Line As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In zr2
                    If Int(GetValueIsDBNull(Line("ЗЕТфакт"))) <> GetValueIsDBNull(Line("ЗЕТфакт")) Then
                        ResultXml.WriteStartElement("Дисциплина")
                        ResultXml.WriteAttributeString("Название", "ГИА """ & Line.Дисциплина)
                        ResultXml.WriteAttributeString("Факт", GetValueIsDBNull(Line("ЗЕТфакт")))
                        ResultXml.WriteEndElement()
                    End If
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If

        'Целые ЗЕТ по дисциплинам и практикам по курсам
        iBench = False
        ' Per-course whole-number check: for each discipline (ТипОбъекта 2) and practice (3) row,
        ' the Количество values of work type 50 and hours type 1 are summed per course from
        ' ПланыНовыеЧасы. A fractional sum is a deviation. The inner Exit For leaves only the
        ' course loop, so If iBench Then Exit For is needed to stop scanning rows.
        If Form.chkZETisInt.Checked = True And Form.rbtIntCourseZET.Checked = True Then
            ResultXml.WriteStartElement("Цел_ЗЕТ_Дис_Курс")
            Dim zr() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=" & 2 & " and Дисциплина<>''")
            Dim zr1() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=" & 3 & " and Дисциплина<>''")
            For Each Line As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In zr
                For GYPNUM = 1 To Rup.Plan.CountC
                    Dim iSumVRD As Single = GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)",
                                                                         "КодОбъекта=" & Line.Код & " and КодВидаРаботы=" & 50 &
                                                                         " and КодТипаЧасов=" & 1 &
                                                                                       " and Курс=" & GYPNUM))
                    If Int(iSumVRD) <> iSumVRD Then
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        bBench = False
                        iBench = True
                        Exit For
                    End If
                Next
                If iBench Then Exit For
            Next

            ' Practices are scanned only if no discipline failed. The detail pass below then
            ' revisits both groups and writes a Дисциплина element with the course number for each
            ' fractional sum.
            If Not iBench Then
                For Each Line As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In zr1
                    For GYPNUM = 1 To Rup.Plan.CountC
                        Dim iSumVRD As Single = GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)",
                                                                         "КодОбъекта=" & Line.Код & " and КодВидаРаботы=" & 50 &
                                                                         " and КодТипаЧасов=" & 1 &
                                                                                       " and Курс=" & GYPNUM))
                        If Int(iSumVRD) <> iSumVRD Then
                            ResultXml.WriteAttributeString("Отклонение", "1")
                            iBench = True
                            bBench = False
                            Exit For
                        End If
                    Next
                    If iBench Then Exit For
                Next
            End If
            If iBench Then
                For Each Line As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In zr
                    For GYPNUM = 1 To Rup.Plan.CountC
                        Dim iSumVRD As Single = GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)",
                                                                         "КодОбъекта=" & Line.Код & " and КодВидаРаботы=" & 50 &
                                                                         " and КодТипаЧасов=" & 1 &
                                                                                       " and Курс=" & GYPNUM))
                        If Int(iSumVRD) <> iSumVRD Then
                            ResultXml.WriteStartElement("Дисциплина")
                            ResultXml.WriteAttributeString("Название", "дисциплине """ & Line.Дисциплина)
                            ResultXml.WriteAttributeString("Курс", GYPNUM)
                            ResultXml.WriteAttributeString("Факт", iSumVRD)
                            ResultXml.WriteEndElement()
                        End If
                    Next
                Next
                For Each Line As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In zr1
                    For GYPNUM = 1 To Rup.Plan.CountC
                        Dim iSumVRD As Single = GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)",
                                                                         "КодОбъекта=" & Line.Код & " and КодВидаРаботы=" & 50 &
                                                                         " and КодТипаЧасов=" & 1 &
                                                                                       " and Курс=" & GYPNUM))
                        If Int(iSumVRD) <> iSumVRD Then
                            ResultXml.WriteStartElement("Дисциплина")
                            ResultXml.WriteAttributeString("Название", "практике """ & Line.Дисциплина)
                            ResultXml.WriteAttributeString("Курс", GYPNUM)
                            ResultXml.WriteAttributeString("Факт", iSumVRD)
                            ResultXml.WriteEndElement()
                        End If
                    Next
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If
        iBench = False
        'Целые ЗЕТ по дисциплинам и практикам по семестрам
        If Form.chkZETisInt.Checked = True And Form.rbtIntImestrZET.Checked = True Then
            ResultXml.WriteStartElement("Цел_ЗЕТ_Дис_Семестр")
            ' When FRup.CountS is 0, the check runs per semester: work type 50 for each course and
            ' semester 1..Rup.CountI, counting only rows without a session. Otherwise it runs per
            ' session 1..FRup.CountS with work type 1000, and the sum is divided by the row's
            ' ЧасовВЗЕТ. Example: 108 over 36 gives 3 and passes, while 90 over 36 gives 2.5 and
            ' fails.
            If FRup.CountS = 0 Then _
            ResultXml.WriteAttributeString("Тип", "в семестре") Else _
            ResultXml.WriteAttributeString("Тип", "по сессиям")
            Dim ci As String = ""
            Dim zr() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=" & 3 & " and Дисциплина<>''")
            ' Discipline rows are skipped only when ПризнакФизкультуры and СчитатьБезЗЕТ are both
            ' true. Practice rows have no such exclusion.
            Dim zr1() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=" & 2 & " and (ПризнакФизкультуры=False or СчитатьБезЗЕТ=False) and Дисциплина<>''")
            For Each Line As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In zr1
                For GYPNUM = 1 To Rup.CountC
                    For j = 1 To If(FRup.CountS = 0, Rup.CountI, FRup.CountS)
                        If FRup.CountS = 0 Then
                            ci = "КодОбъекта=" & Line.Код & " and КодВидаРаботы=" & 50 &
                                                                         " and КодТипаЧасов=" & 1 &
                                                                                       " and Курс=" & GYPNUM &
                                                                                        " and Семестр=" & j &
                                                                                        " and IsNull(Сессия,0)=0"
                        Else
                            ci = "КодОбъекта=" & Line.Код & " and КодВидаРаботы=1000 and КодТипаЧасов=" & 1 &
                                                                                       " and Курс=" & GYPNUM &
                                                                                        " and Сессия=" & j
                        End If
                        Dim iSumVRD As Single = GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", ci)) /
                            If(FRup.CountS = 0, 1, GetValueIsDBNull(Line("ЧасовВЗЕТ")))
                        If Int(iSumVRD) <> iSumVRD Then
                            ResultXml.WriteAttributeString("Отклонение", "1")
                            iBench = True
                            bBench = False
                            ' This Exit For leaves only the semester or session loop. The two If
                            ' iBench Then Exit For lines below carry the stop out through the
                            ' course loop and the row loop.
                            Exit For
                        End If
                    Next
                    If iBench Then Exit For
                Next
                If iBench Then Exit For
            Next

            ' Practices are checked with the same filters only when every discipline passed. The
            ' first failure anywhere writes Отклонение, and nothing more is scanned.
            If Not iBench Then
                For Each Line As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In zr
                    For GYPNUM = 1 To Rup.CountC
                        For j = 1 To If(FRup.CountS = 0, Rup.CountI, FRup.CountS)
                            If FRup.CountS = 0 Then
                                ci = "КодОбъекта=" & Line.Код & " and КодВидаРаботы=" & 50 &
                                                                             " and КодТипаЧасов=" & 1 &
                                                                                           " and Курс=" & GYPNUM &
                                                                                            " and Семестр=" & j &
                                                                                            " and IsNull(Сессия,0)=0"
                            Else
                                ci = "КодОбъекта=" & Line.Код & " and КодВидаРаботы=1000 and КодТипаЧасов=" & 1 &
                                                                                           " and Курс=" & GYPNUM &
                                                                                            " and Сессия=" & j
                            End If
                            Dim iSumVRD As Single = GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", ci)) /
                          If(FRup.CountS = 0, 1, GetValueIsDBNull(Line("ЧасовВЗЕТ")))
                            If Int(iSumVRD) <> iSumVRD Then
                                ResultXml.WriteAttributeString("Отклонение", "1")
                                iBench = True
                                bBench = False
                                Exit For
                            End If
                        Next
                        If iBench Then Exit For
                    Next
                    If iBench Then Exit For
                Next
            End If
            ' The detail pass rebuilds the same ci filters. It labels type 2 rows as disciplines
            ' and type 3 rows as practices.
            If iBench Then
                For Each Line As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In zr1
                    For GYPNUM = 1 To Rup.CountC
                        For j = 1 To If(FRup.CountS = 0, Rup.CountI, FRup.CountS)
                            If FRup.CountS = 0 Then
                                ci = "КодОбъекта=" & Line.Код & " and КодВидаРаботы=" & 50 &
                                                                             " and КодТипаЧасов=" & 1 &
                                                                                           " and Курс=" & GYPNUM &
                                                                                            " and Семестр=" & j &
                                                                                            " and IsNull(Сессия,0)=0"
                            Else
                                ci = "КодОбъекта=" & Line.Код & " and КодВидаРаботы=1000 and КодТипаЧасов=" & 1 &
                                                                                           " and Курс=" & GYPNUM &
                                                                                            " and Сессия=" & j
                            End If
                            Dim iSumVRD As Single = GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", ci)) /
                        If(FRup.CountS = 0, 1, GetValueIsDBNull(Line("ЧасовВЗЕТ")))
                            If Int(iSumVRD) <> iSumVRD Then

                                ResultXml.WriteStartElement("Дисциплина")
                                ResultXml.WriteAttributeString("Название", "дисциплине """ & Line.Дисциплина)
                                ' In semester mode the label shows the running semester number
                                ' (GYPNUM−1)*Rup.CountI + j. For example, course 3, semester 2
                                ' with 2 semesters per course gives the 6th semester. In session
                                ' mode the label names the course and the session instead.
                                If FRup.CountS = 0 Then _
                                ResultXml.WriteAttributeString("Семестр", " в " & ((GYPNUM - 1) * Rup.CountI + j) & "-м семестре") Else _
                                ResultXml.WriteAttributeString("Семестр", " на " & GYPNUM & "-м курсе " & " в " & j & "-ю сессию")
                                ResultXml.WriteAttributeString("Факт", iSumVRD)
                                ResultXml.WriteEndElement()

                            End If
                        Next
                    Next
                Next
                For Each Line As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In zr
                    For GYPNUM = 1 To Rup.CountC
                        For j = 1 To If(FRup.CountS = 0, Rup.CountI, FRup.CountS)
                            If FRup.CountS = 0 Then
                                ci = "КодОбъекта=" & Line.Код & " and КодВидаРаботы=" & 50 &
                                                                             " and КодТипаЧасов=" & 1 &
                                                                                           " and Курс=" & GYPNUM &
                                                                                            " and Семестр=" & j &
                                                                                            " and IsNull(Сессия,0)=0"
                            Else
                                ci = "КодОбъекта=" & Line.Код & " and КодВидаРаботы=1000 and КодТипаЧасов=" & 1 &
                                                                                           " and Курс=" & GYPNUM &
                                                                                            " and Сессия=" & j
                            End If
                            Dim iSumVRD As Single = GetValueIsDBNull(Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", ci)) /
                         If(FRup.CountS = 0, 1, GetValueIsDBNull(Line("ЧасовВЗЕТ")))
                            If Int(iSumVRD) <> iSumVRD Then

                                ResultXml.WriteStartElement("Дисциплина")
                                ResultXml.WriteAttributeString("Название", "практике """ & Line.Дисциплина)
                                If FRup.CountS = 0 Then _
                                ResultXml.WriteAttributeString("Семестр", " в " & ((GYPNUM - 1) * Rup.CountI + j) & "-м семестре") Else _
                                ResultXml.WriteAttributeString("Семестр", " на " & GYPNUM & "-м курсе " & " в " & j & "-ю сессию")
                                ResultXml.WriteAttributeString("Факт", iSumVRD)
                                ResultXml.WriteEndElement()

                            End If
                        Next
                    Next
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If

        'ЭКСПЕРТ В СРАВНЕНИИ С ПЛАНОМ
        If Form.chkZETExpertTrue.Checked = True Then
            ResultXml.WriteStartElement("ЗЕТ_Эксп_План")

            ' GlZETExpFullItogWithFTD and GlZETFullItogWithFTD must return equal totals. On a
            ' mismatch both values are written for comparison.
            If GlZETExpFullItogWithFTD(idProf) <> GlZETFullItogWithFTD(0, 0, False, idProf) Then
                ResultXml.WriteAttributeString("Отклонение", "1")
                bBench = False
                ResultXml.WriteAttributeString("Эксп", GlZETExpFullItogWithFTD(idProf))
                ResultXml.WriteAttributeString("План", GlZETFullItogWithFTD(0, 0, False, idProf))
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If

            ResultXml.WriteEndElement()
        End If

        'МИНИМАЛЬНОЕ КОЛИЧЕСТВО ЗЕТ ПО БАЗОВОЙ ЧАСТИ
        iBench = False
        If Form.chkMinBase.Checked = True Then
            Dim fsum9 As Single = 0
            ResultXml.WriteStartElement("ОбязЧасть")
            ' Rows of ТипОбъекта 5, 6 and 1 are left out, and only named rows with СчитатьВПлане
            ' true are kept.
            Dim zr() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта<>" & 5 & " and ТипОбъекта<>" & 6 & " and ТипОбъекта<>" & 1 & " and Дисциплина<>'' and СчитатьВПлане = true")
            For Each zr1 As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In zr
                ' Not binds looser than <> in Visual Basic, so this condition holds exactly when
                ' the row's block has ТипБлока equal to 2. Only those rows add their ЗЕТфакт to
                ' fsum9.
                If Not Rup.PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(zr1("КодБлока")))("ТипБлока") <> 2 Then
                    fsum9 = fsum9 + GetValueIsDBNull(zr1("ЗЕТфакт"))
                End If
            Next
            ' The share is 100*fsum9 divided by the overall total, and it must reach numMinBase.
            ' The reported value is rounded to one decimal with CInt(1000*x)/10; for example, 130
            ' of 240 gives 541.67, CInt gives 542, and the result is 54.2.
            If 100 * fsum9 / GlZETFullItog(0, 0, False, idProf) < Form.numMinBase.Value Then
                ResultXml.WriteAttributeString("Отклонение", "1")
                bBench = False
                ResultXml.WriteAttributeString("Факт", CInt(1000 * fsum9 / GlZETFullItog(0, 0, False, idProf)) / 10)
                ResultXml.WriteAttributeString("Норма", Form.numMinBase.Value)
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If

        'Количество зет по курсам (cопоставление
        If Form.chkOOPYearNew.Checked = True Then
            ResultXml.WriteStartElement("ЗЕТ_Курс_Новый")
            ' This is the same per-course comparison as the FormType 1 branch above, but it
            ' applies to every plan and uses NumericUpDown38. GYPNUM after the first pass again
            ' marks where the detail pass begins.
            For GYPNUM = 1 To Rup.CountC
                If GlZETFullItog(GYPNUM, 0, False, idProf) > 0 And CInt(Form.NumericUpDown38.Value) <> GlZETFullItog(GYPNUM, 0, False, idProf) _
                And Rup.GYP(GYPNUM).nW_Ex + Rup.GYP(GYPNUM).nW_G + Rup.GYP(GYPNUM).nW_D + Rup.GYP(GYPNUM).nW_Practices + Rup.GYP(GYPNUM).nW_T + Rup.GYP(GYPNUM).nW_K > 28 Then
                    bBench = False
                    ResultXml.WriteAttributeString("Отклонение", "1")
                    Exit For
                End If
            Next
            If GYPNUM <= Rup.CountC Then
                For j = GYPNUM To Rup.CountC
                    If GlZETFullItog(j, 0, False, idProf) > 0 And CInt(Form.NumericUpDown38.Value) <> GlZETFullItog(j, 0, False, idProf) _
                    And Rup.GYP(j).nW_Ex + Rup.GYP(j).nW_IGA + Rup.GYP(j).nW_Practices + Rup.GYP(j).nW_T + Rup.GYP(j).nW_K > 28 Then
                        ResultXml.WriteStartElement("Курс")
                        ResultXml.WriteAttributeString("Номер", j)
                        ResultXml.WriteAttributeString("Норма", "не соответствует норме " & Form.NumericUpDown38.Value)
                        ResultXml.WriteAttributeString("Факт", GlZETFullItog(j, 0, False, idProf))
                        ResultXml.WriteEndElement()
                    End If
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If

            ResultXml.WriteEndElement()
        End If
    End Sub

End Class
