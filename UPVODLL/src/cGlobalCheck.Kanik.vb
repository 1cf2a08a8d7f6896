' Runs a series of calendar-schedule checks for one plan and writes each enabled check as one XML
' element on ResultXml. Each check is switched on by its own checkbox on Form and reads the Rup
' and FRup plan data, the graph cell table ПланыГрафикиЯчейки and the Заезды session rows. Every
' element gets an Отклонение attribute of "1" or "0", and failing items are added as child
' elements. Any deviation sets the shared field bBench to False, and nothing here sets it back to
' True. Most checks make two passes: the first stops at the first deviation so that Отклонение is
' written before any child element, as XmlTextWriter accepts attributes only ahead of element
' content, and the second pass repeats the same tests to write the details.
Imports SOLBEFEN
Imports System.Data.SqlClient
Imports DRANOLOR.classes
Imports DevExpress.Office.Utils
Imports System.Xml
Imports System.Math


Partial Public Class cGlobalCheck


#Region "Календарный учебный график"

    ''' <summary>
    ''' Sections run in a fixed order and write sibling elements into whatever element the caller
    ''' has open on ResultXml. The locals below are shared scratch variables across sections, so
    ''' each section resets the ones it reads. idProf is only passed on to the plan-total helpers.
    ''' </summary>
    Private Sub Kanik(ByRef ResultXml As System.Xml.XmlTextWriter, ByVal idProf As Integer)

        ' kurs is the course number from 1 and Line the part of the course from 1. Together they
        ' give the semester index (kurs - 1) * CountI + Line, which is used both in column names
        ' and in the report.
        Dim kurs As Integer
        Dim Line As Integer

        ' ok records that the current section has found a deviation. It starts False here and is
        ' set back to False before each later section that reads it.
        Dim ok As Boolean = False
        Dim k As Integer
        Dim m As Integer
        Dim row As DataRow
        Dim flag As Boolean
        Dim flagIGA As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim rows() As DataRow
        Dim w As Integer
        Dim rowPlan As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
        Dim rowsPlan() As DataRow
        Dim rr As Integer

#Region "Недели практик"

        ' Practice weeks check. For every course part, the weeks and days of each practice kind in
        ' the graph must equal the plan totals. When DetailGiA is off, the graph's attestation
        ' weeks must also equal the sum of the plan's attestation rows.
        If Form.chkPracticsWeeksCorrrect.Checked = True Then
            ResultXml.WriteStartElement("Нед_Прак")
            ' The extra heading text is an attribute of Нед_Прак, so it has to be written here,
            ' before any Семестр child.
            If Rup.EduSPO3p Or Rup.EduSPO3pp Or Not Rup.EduSPO_NPO Then
                ResultXml.WriteAttributeString("Доп_Заголовок", " и ГИА")
            End If
            ' Pass one stops at the first course part with a deviation. Pass two, after the label
            ' Vi, visits every course part again.
            For kurs = 1 To Rup.Plan.CountC
                For Line = 1 To Rup.Plan.CountI
                    Try
                        ' Every practice kind in the reference table is compared. The three nested
                        ' Not conditions drop kinds that this plan setup does not compare one by
                        ' one.
                        For Each row In Rup.PlanDS.СправочникВидыПрактик.Rows

                            ' ВКРНПО is left out when DinIGA is set and DetailGiA is off. ГосАтт2k
                            ' is left out when GinIGA is set and the plan is not EduSPO_NPO.
                            If Not (CInt(row("Код")) = CNs.ВКРНПО And Rup.DinIGA = True And Rup.DetailGiA = False) Then
                                If Not (CInt(row("Код")) = CNs.ГосАтт2k And Rup.GinIGA = True And Rup.EduSPO_NPO = False) Then

                                    ' For EduSPO_NPO plans with DetailGiA off, ПодготовкаКВКР,
                                    ' ГосАтт2k and ПодготовкаКГА are also left out. For those
                                    ' plans only the remaining kinds are compared kind by kind.
                                    If Not (Rup.EduSPO_NPO = True And Rup.DetailGiA = False And (CInt(row("Код")) = CNs.ПодготовкаКВКР Or CInt(row("Код")) = CNs.ГосАтт2k Or CInt(row("Код")) = CNs.ПодготовкаКГА)) Then

                                        ' flag is True for ВКРНПО or ПодготовкаКВКР when DinIGA is
                                        ' set, and for ГосАтт2k or ПодготовкаКГА when GinIGA is
                                        ' set. In this pass it is only handed to GlPlanWeeks_Cons
                                        ' and GlPlanDays_Cons.
                                        flag = ((CInt(row("Код")) = CNs.ВКРНПО Or CInt(row("Код")) = CNs.ПодготовкаКВКР) And Rup.DinIGA = True) Or ((CInt(row("Код")) = CNs.ГосАтт2k Or CInt(row("Код")) = CNs.ПодготовкаКГА) And Rup.GinIGA = True)

                                        ' Both sides are turned into days at six days per week. A
                                        ' split of 1 week 6 days therefore equals 2 weeks 0 days
                                        ' (12 = 12), while 2 weeks 3 days (15) against 2 weeks 4
                                        ' days (16) is a deviation.
                                        If Rup.GYP(kurs, Line).GrWeeks_Conc(CInt(GetValueIsDBNull(row("Код")))) * 6 + Rup.GYP(kurs, Line).GrDays_Conc(CInt(GetValueIsDBNull(row("Код")))) <> GlPlanWeeks_Cons(kurs, Line, CInt(GetValueIsDBNull(row("Код"))), idProf, flag) * 6 + GlPlanDays_Cons(kurs, Line, CInt(GetValueIsDBNull(row("Код"))), idProf, flag) Then
                                            ResultXml.WriteAttributeString("Отклонение", "1")
                                            ok = True
                                            bBench = False
                                            ' Отклонение is written once, and the jump leaves the
                                            ' kind loop through the empty Finally. At Vix the
                                            ' attestation test is then skipped because ok is
                                            ' already True.
                                            GoTo Vix
                                        End If
                                    End If
                                End If
                            End If


                        Next
                    Finally
                    End Try
' Control reaches this label either when the kind loop ends without a deviation or from the jump
' above.
Vix:

                    ' The attestation total is compared only when no deviation has been found yet
                    ' and DetailGiA is off.
                    If ok = False And Rup.DetailGiA = False Then

                        'n_G
                        j = 0
                        ' j and k collect the weeks and days of every matching plan row for this
                        ' semester before they are compared.
                        k = 0
                        ' Plan rows of type Практики that are not of kind ВидПрактики, with a
                        ' non-empty Дисциплина, counted in the plan, and passing the
                        ' DefFilterOOPCode filter.
                        rows = Rup.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & CNs.Практики & " and ВидОбъекта<>" & CNs.ВидПрактики & " and Дисциплина<>'' and СчитатьВПлане=true and " & Rup.DefFilterOOPCode("КодООП", 0))
                        For w = 0 To rows.Length - 1
                            rowPlan = CType(rows(w), SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow)
                            ' Each plan row is looked up by its Код in the ModulPlan table for its
                            ' nesting level. A row with no match adds nothing.
                            rowsPlan = Rup.ModulPlan(rowPlan.УровеньВложения).Select("ID =" & rowPlan.Код)
                            If rowsPlan.Length > 0 Then
                                j = j + GetValueIsDBNull(rowsPlan(0)("Weeks" & (kurs - 1) * Rup.CountI + Line))
                                k = k + GetValueIsDBNull(rowsPlan(0)("Days" & (kurs - 1) * Rup.CountI + Line))
                            End If
                        Next

                        ' Days above five are carried into weeks, so j = 3, k = 14 becomes j = 5,
                        ' k = 2. The product j * 6 + k is the same before and after the carry; the
                        ' carry matters where j and k are printed as weeks and days.
                        If k > 5 Then
                            j = j + k \ 6
                            k = k Mod 6
                        End If

                        'n_W
                        If Rup.GYP(kurs, Line).nW_IGA * 6 + Rup.GYP(kurs, Line).nD_IGA <> j * 6 + k Then
                            ResultXml.WriteAttributeString("Отклонение", "1")
                            ok = True
                            bBench = False
                        End If

                    End If

                    ' The first deviation ends both loops. The remaining semesters are visited by
                    ' the detail pass that follows.
                    If ok = True Then
                        GoTo Vi
                    End If

                Next
            Next
Vi:
            ' Detail pass. Each semester is tested again with the same conditions, and only a
            ' semester with a deviation gets a Семестр element. This relies on Отклонение having
            ' been written above, before any child.
            If ok = True Then

                For kurs = 1 To Rup.Plan.CountC
                    For Line = 1 To Rup.Plan.CountI
                        ' Here flag means that this semester has a deviation. flagIGA carries the
                        ' DinIGA/GinIGA tie during the test, so flag is not overwritten while it
                        ' is being decided.
                        flag = False
                        Try
                            For Each row In Rup.PlanDS.СправочникВидыПрактик.Rows

                                If Not (CInt(row("Код")) = CNs.ВКРНПО And Rup.DinIGA = True And Rup.DetailGiA = False) Then
                                    If Not (CInt(row("Код")) = CNs.ГосАтт2k And Rup.GinIGA = True And Rup.EduSPO_NPO = False) Then

                                        If Not (Rup.EduSPO_NPO = True And Rup.DetailGiA = False And (CInt(row("Код")) = CNs.ПодготовкаКВКР Or CInt(row("Код")) = CNs.ГосАтт2k Or CInt(row("Код")) = CNs.ПодготовкаКГА)) Then

                                            flagIGA = ((CInt(row("Код")) = CNs.ВКРНПО Or CInt(row("Код")) = CNs.ПодготовкаКВКР) And Rup.DinIGA = True) Or ((CInt(row("Код")) = CNs.ГосАтт2k Or CInt(row("Код")) = CNs.ПодготовкаКГА) And Rup.GinIGA = True)

                                            If Rup.GYP(kurs, Line).GrWeeks_Conc(CInt(GetValueIsDBNull(row("Код")))) * 6 + Rup.GYP(kurs, Line).GrDays_Conc(CInt(GetValueIsDBNull(row("Код")))) <> GlPlanWeeks_Cons(kurs, Line, CInt(GetValueIsDBNull(row("Код"))), idProf, flagIGA) * 6 + GlPlanDays_Cons(kurs, Line, CInt(GetValueIsDBNull(row("Код"))), idProf, flagIGA) Then
                                                flag = True
                                                ' One differing kind is enough to emit the semester,
                                                ' so the rest of the kinds are skipped.
                                                GoTo Viz
                                            End If
                                        End If
                                    End If
                                End If


                            Next
                        Finally
                        End Try

Viz:

                        ' Attestation is tested only when no practice kind differed, because flag
                        ' is already True otherwise.
                        If flag = False And Rup.DetailGiA = False Then

                            'n_G
                            j = 0
                            k = 0
                            rows = Rup.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & CNs.Практики & " and ВидОбъекта<>" & CNs.ВидПрактики & " and Дисциплина<>'' and СчитатьВПлане=true and " & Rup.DefFilterOOPCode("КодООП", 0))
                            For w = 0 To rows.Length - 1
                                rowPlan = CType(rows(w), SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow)
                                rowsPlan = Rup.ModulPlan(rowPlan.УровеньВложения).Select("ID =" & rowPlan.Код)
                                If rowsPlan.Length > 0 Then
                                    j = j + GetValueIsDBNull(rowsPlan(0)("Weeks" & (kurs - 1) * Rup.CountI + Line))
                                    k = k + GetValueIsDBNull(rowsPlan(0)("Days" & (kurs - 1) * Rup.CountI + Line))
                                End If
                            Next

                            If k > 5 Then
                                j = j + k \ 6
                                k = k Mod 6
                            End If

                            'n_W
                            If Rup.GYP(kurs, Line).nW_IGA * 6 + Rup.GYP(kurs, Line).nD_IGA <> j * 6 + k Then
                                flag = True
                            End If
                        End If

                        ' ПоКурсам is "1" when CountI is 1; in that case Номер, (kurs - 1) * 1 +
                        ' 1, equals the course number.
                        If flag = True Then
                            ResultXml.WriteStartElement("Семестр")
                            ResultXml.WriteAttributeString("Номер", ((kurs - 1) * Rup.CountI + Line).ToString)
                            ResultXml.WriteAttributeString("ПоКурсам", If(Rup.CountI = 1, "1", "0"))
                            Try
                                ' The kind loop runs a third time, now writing one Вид child for
                                ' each kind that differs. flag is reused for the DinIGA/GinIGA tie
                                ' here. Its semester meaning has already been used, and it is
                                ' reset at the top of the next semester.
                                For Each row In Rup.PlanDS.СправочникВидыПрактик.Rows
                                    If Not (CInt(row("Код")) = CNs.ВКРНПО And Rup.DinIGA = True And Rup.DetailGiA = False) Then
                                        If Not (CInt(row("Код")) = CNs.ГосАтт2k And Rup.GinIGA = True And Rup.EduSPO_NPO = False) Then
                                            If Not (Rup.EduSPO_NPO = True And Rup.DetailGiA = False And (CInt(row("Код")) = CNs.ПодготовкаКВКР Or CInt(row("Код")) = CNs.ГосАтт2k Or CInt(row("Код")) = CNs.ПодготовкаКГА)) Then

                                                flag = ((CInt(row("Код")) = CNs.ВКРНПО Or CInt(row("Код")) = CNs.ПодготовкаКВКР) And Rup.DinIGA = True) Or ((CInt(row("Код")) = CNs.ГосАтт2k Or CInt(row("Код")) = CNs.ПодготовкаКГА) And Rup.GinIGA = True)

                                                If Rup.GYP(kurs, Line).GrWeeks_Conc(CInt(GetValueIsDBNull(row("Код")))) * 6 + Rup.GYP(kurs, Line).GrDays_Conc(CInt(GetValueIsDBNull(row("Код")))) <> GlPlanWeeks_Cons(kurs, Line, CInt(GetValueIsDBNull(row("Код"))), idProf, flag) * 6 + GlPlanDays_Cons(kurs, Line, CInt(GetValueIsDBNull(row("Код"))), idProf, flag) Then

                                                    ResultXml.WriteStartElement("Вид")

                                                    Dim Vid_Pr As String = ""
                                                    ' Maps the kind code to the Russian name used in the
                                                    ' report. Any code outside these cases keeps an
                                                    ' empty Название.
                                                    Select Case GetValueIsDBNull(row("Код"))
                                                        Case CNs.УчПрактика
                                                            Vid_Pr = "учебную практику"
                                                        Case CNs.ПроизПрактика
                                                            Vid_Pr = "производственную практику"
                                                        Case CNs.ПреддипPrakt
                                                            Vid_Pr = "преддипломную практику"
                                                        Case CNs.НИР
                                                            Vid_Pr = "НИР"
                                                        Case CNs.ПодготовкаКВКР
                                                            Vid_Pr = "подготовку ВКР"
                                                        Case CNs.ВКРНПО
                                                            ' ВКРНПО and ГосАтт2k are worded differently for
                                                            ' EduSPO_NPO plans, using FRup rather than Rup.
                                                            Vid_Pr = If(FRup.EduSPO_NPO, "защиту ВКР", "ВКР")
                                                        Case CNs.ПодготовкаКГА
                                                            Vid_Pr = "подготовку к гос. экзамену"
                                                        Case CNs.ГосАтт2k
                                                            Vid_Pr = If(FRup.EduSPO_NPO, "защиту гос. экзамена", "гос. экзамены и/или защиту")
                                                        Case CNs.ПроизПрактика
                                                            Vid_Pr = "практику"
                                                        Case CNs.ОбучСимул
                                                            Vid_Pr = "обучающий симуляционный курс"
                                                    End Select

                                                    ResultXml.WriteAttributeString("Название", Vid_Pr)

                                                    ' Graph and plan weeks and days are fetched again,
                                                    ' each on its own, so they can be printed as weeks
                                                    ' plus days.
                                                    Dim n_weeks_gr As Integer = Rup.GYP(kurs, Line).GrWeeks_Conc(CInt(GetValueIsDBNull(row("Код"))))
                                                    Dim n_days_gr As Integer = Rup.GYP(kurs, Line).GrDays_Conc(CInt(GetValueIsDBNull(row("Код"))))

                                                    Dim n_weeks_plan As Integer = GlPlanWeeks_Cons(kurs, Line, CInt(GetValueIsDBNull(row("Код"))), idProf, flag)
                                                    Dim n_days_plan As Integer = GlPlanDays_Cons(kurs, Line, CInt(GetValueIsDBNull(row("Код"))), idProf, flag)

                                                    Dim string_weeks_gr As String = ""
                                                    Dim string_days_gr As String = ""
                                                    Dim string_weeks_plan As String = ""
                                                    Dim string_days_plan As String = ""

                                                    ' Noun form for the week count. 1 takes неделя, 2 to
                                                    ' 4 take недели, and 0 and all other values take
                                                    ' недель. The whole number is matched, not its last
                                                    ' digit.
                                                    Select Case n_weeks_gr
                                                        Case 0
                                                            string_weeks_gr = " недель"
                                                        Case 1
                                                            string_weeks_gr = " неделя"
                                                        Case 2 To 4
                                                            string_weeks_gr = " недели"
                                                        Case Else
                                                            string_weeks_gr = " недель"
                                                    End Select

                                                    Select Case n_weeks_plan
                                                        Case 0
                                                            string_weeks_plan = " недель"
                                                        Case 1
                                                            string_weeks_plan = " неделя"
                                                        Case 2 To 4
                                                            string_weeks_plan = " недели"
                                                        Case Else
                                                            string_weeks_plan = " недель"
                                                    End Select


                                                    ' Day forms follow the same scheme. A count of 0
                                                    ' falls to дней but is never printed, because the
                                                    ' day part is left out when the count is zero.
                                                    Select Case n_days_gr
                                                        Case 1
                                                            string_days_gr = " день "
                                                        Case 2 To 4
                                                            string_days_gr = " дня "
                                                        Case Else
                                                            string_days_gr = " дней "
                                                    End Select

                                                    Select Case n_days_plan
                                                        Case 1
                                                            string_days_plan = " день "
                                                        Case 2 To 4
                                                            string_days_plan = " дня "
                                                        Case Else
                                                            string_days_plan = " дней "
                                                    End Select

                                                    ' For example, 3 weeks 2 days prints as "3 недели и
                                                    ' 2 дня " and 5 weeks 0 days as "5 недель".
                                                    ResultXml.WriteAttributeString("График", n_weeks_gr & string_weeks_gr & If(n_days_gr > 0, " и " & n_days_gr & string_days_gr, ""))
                                                    ResultXml.WriteAttributeString("План", n_weeks_plan & string_weeks_plan & If(n_days_plan > 0, " и " & n_days_plan & string_days_plan, ""))
                                                    ResultXml.WriteEndElement()

                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            Finally
                            End Try

                            ' Attestation detail, written only when DetailGiA is off. It is a Вид
                            ' named ГИА holding the graph's nW_IGA/nD_IGA against the summed plan
                            ' weeks and days.
                            If Rup.DetailGiA = False Then

                                'n_W
                                Dim n_w As Integer = Rup.GYP(kurs, Line).nW_IGA
                                Dim n_d As Integer = Rup.GYP(kurs, Line).nD_IGA

                                'n_G
                                j = 0
                                k = 0
                                ' Same plan-row sum as in the first pass. Here j and k are
                                ' printed, so the carry of days above five gives a value such as 5
                                ' weeks 2 days rather than 3 weeks 14 days.
                                rows = Rup.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & CNs.Практики & " and ВидОбъекта<>" & CNs.ВидПрактики & " and Дисциплина<>'' and СчитатьВПлане=true and " & Rup.DefFilterOOPCode("КодООП", 0))
                                For w = 0 To rows.Length - 1
                                    rowPlan = CType(rows(w), SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow)
                                    rowsPlan = Rup.ModulPlan(rowPlan.УровеньВложения).Select("ID =" & rowPlan.Код)
                                    If rowsPlan.Length > 0 Then
                                        j = j + GetValueIsDBNull(rowsPlan(0)("Weeks" & (kurs - 1) * Rup.CountI + Line))
                                        k = k + GetValueIsDBNull(rowsPlan(0)("Days" & (kurs - 1) * Rup.CountI + Line))
                                    End If
                                Next

                                If k > 5 Then
                                    j = j + k \ 6
                                    k = k Mod 6
                                End If

                                'n_W
                                If Rup.GYP(kurs, Line).nW_IGA * 6 + Rup.GYP(kurs, Line).nD_IGA <> j * 6 + k Then


                                    ResultXml.WriteStartElement("Вид")
                                    ResultXml.WriteAttributeString("Название", "ГИА")

                                    Dim n_weeks_gr As Integer = Rup.GYP(kurs, Line).nW_IGA
                                    Dim n_days_gr As Integer = Rup.GYP(kurs, Line).nD_IGA

                                    Dim n_weeks_plan As Integer = j
                                    Dim n_days_plan As Integer = k

                                    Dim string_weeks_gr As String = ""
                                    Dim string_days_gr As String = ""
                                    Dim string_weeks_plan As String = ""
                                    Dim string_days_plan As String = ""

                                    Select Case n_weeks_gr
                                        Case 0
                                            string_weeks_gr = " недель"
                                        Case 1
                                            string_weeks_gr = " неделя"
                                        Case 2 To 4
                                            string_weeks_gr = " недели"
                                        Case Else
                                            string_weeks_gr = " недель"
                                    End Select

                                    Select Case n_weeks_plan
                                        Case 0
                                            string_weeks_plan = " недель"
                                        Case 1
                                            string_weeks_plan = " неделя"
                                        Case 2 To 4
                                            string_weeks_plan = " недели"
                                        Case Else
                                            string_weeks_plan = " недель"
                                    End Select


                                    Select Case n_days_gr
                                        Case 1
                                            string_days_gr = " день "
                                        Case 2 To 4
                                            string_days_gr = " дня "
                                        Case Else
                                            string_days_gr = " дней "
                                    End Select

                                    Select Case n_days_plan
                                        Case 1
                                            string_days_plan = " день "
                                        Case 2 To 4
                                            string_days_plan = " дня "
                                        Case Else
                                            string_days_plan = " дней "
                                    End Select

                                    ResultXml.WriteAttributeString("График", n_weeks_gr & string_weeks_gr & If(n_days_gr > 0, " и " & n_days_gr & string_days_gr, ""))
                                    ResultXml.WriteAttributeString("План", n_weeks_plan & string_weeks_plan & If(n_days_plan > 0, " и " & n_days_plan & string_days_plan, ""))
                                    ResultXml.WriteEndElement()
                                End If

                            End If

                            ' Closes the Семестр element opened for this semester.
                            ResultXml.WriteEndElement()

                        End If

                    Next
                Next
            Else
                ' No course part differed in the first pass.
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If

            ' Closes Нед_Прак; it is written whenever the checkbox is on, even with no children.
            ResultXml.WriteEndElement()

        End If
#End Region

#Region "Недели каникул (если есть продолжительность курса в неделях)"

        ok = False
        ' Holiday weeks per course, for plans that are none of EduBak, EduMag or EduSpec.
        ' Нед_Каник_Новый covers exactly those three kinds, so when the checkbox is on only one of
        ' the two elements is written.
        If Form.chkHolidaysWeeks.Checked = True And FRup.EduBak = False And FRup.EduMag = False And FRup.EduSpec = False Then
            ResultXml.WriteStartElement("Нед_Каник")
            For kurs = 1 To Rup.Plan.CountC
                ' A course is tested only when it has hours and the next course also has hours.
                ' The last course, and a course followed by one without hours, are never tested.
                If Rup.ModulPlan.HoursFullItogWithFTD(kurs) > 0 Then
                    If kurs < Rup.Plan.CountC Then
                        If Rup.ModulPlan.HoursFullItogWithFTD(kurs + 1) > 0 Then
                            ' / is floating division, so days count as sixths of a week: 8 weeks 3
                            ' days is 8.5. With a maximum of 10, 10 weeks 1 day (about 10.17)
                            ' already deviates. The limits are the form values converted with
                            ' Convert.ToInt32.
                            If Rup.Plan.GYP(kurs).nW_K + (Rup.Plan.GYP(kurs).nD_K) / 6 > Convert.ToInt32(Form.numHolidaysWeeksMax.Value) Or Rup.Plan.GYP(kurs).nW_K + (Rup.Plan.GYP(kurs).nD_K) / 6 < Convert.ToInt32(Form.numHolidaysWeeksMin.Value) Then
                                ResultXml.WriteAttributeString("Отклонение", "1")
                                ok = True
                                bBench = False
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
            If ok = True Then
                ' The second pass writes a Курс element for each course that fails the same test.
                ' The tests are repeated word for word, so both passes agree.
                For kurs = 1 To Rup.Plan.CountC
                    If Rup.ModulPlan.HoursFullItogWithFTD(kurs) > 0 Then
                        If kurs < Rup.Plan.CountC Then
                            If Rup.ModulPlan.HoursFullItogWithFTD(kurs + 1) > 0 Then
                                If Rup.Plan.GYP(kurs).nW_K + (Rup.Plan.GYP(kurs).nD_K) / 6 > Convert.ToInt32(Form.numHolidaysWeeksMax.Value) Or Rup.Plan.GYP(kurs).nW_K + (Rup.Plan.GYP(kurs).nD_K) / 6 < Convert.ToInt32(Form.numHolidaysWeeksMin.Value) Then
                                    ResultXml.WriteStartElement("Курс")
                                    ResultXml.WriteAttributeString("Номер", kurs)
                                    ' Факт prints the raw weeks and days, with both noun forms
                                    ' given in the text.
                                    ResultXml.WriteAttributeString("Факт", Rup.Plan.GYP(kurs).nW_K & " недели(ь) и " & Rup.Plan.GYP(kurs).nD_K & " дня(ей)")
                                    ResultXml.WriteAttributeString("Мин", Form.numHolidaysWeeksMin.Value)
                                    ResultXml.WriteAttributeString("Макс", Form.numHolidaysWeeksMax.Value)
                                    ResultXml.WriteEndElement()
                                End If
                            End If
                        End If
                    End If
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If

#End Region


#Region "Каникулы курса в часах (если есть продолжительность курса в днях)"

        ok = False
        ' Course length check, applied only to EduVPO plans whose TypeViewGYPPivot is 1. Any
        ' course with a CountItogoDays above 366 is a deviation.
        If Form.chkItogoDaysOnCourse.Checked = True Then

            If FRup.EduVPO = True Then
                If FRup.TypeViewGYPPivot = 1 Then

                    ResultXml.WriteStartElement("Продолжительность_курса")

                    For kurs = 1 To Rup.Plan.CountC
                        If Rup.GYP(kurs).CountItogoDays > 366 Then
                            ResultXml.WriteAttributeString("Отклонение", "1")
                            ok = True
                            bBench = False
                            Exit For
                        End If
                    Next

                    If ok = True Then

                        For kurs = 1 To Rup.Plan.CountC
                            rr = Rup.GYP(kurs).CountItogoDays
                            If rr > 366 Then
                                Dim string_days As String = ""

                                ' Noun form from the last digit: 371 gives день, 372 to 374 give
                                ' дня, and other values give дней.
                                Select Case rr Mod 10
                                    Case 1
                                        string_days = " день"
                                    Case 2 To 4
                                        string_days = " дня"
                                    Case Else
                                        string_days = " дней"
                                End Select

                                ResultXml.WriteStartElement("Курс")
                                ResultXml.WriteAttributeString("Номер", kurs)
                                ResultXml.WriteAttributeString("Факт", rr & string_days)
                                ResultXml.WriteEndElement()
                            End If
                        Next

                    Else
                        ResultXml.WriteAttributeString("Отклонение", "0")
                    End If
                    ResultXml.WriteEndElement()
                End If
            End If
        End If

#End Region

#Region "Каникулы курса в днях (если есть продолжительность курса в неделях)"

        ok = False
        If Form.chkHolidaysWeeks.Checked = True Then

            ' Holiday norms by study length for EduBak, EduMag and EduSpec plans. With
            ' TypeViewGYPPivot = 0 they are counted in weeks, as Single values. Otherwise they are
            ' counted in calendar days from the course's cells.
            If FRup.EduBak = True Or FRup.EduMag = True Or FRup.EduSpec = True Then
                ResultXml.WriteStartElement("Нед_Каник_Новый")
                For kurs = 1 To Rup.Plan.CountC
                    If Rup.TypeViewGYPPivot = 0 Then
                        Dim count_ned As Single = Rup.CountNedEduCourse(kurs)
                        Dim count_ned_kan As Single = Rup.CountNedKanikCourse(kurs)

                        ' More than 39 study weeks needs 7 to 10 holiday weeks, 12 to 39 needs 3
                        ' to 7, and fewer than 12 allows at most 2. The bands don't overlap, so
                        ' each course falls in exactly one. For example, 40 study weeks with 6
                        ' holiday weeks fails the first band.
                        If (count_ned > 39 And (count_ned_kan < 7 Or count_ned_kan > 10)) Or
                           (count_ned <= 39 And count_ned >= 12 And (count_ned_kan < 3 Or count_ned_kan > 7)) Or
                           (count_ned < 12 And count_ned_kan > 2) Then
                            ResultXml.WriteAttributeString("Отклонение", "1")
                            ok = True
                            bBench = False
                            Exit For
                        End If

                    Else
                        Dim count_days As Integer = Rup.GYP(kurs).CountItogoDays
                        Dim count_days_kan As Integer = Rup.GYP(kurs).CountSymbolDays(CNs.Каникулы)
                        ' More than 300 days needs 49 to 70 holiday days, 100 to 300 needs 21 to
                        ' 49, and under 100 allows at most 14. A course of 250 days with 20
                        ' holiday days fails.
                        If (count_days > 300 AndAlso (count_days_kan < 49 OrElse count_days_kan > 70)) OrElse
                           (count_days >= 100 AndAlso count_days <= 300 AndAlso (count_days_kan < 21 OrElse count_days_kan > 49)) OrElse
                           (count_days < 100 AndAlso count_days_kan > 14) Then
                            ResultXml.WriteAttributeString("Отклонение", "1")
                            ok = True
                            bBench = False
                            Exit For
                        End If
                    End If

                Next
                If ok = True Then
                    ' The detail pass tests each band on its own, so note holds the norm text for
                    ' the course's band. Because the bands are disjoint, at most one of the
                    ' assignments runs for a course.
                    For kurs = 1 To Rup.Plan.CountC
                        If Rup.TypeViewGYPPivot = 0 Then
                            Dim count_ned As Single = Rup.CountNedEduCourse(kurs)
                            Dim count_ned_kan As Single = Rup.CountNedKanikCourse(kurs)

                            Dim note As String = ""
                            Dim diff_norm As Boolean = False
                            If count_ned > 39 Then
                                If count_ned_kan < 7 OrElse count_ned_kan > 10 Then
                                    diff_norm = True
                                    note = "не менее 7 и не более 10 недель"
                                End If
                            End If
                            If count_ned <= 39 AndAlso count_ned >= 12 Then
                                If count_ned_kan < 3 OrElse count_ned_kan > 7 Then
                                    diff_norm = True
                                    note = "не менее 3 и не более 7 недель"
                                End If
                            End If
                            If count_ned < 12 AndAlso count_ned_kan > 2 Then
                                diff_norm = True
                                note = "не более 2 недель"
                            End If
                            If diff_norm Then
                                ResultXml.WriteStartElement("Курс")
                                ResultXml.WriteAttributeString("Номер", kurs)
                                ' Продолжительность is the study week count used in the test.
                                ResultXml.WriteAttributeString("Продолжительность", count_ned & " недели(ь)")
                                ' Факт prints the course's holiday weeks and days as nW_K and nD_K
                                ' of Rup.Plan.GYP.
                                ResultXml.WriteAttributeString("Факт", Rup.Plan.GYP(kurs).nW_K & " недели(ь) и " & Rup.Plan.GYP(kurs).nD_K & " дня(ей)")
                                ResultXml.WriteAttributeString("Норма", note)
                                ResultXml.WriteEndElement()
                            End If
                        Else
                            Dim count_days As Integer = Rup.GYP(kurs).CountItogoDays
                            Dim count_days_kan As Integer = Rup.GYP(kurs).CountSymbolDays(CNs.Каникулы)

                            Dim note As String = ""
                            Dim diff_norm As Boolean = False
                            If count_days > 300 Then
                                If count_days_kan < 49 OrElse count_days_kan > 70 Then
                                    diff_norm = True
                                    note = "не менее 49 и не более 70 календарных дней"
                                End If
                            End If
                            If count_days >= 100 AndAlso count_days <= 300 Then
                                If count_days_kan < 21 OrElse count_days_kan > 49 Then
                                    diff_norm = True
                                    note = "не менее 21 и не более 49 календарных дней"
                                End If
                            End If
                            If count_days < 100 AndAlso count_days_kan > 14 Then
                                diff_norm = True
                                note = "не более 14 календарных дней"
                            End If
                            If diff_norm Then
                                ResultXml.WriteStartElement("Курс")
                                ResultXml.WriteAttributeString("Номер", kurs)
                                ResultXml.WriteAttributeString("Продолжительность", count_days & " дней(я)")
                                ' In day mode, Факт is the same holiday day count that the test
                                ' used.
                                ResultXml.WriteAttributeString("Факт", count_days_kan & " дней(я)")
                                ResultXml.WriteAttributeString("Норма", note)
                                ResultXml.WriteEndElement()
                            End If
                        End If

                    Next
                Else
                    ResultXml.WriteAttributeString("Отклонение", "0")
                End If
                ResultXml.WriteEndElement()
            End If
        End If

#End Region


#Region "Зимние каникулы"


        ok = False
        ' Winter holidays. Every course with hours is tested, including the last one, with weeks
        ' plus days / 6 checked against the form's min and max. For example, 1 week 3 days is 1.5
        ' and fails a minimum of 2.
        If Form.chkHolidaysWinterWeeks.Checked = True Then
            ResultXml.WriteStartElement("Нед_Каник_Зим")
            For kurs = 1 To Rup.Plan.CountC
                If Rup.ModulPlan.HoursFullItogWithFTD(kurs) > 0 And (Rup.Plan.GYP(kurs).nW_KWinter + (Rup.Plan.GYP(kurs).nD_KWinter) / 6 > Convert.ToInt32(Form.numHolidaysWinterWeeksMax.Value) Or Rup.Plan.GYP(kurs).nW_KWinter + (Rup.Plan.GYP(kurs).nD_KWinter) / 6 < Convert.ToInt32(Form.numHolidaysWinterWeeksMin.Value)) Then

                    ResultXml.WriteAttributeString("Отклонение", "1")
                    ok = True
                    bBench = False
                    Exit For

                End If
            Next
            If ok = True Then
                For kurs = 1 To Rup.Plan.CountC
                    If Rup.ModulPlan.HoursFullItogWithFTD(kurs) > 0 And (Rup.Plan.GYP(kurs).nW_KWinter + (Rup.Plan.GYP(kurs).nD_KWinter) / 6 > Convert.ToInt32(Form.numHolidaysWinterWeeksMax.Value) Or Rup.Plan.GYP(kurs).nW_KWinter + (Rup.Plan.GYP(kurs).nD_KWinter) / 6 < Convert.ToInt32(Form.numHolidaysWinterWeeksMin.Value)) Then
                        ResultXml.WriteStartElement("Курс")
                        ResultXml.WriteAttributeString("Номер", kurs)
                        ResultXml.WriteAttributeString("Факт", Rup.Plan.GYP(kurs).nW_KWinter & " недели(ь) и " & Rup.Plan.GYP(kurs).nD_KWinter & " дня(ей)")
                        ResultXml.WriteAttributeString("Мин", Form.numHolidaysWinterWeeksMin.Value)
                        ResultXml.WriteAttributeString("Макс", Form.numHolidaysWinterWeeksMax.Value)
                        ResultXml.WriteEndElement()
                    End If
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If
#End Region

#Region "Проверка НПД"

        ' Non-working holiday check. Holiday dates from the NPD table and the graph's cells of
        ' kind Сессия must match in both directions, and the NPD table must reach the last year of
        ' the graph.
        If Form.chkNPDCorrect.Checked = True Then
            ResultXml.WriteStartElement("Коррект_НПД")
            Dim dsNPD As SOLBEFEN.dsSOLBEFEN.НерабочиеПраздничныеДниDataTable = DRANOLOR.classes.clsNPD.FillData(Constants.OfflineDB)

            ' Latest date in the NPD table. Its year is compared with the year of the latest graph
            ' date that is not Сессия, to find academic years without NPD data.
            Dim maxDateNPDfromDB As DateTime = GetValueIsDBNull(dsNPD.Compute("Max(ДатаНПД)", ""))

            Dim maxDateNPDfromGYP As DateTime = GetValueIsDBNull(FRup.PlanDS.ПланыГрафикиЯчейки.Compute("Max(DateElementGYP)", "КодВидаДеятельности<>" & CNs.Сессия))

            Dim str_uch As String = ""

            ' Each missing span is listed as year-(year+1). If the NPD data ends in year N and the
            ' graph in year N + 2, str_uch becomes "N-N+1, N+1-N+2".
            If DatePart(DateInterval.Year, maxDateNPDfromDB) < DatePart(DateInterval.Year, maxDateNPDfromGYP) Then
                For i = DatePart(DateInterval.Year, maxDateNPDfromDB) To (DatePart(DateInterval.Year, maxDateNPDfromGYP) - 1)
                    str_uch = str_uch & (If(str_uch = "", "", ", ")) & i.ToString & "-" & (i + 1).ToString
                Next
            End If

            Dim LastDate As DateTime = GetValueIsDBNull(FRup.PlanDS.ПланыГрафикиЯчейки.Compute("Max(DateElementGYP)", "КодГрафика=" & FRup.MyPlanRow.КодГрафика & " and Курс=" & FRup.CountC))

            ' The range checked ends the day before course LastCourse + 1 starts when LastCourse
            ' is below CountC, and at LastDate otherwise. It is then capped at the latest graph
            ' date that is not Сессия.
            Dim dateLast As DateTime = If(LastCourse < FRup.CountC, DateAdd(DateInterval.Day, -1, FRup.GYP.FirstDate(LastCourse + 1, 1)), LastDate)

            ' Only session cells on or before the last NPD date take part in the reverse check.
            ' Later years are already reported through str_uch.
            Dim rowsSess() As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow = FRup.PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности=" & CNs.Сессия & " and DateElementGYP<=#" & maxDateNPDfromDB.ToString("MM/dd/yyyy") & "#", "DateElementGYP ASC")

            Dim message As String = ""
            Dim message2 As String = ""

            If dateLast > maxDateNPDfromGYP Then
                dateLast = maxDateNPDfromGYP
            End If
            ' DataTable filters take date literals in #MM/dd/yyyy# form, which is why every date
            ' in these filters is formatted that way.
            rows = dsNPD.Select("ДатаНПД>=#" & FRup.GYP.FirstDate(1, 1).ToString("MM/dd/yyyy") & "# and ДатаНПД<=#" & dateLast.ToString("MM/dd/yyyy") & "#")

            For i = 0 To rows.Length - 1
                Dim rowNPD As SOLBEFEN.dsSOLBEFEN.НерабочиеПраздничныеДниRow = CType(rows(i), SOLBEFEN.dsSOLBEFEN.НерабочиеПраздничныеДниRow)
                ' Sundays are skipped: with FirstDayOfWeek.Sunday, a weekday value of 1 means
                ' Sunday.
                If DatePart(DateInterval.Weekday, rowNPD.ДатаНПД, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) <> 1 Then

                    ' The Monday-based weekday, from 1 to 7, gives the Monday and Sunday of the
                    ' holiday's week. A Wednesday has weekday 3, so its week runs from two days
                    ' before to four days after it.
                    Dim weekday As Integer = DatePart(DateInterval.Weekday, rowNPD.ДатаНПД, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)
                    Dim dateStartWeek As DateTime = DateAdd(DateInterval.Day, 1 - weekday, rowNPD.ДатаНПД)
                    Dim dateFinishWeek As DateTime = DateAdd(DateInterval.Day, 7 - weekday, rowNPD.ДатаНПД)

                    ' In a DataTable filter AND binds tighter than OR. The filter therefore finds
                    ' a day-level cell (six parts per week) on the holiday itself, or any coarser
                    ' cell (fewer than six parts) dated inside that week.
                    Dim rowsCell() As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow = FRup.PlanDS.ПланыГрафикиЯчейки.Select("DateElementGYP=#" & rowNPD.ДатаНПД.ToString("MM/dd/yyyy") & "# and КоличествоЧастейВНеделе=6 or DateElementGYP>=#" & dateStartWeek.ToString("MM/dd/yyyy") & "# and DateElementGYP<=#" & dateFinishWeek.ToString("MM/dd/yyyy") & "# and КоличествоЧастейВНеделе<6")
                    ' The holiday is listed when no cell covers it, or when the first cell
                    ' returned is not of kind Сессия.
                    If rowsCell.Length = 0 OrElse rowsCell(0).КодВидаДеятельности <> CNs.Сессия Then
                        message = message & (If(message = "", "", ", ")) & rowNPD.ДатаНПД.ToString("dd.MM.yyyy")
                    End If
                End If
            Next
            ' Reverse check. A Сессия cell spans 6 / parts days: 3 days for a half-week cell and 6
            ' for a whole week. Each covered day that is not an NPD date adds the cell's start
            ' date to message2, so one cell can appear several times.
            For Each rowCell As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow In rowsSess
                For j = 1 To 6 / rowCell.КоличествоЧастейВНеделе
                    If dsNPD.Select("ДатаНПД=#" & DateAdd(DateInterval.Day, j - 1, rowCell.DateElementGYP).ToString("MM/dd/yyyy") & "#").Length = 0 Then
                        message2 = message2 & (If(message2 = "", "", ", ")) & rowCell.DateElementGYP.ToString("dd.MM.yyyy")
                    End If
                Next
            Next

            ' Any missing year, unmatched holiday or unmatched session cell is a deviation. Each
            ' non-empty list is written as its own attribute.
            If message <> "" Or message2 <> "" Or str_uch <> "" Then
                bBench = False
                ResultXml.WriteAttributeString("Отклонение", "1")
                If str_uch <> "" Then
                    ResultXml.WriteAttributeString("УчебныеГода", str_uch)
                End If
                If message <> "" Then
                    ResultXml.WriteAttributeString("ДатыНПД", message)
                End If
                If message2 <> "" Then
                    ResultXml.WriteAttributeString("ДатыНПДвГрафике", message2)
                End If
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If

#End Region

#Region "Ассистентская Каникулы"
        ' Holiday sum, only for plans whose EduForm is ЗаочноСокр. Holidays are counted backward
        ' from the end of the last course with study weeks, and a total above 62 is a deviation.
        If Form.chkAssistKanik.Checked = True And Rup.EduForm = CNs.ЗаочноСокр Then
            ResultXml.WriteStartElement("Ассист_Кан")
            ' k ends on the last course whose CountNedEduCourse is positive.
            For k = Rup.Plan.CountC To 1 Step -1
                If Rup.CountNedEduCourse(k) > 0 Then Exit For
            Next

            Dim Proverka As Boolean = False
            Dim SumKanik As Integer = 0
            ' Weeks are walked from the last week down, and within each week the parts from the
            ' last down. The ?. operators turn a missing cell into Nothing, and a comparison with
            ' Nothing is not True, so a missing cell counts as neither kind.
            For i = Rup.GYP(k, , ).LastWeek.Index To 1 Step -1
                For m = Rup.GYP(k, , )(i).CountD To 1 Step -1
                    ' The holiday test reads the cell through the four-argument GYP form with part
                    ' Rup.CountI; the stop test reads it through the indexed form.
                    If Rup.GYP(k, Rup.CountI, i, m)?.КодВидаДеятельности = CNs.Каникулы Then
                        ' A holiday part adds Int(6 / CountD): 6 for a whole-week part, 3 for a
                        ' half, 2 for a third and 1 for a single day.
                        SumKanik += Int(6 / Rup.GYP(k, , )(i).CountD)
                    ElseIf Rup.GYP(k, , )(i)(m)?.КодВидаДеятельности = CNs.ПроизПрактика OrElse Rup.GYP(k, , )(i)(m)?.КодВидаДеятельности = CNs.ПодготовкаКВКР OrElse Rup.GYP(k, , )(i)(m)?.КодВидаДеятельности = CNs.ВКРНПО OrElse
                    Rup.GYP(k, , )(i)(m)?.КодВидаДеятельности = CNs.ПодготовкаКГА OrElse Rup.GYP(k, , )(i)(m)?.КодВидаДеятельности = CNs.ГосАтт2k OrElse Rup.GYP(k, , )(i)(m)?.КодВидаДеятельности = CNs.Сессия Then
                        ' The scan stops at the first part of kind ПроизПрактика, ПодготовкаКВКР,
                        ' ВКРНПО, ПодготовкаКГА, ГосАтт2k or Сессия.
                        Proverka = True
                        Exit For
                    End If
                Next
                ' After each week's parts, a week whose first part is a holiday adds 1 more. This
                ' runs before the Proverka exit, so it also applies to the week where the scan
                ' stopped.
                If Rup.GYP(k, , )(i)(1)?.КодВидаДеятельности = CNs.Каникулы Then
                    SumKanik += 1
                End If
                If Proverka Then Exit For
            Next

            If SumKanik > 62 Then
                ResultXml.WriteAttributeString("Отклонение", "1")
                bBench = False
                ' Str puts a leading space before a non-negative number, so СуммаКан reads like "
                ' 63".
                ResultXml.WriteAttributeString("СуммаКан", Str(SumKanik))
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()

        End If
#End Region

#Region "Аттестация на последней неделе перед ГИА"

        ok = False
        ' Attestation before the final stage. The check counts the days of the chosen kinds that
        ' come right before the earliest ПреддипPrakt or ВКРНПО cell, taken from the last course
        ' that holds such a cell or from the course before it.
        If Form.chkGYPLastAtt.Checked = True Then
            Dim list_vid As New List(Of Integer)
            ' Items 0 to 3 of CcbSymGYP select Аттестация, НПДЭкз, Умд and ОстальныеЭкзамены as
            ' the kinds allowed in that run of days.
            If FForm.CcbSymGYP.Properties.Items(0).CheckState = CheckState.Checked Then
                list_vid.Add(CNs.Аттестация)
            End If
            If FForm.CcbSymGYP.Properties.Items(1).CheckState = CheckState.Checked Then
                list_vid.Add(CNs.НПДЭкз)
            End If
            If FForm.CcbSymGYP.Properties.Items(2).CheckState = CheckState.Checked Then
                list_vid.Add(CNs.Умд)
            End If
            If FForm.CcbSymGYP.Properties.Items(3).CheckState = CheckState.Checked Then
                list_vid.Add(CNs.ОстальныеЭкзамены)
            End If

            ResultXml.WriteStartElement("АттПередГИА")

            ' Cells other than Сессия and Каникулы, newest first. Walking this list past the start
            ' cell moves back in time.
            Dim rowsGYPAtt() As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow = Rup.PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности<>" & CNs.Сессия & " and КодВидаДеятельности<>" & CNs.Каникулы, "Курс DESC, Семестр DESC, НомерНедели DESC, НомерЧастиНедели DESC")

            ' Highest course number that has a ПреддипPrakt or ВКРНПО cell.
            Dim maxCgiaNom As Integer = GetValueIsDBNull(Rup.PlanDS.ПланыГрафикиЯчейки.Compute("Max(Курс)", "КодВидаДеятельности=" & CNs.ПреддипPrakt & " or КодВидаДеятельности=" & CNs.ВКРНПО))

            Dim startCGIA As Integer = 0
            'Определяем номер

            Dim rowsGYPStart() As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow = Rup.PlanDS.ПланыГрафикиЯчейки.Select("КодВидаДеятельности<>" & CNs.Сессия & " and КодВидаДеятельности<>" & CNs.Каникулы, "Курс ASC, Семестр ASC, НомерНедели ASC, НомерЧастиНедели ASC")

            Dim total As Integer = 0

            ' When that course number is 0, no search is done and the check reports no deviation.
            If maxCgiaNom > 0 Then
                Dim rowCgia As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow
                ' In ascending order, the first matching cell found is the earliest one in course
                ' maxCgiaNom - 1 or maxCgiaNom. Its Код marks the start point.
                For Each rowCgia In rowsGYPStart
                    If (GetValueIsDBNull(rowCgia("КодВидаДеятельности")) = CNs.ПреддипPrakt Or GetValueIsDBNull(rowCgia("КодВидаДеятельности")) = CNs.ВКРНПО) And (rowCgia.Курс = maxCgiaNom Or rowCgia.Курс = maxCgiaNom - 1) Then
                        startCGIA = rowCgia.Код
                        Exit For
                    End If
                Next
                flag = False
                Dim rowAtt As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow
                ' Counting starts once the start cell is met and stops at the first earlier cell
                ' whose kind is not selected. Each counted cell adds 6 / parts days (1 → 6, 2 → 3,
                ' 3 → 2, 6 → 1), and other part counts add nothing. Two half-week Аттестация cells
                ' before the start give 6.
                For Each rowAtt In rowsGYPAtt
                    If rowAtt.Код = startCGIA Then
                        flag = True
                    ElseIf flag = True Then
                        If Not list_vid.Contains(GetValueIsDBNull(rowAtt("КодВидаДеятельности"))) Then
                            Exit For
                        End If
                        Select Case GetValueIsDBNull(rowAtt("КоличествоЧастейВНеделе"))
                            Case 1
                                total += 6
                            Case 2
                                total += 3
                            Case 3
                                total += 2
                            Case 6
                                total += 1
                        End Select
                    End If
                Next

                ' Too few days is always a deviation. Too many days is a deviation only when
                ' chkMaxDayGYPLastAtt is checked.
                If total < Form.numGYPLastAttMin.Value Or (Form.chkMaxDayGYPLastAtt.Checked And total > Form.numGYPLastAttMax.Value) Then
                    ResultXml.WriteAttributeString("Отклонение", "1")
                    bBench = False
                    ' With min 3, max 6 and the max switch on, the text is "не менее 3 и не более
                    ' 6 дней". With min 1 alone it is "не менее 1 дня".
                    ResultXml.WriteAttributeString("Норма", If(Form.chkMaxDayGYPLastAtt.Checked, "не менее " & Form.numGYPLastAttMin.Value & " и не более " & Form.numGYPLastAttMax.Value & " дней", "не менее " & Form.numGYPLastAttMin.Value & " " & If(Form.numGYPLastAttMin.Value = 1, "дня", "дней")))
                    ResultXml.WriteAttributeString("Факт", total & " " & DayNice(total))
                Else
                    ResultXml.WriteAttributeString("Отклонение", "0")
                End If

            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If

            ResultXml.WriteEndElement()
        End If
#End Region

#Region "Перезачеты"
        If Form.chkZETPereatt.Checked Then
            ResultXml.WriteStartElement("Перезач_ЗЕТ")
            ' The re-credited ZET total from GlZET_Perezachteno(0, idProf) must equal the form
            ' value exactly. The helper is called a second time to print Факт.
            If GlZET_Perezachteno(0, idProf) <> Convert.ToInt32(Form.numZETPereatt.Value) Then
                ResultXml.WriteAttributeString("Отклонение", "1")
                bBench = False
                ResultXml.WriteAttributeString("Норма", Convert.ToInt32(Form.numZETPereatt.Value))
                ResultXml.WriteAttributeString("Факт", GlZET_Perezachteno(0, idProf))
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If
#End Region

#Region "Наличие вида символа в сессии заочного обучения"
        ' Symbols in correspondence sessions. Any cell of a chosen kind dated inside a session's
        ' date span is a deviation.
        If Form.chkGYPSymInSession.Checked Then

            Dim list As New List(Of Integer)
            Dim listStr As String = ""
            Dim str As String = ""

            ' Items 0 to 5 of CcbSymGYPinSession map to fixed kinds. Items 6 and 7 are read only
            ' for EduSPO_NPO plans.
            If FForm.CcbSymGYPinSession.Properties.Items(0).CheckState = CheckState.Checked Then
                list.Add(CNs.Сессия)
            End If

            If FForm.CcbSymGYPinSession.Properties.Items(1).CheckState = CheckState.Checked Then
                list.Add(CNs.УсловноePrisutstvie)
            End If

            If FForm.CcbSymGYPinSession.Properties.Items(2).CheckState = CheckState.Checked Then
                list.Add(CNs.ПрисутствиеНаСессии)
            End If

            If FForm.CcbSymGYPinSession.Properties.Items(3).CheckState = CheckState.Checked Then
                list.Add(CNs.ПрисутствиеНаСессииРуководство)
            End If

            If FForm.CcbSymGYPinSession.Properties.Items(4).CheckState = CheckState.Checked Then
                list.Add(CNs.Аттестация)
            End If

            If FForm.CcbSymGYPinSession.Properties.Items(5).CheckState = CheckState.Checked Then
                list.Add(CNs.НПДЭкз)
            End If
            If FRup.EduSPO_NPO = True Then
                If FForm.CcbSymGYPinSession.Properties.Items(6).CheckState = CheckState.Checked Then
                    list.Add(CNs.ПроизПрактика)
                End If
            End If
            If FRup.EduSPO_NPO = True Then
                If FForm.CcbSymGYPinSession.Properties.Items(7).CheckState = CheckState.Checked Then
                    list.Add(CNs.ОбучСимул)
                End If
            End If

            ' listStr is the comma list of codes for the IN filter. str is the matching list of
            ' graph symbols for the Символы attribute.
            For Each vid In list
                listStr = listStr & If(listStr = "", "", ", ") & vid
                str = str & If(str = "", "", ", ") & Rup.GYP.Symbol(vid).Symbol
            Next

            flag = False

            ResultXml.WriteStartElement("СимволыВСессиюЗаоч")
            ResultXml.WriteAttributeString("Символы", str)

            ' Sessions with a positive duration and a start date, ordered by course and then by
            ' session.
            Dim rowZ() As SOLBEFEN.dsSOLBEFEN.ЗаездыRow = FRup.PlanDS.Заезды.Select("IsNull(Продолжительность,0)>0 and ДатаНачала is not null", "Курс ASC, Сессия ASC")
            Dim rowData() As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow
            For Each rowZaezd As SOLBEFEN.dsSOLBEFEN.ЗаездыRow In rowZ

                ' The span is inclusive, so a 10-day session ends on start + 9. When no kind is
                ' chosen, rowData is an empty array and no IN () filter is built.
                Dim date_end As Date = DateAdd(DateInterval.Day, GetValueIsDBNull(rowZaezd("Продолжительность")) - 1, rowZaezd.ДатаНачала)

                '2046593
                rowData = If(listStr = "", New SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow() {}, FRup.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & rowZaezd.Курс _
                                                                & " and DateElementGYP>=#" & rowZaezd.ДатаНачала.ToString("MM/dd/yyyy") & "# and DateElementGYP<=#" & date_end.ToString("MM/dd/yyyy") & "#" _
                                                                & " and КодВидаДеятельности IN (" & listStr & ")", "НомерНедели ASC, НомерЧастиНедели ASC"))

                'НОВОЕ в рамках 2073299
                Dim contiansDiffPr As Boolean = False

                ' With chkIncludeDiffPr, IsContainedSymbolDiffPr is asked once for each of
                ' ПроизПрактика, УчПрактика and ПреддипPrakt that is in the chosen list.
                If Form.chkIncludeDiffPr.Checked Then
                    If list.Contains(CNs.ПроизПрактика) AndAlso IsContainedSymbolDiffPr(rowZaezd.Курс, rowZaezd.Сессия, rowZaezd.ДатаНачала, date_end, CNs.ПроизПрактика) Then
                        contiansDiffPr = True
                    End If
                    If list.Contains(CNs.УчПрактика) AndAlso IsContainedSymbolDiffPr(rowZaezd.Курс, rowZaezd.Сессия, rowZaezd.ДатаНачала, date_end, CNs.УчПрактика) Then
                        contiansDiffPr = True
                    End If
                    If list.Contains(CNs.ПреддипPrakt) AndAlso IsContainedSymbolDiffPr(rowZaezd.Курс, rowZaezd.Сессия, rowZaezd.ДатаНачала, date_end, CNs.ПреддипPrakt) Then
                        contiansDiffPr = True
                    End If
                End If

                ' The first offending session sets the deviation and ends the search.
                If rowData.Length > 0 OrElse contiansDiffPr Then
                    bBench = False
                    flag = True
                    ResultXml.WriteAttributeString("Отклонение", "1")
                    Exit For
                End If
            Next

            If flag = True Then

                ' Detail pass. Each session is searched again, and only sessions with at least one
                ' symbol get a Сессия element.
                For Each rowZaezd As SOLBEFEN.dsSOLBEFEN.ЗаездыRow In rowZ

                    Dim date_end As Date = DateAdd(DateInterval.Day, GetValueIsDBNull(rowZaezd("Продолжительность")) - 1, rowZaezd.ДатаНачала)

                    rowData = If(listStr = "", New SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow() {}, FRup.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & rowZaezd.Курс _
                                                                    & " and DateElementGYP>=#" & rowZaezd.ДатаНачала.ToString("MM/dd/yyyy") & "# and DateElementGYP<=#" & date_end.ToString("MM/dd/yyyy") & "#" _
                                                                    & " and КодВидаДеятельности IN (" & listStr & ")", "НомерНедели ASC, НомерЧастиНедели ASC"))

                    'НОВОЕ в рамках 2073299
                    Dim lis As New List(Of Integer)

                    ' str is reused here. Its full symbol list has already been written, so it is
                    ' cleared to collect this session's symbols.
                    str = ""
                    If rowData.Length > 0 Then
                        Dim rowTest As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow
                        For Each rowTest In rowData
                            ' lis keeps each kind once, so str lists each symbol once, in the
                            ' order first met by week and part.
                            If Not lis.Contains(rowTest.КодВидаДеятельности) Then
                                str = str & If(str = "", "", ", ") & Rup.GYP.Symbol(rowTest.КодВидаДеятельности).Symbol
                                lis.Add(rowTest.КодВидаДеятельности)
                            End If
                        Next
                    End If

                    ' Kinds found only through IsContainedSymbolDiffPr are added when they are not
                    ' listed yet.
                    If Form.chkIncludeDiffPr.Checked Then
                        If list.Contains(CNs.ПроизПрактика) AndAlso Not lis.Contains(CNs.ПроизПрактика) AndAlso IsContainedSymbolDiffPr(rowZaezd.Курс, rowZaezd.Сессия, rowZaezd.ДатаНачала, date_end, CNs.ПроизПрактика) Then
                            str = str & If(str = "", "", ", ") & Rup.GYP.Symbol(CNs.ПроизПрактика).Symbol
                            lis.Add(CNs.ПроизПрактика)
                        End If

                        If list.Contains(CNs.УчПрактика) AndAlso Not lis.Contains(CNs.УчПрактика) AndAlso IsContainedSymbolDiffPr(rowZaezd.Курс, rowZaezd.Сессия, rowZaezd.ДатаНачала, date_end, CNs.УчПрактика) Then
                            str = str & If(str = "", "", ", ") & Rup.GYP.Symbol(CNs.УчПрактика).Symbol
                            lis.Add(CNs.УчПрактика)
                        End If

                        If list.Contains(CNs.ПреддипPrakt) AndAlso Not lis.Contains(CNs.ПреддипPrakt) AndAlso IsContainedSymbolDiffPr(rowZaezd.Курс, rowZaezd.Сессия, rowZaezd.ДатаНачала, date_end, CNs.ПреддипPrakt) Then
                            str = str & If(str = "", "", ", ") & Rup.GYP.Symbol(CNs.ПреддипPrakt).Symbol
                            lis.Add(CNs.ПреддипPrakt)
                        End If
                    End If

                    If str <> "" Then
                        ResultXml.WriteStartElement("Сессия")
                        ResultXml.WriteAttributeString("Курс", rowZaezd.Курс)
                        ResultXml.WriteAttributeString("Название", Rup.NameSession(rowZaezd.Курс, rowZaezd.Сессия, False))
                        ResultXml.WriteAttributeString("Символы", str)
                        ResultXml.WriteEndElement()

                    End If
                Next

            Else

                ResultXml.WriteAttributeString("Отклонение", "0")

            End If

            ResultXml.WriteEndElement()
        End If
#End Region

#Region "Практики в сессию"
        ' Practice in session. For each concentrated practice and each course, the sessions in
        ' which the graph places the practice must match the sessions in which the plan gives it
        ' hours.
        If Form.chkPrInSessionCorrect.Checked Then
            flag = False
            ' Per course and session number, a window of dates. Each window after the first starts
            ' the day after an earlier window ends.
            Dim dictStart As New Dictionary(Of Integer, Dictionary(Of Integer, Date))
            Dim dictFinish As New Dictionary(Of Integer, Dictionary(Of Integer, Date))
            ResultXml.WriteStartElement("ПрактикаВСессию")

            ' Practice rows that are not spread out, have a non-empty Дисциплина and are counted
            ' in the plan, ordered by Порядок.
            Dim rowsPractice() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Rup.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & CNs.ВидПрактики & " and РассредПрактика=false and Дисциплина<>'' and СчитатьВПлане=true", "Порядок ASC")

            If rowsPractice.Length > 0 Then

                ' Highest course among non-deleted cells whose kind is not ГИА. Only courses 1 to
                ' maxKurs get windows, so a course used below must lie in that range for the
                ' dictionary lookups.
                Dim maxKurs As Integer = CInt(GetValueIsDBNull(Rup.PlanDS.ПланыГрафикиЯчейки.Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso r.КодВидаДеятельности <> CNs.ГИА).Select(Function(r) r.Курс).Max))

                For kurs = 1 To maxKurs
                    dictStart.Add(kurs, New Dictionary(Of Integer, Date))
                    dictFinish.Add(kurs, New Dictionary(Of Integer, Date))
                    ' Lowest and highest session numbers stored in Заезды for the course.
                    Dim minSes As Integer = CInt(GetValueIsDBNull(Rup.PlanDS.Заезды.Where(Function(r) r.Курс = kurs).Select(Function(r) r.Сессия).Min))
                    Dim maxSes As Integer = CInt(GetValueIsDBNull(Rup.PlanDS.Заезды.Where(Function(r) r.Курс = kurs).Select(Function(r) r.Сессия).Max))

                    ' First week number of the course, used with the old graph to size the last
                    ' window.
                    Dim minNomNed As Integer = GetValueIsDBNull(Rup.PlanDS.ПланыГрафикиЯчейки.Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso r.Курс = kurs).Select(Function(r) r.НомерПервойНедели).Min)

                    ' Sessions with a duration and a real start date, in number order, which the
                    ' chaining of windows relies on.
                    For Each rowZaezd As SOLBEFEN.dsSOLBEFEN.ЗаездыRow In Rup.PlanDS.Заезды.Select("Курс=" & kurs & " and Продолжительность > 0 and not ДатаНачала is null and ДатаНачала<>#" & Date.MinValue.ToString("MM/dd/yyyy") & "#", "Сессия ASC")
                        Dim date_start As Date = rowZaezd.ДатаНачала
                        Dim date_end As Date = DateAdd(DateInterval.Day, GetValueIsDBNull(rowZaezd("Продолжительность")) - 1, rowZaezd.ДатаНачала)
                        ' The first window opens at the start of the academic period. With the new
                        ' graph that is the course's first ДатаНачала in ПланыГрафикиСеместры.
                        ' With the old graph it is a date parsed from "01/09/" and the year: a
                        ' start in months 9 to 12 keeps its own year, and months 1 to 8 take the
                        ' previous year. The Count test covers the case where the session numbered
                        ' minSes was filtered out.
                        If rowZaezd.Сессия = minSes OrElse dictStart(kurs).Count = 0 Then
                            If Rup.IsNewGYP Then
                                date_start = Rup.PlanDS.ПланыГрафикиСеместры.Where(Function(r) r.Курс = kurs).Select(Function(r) r.ДатаНачала).FirstOrDefault
                            Else
                                date_start = Date.Parse("01/09/" & If(date_start.Month > 8, date_start.Year, date_start.Year - 1))
                            End If
                        End If
                        ' Any later session, once a window exists, starts the day after the
                        ' nearest earlier window ends, so the windows follow one another.
                        If rowZaezd.Сессия > minSes AndAlso dictFinish(kurs).Count > 0 Then
                            Dim prevSes As Integer = rowZaezd.Сессия - 1
                            ' Goes back to the nearest earlier session that got a window. It stops
                            ' at minSes without checking it; a window exists by then, because the
                            ' first session given a window is handled above as the first one.
                            While prevSes > minSes AndAlso Not dictFinish(kurs).ContainsKey(prevSes)
                                prevSes = prevSes - 1
                            End While
                            date_start = DateAdd(DateInterval.Day, 1, dictFinish(kurs)(prevSes))
                        End If
                        ' The last session's window is stretched to the end of the course. With
                        ' the new graph that is the course's latest cell date.
                        If rowZaezd.Сессия = maxSes Then
                            If Rup.IsNewGYP Then
                                date_end = Rup.PlanDS.ПланыГрафикиЯчейки.Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso r.Курс = kurs).Select(Function(r) r.DateElementGYP).Max
                            Else
                                Dim maxYacheikNed As Integer = Rup.PlanDS.ПланыГрафикиЯчейки.Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso r.Курс = kurs).Select(Function(r) r.НомерНедели).Max
                                ' Old graph: the course's span of weeks, counted in 7-day days
                                ' from the first window start. Weeks 1 to 52 end 52 * 7 - 1 = 363
                                ' days later. The first window start is the earliest one stored,
                                ' or date_start when this session is the first to get a window.
                                date_end = DateAdd(DateInterval.Day, ((maxYacheikNed - minNomNed + 1) * 7) - 1, If(dictStart(kurs).Count > 0, dictStart(kurs).Values.Min, date_start))
                            End If
                        End If
                        ' Dictionary.Add throws on a repeated key, so session numbers must be
                        ' unique within a course.
                        dictStart(kurs).Add(rowZaezd.Сессия, date_start)
                        dictFinish(kurs).Add(rowZaezd.Сессия, date_end)
                    Next
                Next

                For Each rowPractika As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In rowsPractice
                    Dim symbolGYP As Integer = 0
                    ' Hour rows of the practice with positive course, session and amount. They are
                    ' used only to find the courses the practice occupies.
                    Dim rowsGYP() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowPractika.Код & " And КодТипаЧасов=" & CNs.ЧасыГИА & " And IsNull(Курс, 0) > 0 And IsNull(Сессия,0)>0 And КодВидаРаботы=1000 And IsNull(Количество,0)>0", "Курс ASC, Сессия ASC")
                    ' symbolGYP is the graph kind for these four practice kinds and 0 for any
                    ' other kind.
                    Select Case CType(rowPractika, SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow).ВидПрактики
                        Case CNs.ПроизПрактика : symbolGYP = CNs.ПроизПрактика
                        Case CNs.УчПрактика : symbolGYP = CNs.УчПрактика
                        Case CNs.НИР : symbolGYP = CNs.НИР
                        Case CNs.ПреддипPrakt : symbolGYP = CNs.ПреддипPrakt
                    End Select
                    ' Courses in which the practice has hours, each listed once, in the order of
                    ' rowsGYP.
                    Dim listKurs As New List(Of Integer)
                    For Each row1 As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In rowsGYP
                        If Not listKurs.Contains(CInt(row1.Курс)) Then
                            listKurs.Add(row1.Курс)
                        End If
                    Next
                    ' For each course, three session lists are built: where the graph has the
                    ' practice, where the plan has hours of the practice's own kind, and where the
                    ' row has any ЧасыГИА hours.
                    For Each newKurs In listKurs
                        Dim listAllSessionPracGYP As New List(Of Integer)
                        Dim listAllSessionPlan As New List(Of Integer)
                        Dim listAllSessionPlanSort As New List(Of Integer)
                        Dim strGyp As String = ""
                        Dim strPlan As String = ""

                        Dim rows1() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
                        Dim rows12() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow

                        ' Holds the practice row's own Код once when the row is in the table. It
                        ' narrows the hour rows to this practice.
                        Dim listAllSessionPlanPrac As List(Of Integer) = Rup.PlanDS.ПланыСтроки.Where(Function(r) r.Код = rowPractika.Код).Select(Function(r) r.Код).Distinct.ToList

                        ' Hours of the practice's own kind in this course. Their sessions form
                        ' listAllSessionPlan.
                        rows1 = Rup.PlanDS.ПланыНовыеЧасы.Where(Function(r) listAllSessionPlanPrac.Contains(r.КодОбъекта) AndAlso r.КодВидаЧасовНов = symbolGYP AndAlso
                                                                        r.КодТипаЧасов = CNs.ЧасыГИА AndAlso r.Курс = newKurs).Select(Function(r) r).OrderBy(Function(hr) hr.Сессия).ToArray

                        For Each rowHours As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In rows1
                            If Not listAllSessionPlan.Contains(rowHours.Сессия) Then
                                listAllSessionPlan.Add(rowHours.Сессия)
                            End If
                        Next

                        ' The same hours without the kind filter. listAllSessionPlanSort can
                        ' therefore hold sessions that listAllSessionPlan lacks.
                        rows12 = Rup.PlanDS.ПланыНовыеЧасы.Where(Function(r) listAllSessionPlanPrac.Contains(r.КодОбъекта) AndAlso
                                                                    r.КодТипаЧасов = CNs.ЧасыГИА AndAlso r.Курс = newKurs).Select(Function(r) r).OrderBy(Function(hr) hr.Сессия).ToArray

                        For Each rowHours As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In rows12
                            If Not listAllSessionPlanSort.Contains(rowHours.Сессия) Then
                                listAllSessionPlanSort.Add(rowHours.Сессия)
                            End If
                        Next
                        ' New graph: each session window is matched by dates.
                        If Rup.IsNewGYP = True Then
                            For j = 1 To Rup.CountS
                                If dictStart(newKurs).ContainsKey(j) AndAlso dictFinish(newKurs).ContainsKey(j) Then
                                    ' Earliest cell of the practice kind inside session j's
                                    ' window. The next line takes the earliest other-kind cell
                                    ' after it, and one day before that is taken as the practice's
                                    ' last day.
                                    Dim dateCurrentPractika As Date = CDate(GetDateValueIsDBNull(Rup.PlanDS.ПланыГрафикиЯчейки.Compute("Min(DateElementGYP)", "Курс=" & newKurs & " And КодВидаДеятельности=" & symbolGYP & " And DateElementGYP>=#" & dictStart(newKurs)(j).ToString("MM/dd/yyyy") & "# And DateElementGYP<=#" & dictFinish(newKurs)(j).ToString("MM/dd/yyyy") & "#")))
                                    Dim dateStartOtherPractika As Date = CDate(GetDateValueIsDBNull(Rup.PlanDS.ПланыГрафикиЯчейки.Compute("Min(DateElementGYP)", "Курс=" & newKurs & " And КодВидаДеятельности<>" & symbolGYP & " And DateElementGYP>#" & dateCurrentPractika.ToString("MM/dd/yyyy") & "#")))
                                    ' Only a date later than the default Date value is shifted, so
                                    ' an empty result stays at the default.
                                    If dateStartOtherPractika > Nothing Then
                                        dateStartOtherPractika = DateAdd(DateInterval.Day, -1, dateStartOtherPractika)
                                    End If
                                    ' Session j counts when the practice starts inside its window.
                                    If dateCurrentPractika >= dictStart(newKurs)(j) AndAlso dateCurrentPractika <= dictFinish(newKurs)(j) AndAlso Not listAllSessionPracGYP.Contains(j) Then
                                        listAllSessionPracGYP.Add(j)
                                    End If
                                    ' Session j also counts when the practice's last day falls
                                    ' inside its window. The default-date guard limits this to
                                    ' cases where a practice start was found.
                                    If dateCurrentPractika > Nothing AndAlso dateStartOtherPractika >= dictStart(newKurs)(j) AndAlso dateStartOtherPractika <= dictFinish(newKurs)(j) AndAlso Not listAllSessionPracGYP.Contains(j) Then
                                        listAllSessionPracGYP.Add(j)
                                    End If
                                End If
                            Next
                        Else
                            ' Old graph: each session window is matched by week numbers.
                            For j = 1 To Rup.CountS
                                If dictStart(newKurs).ContainsKey(j) AndAlso dictFinish(newKurs).ContainsKey(j) Then
                                    ' Week numbers count from 1 September of the academic year. A
                                    ' date 10 days after it is in week 10 \ 7 + 1 = 2, and a date
                                    ' 20 days after it is in week 3.
                                    Dim dateStartSeason As Date = Date.Parse("01/09/" & If(dictStart(newKurs)(j).Month > 8, dictStart(newKurs)(j).Year, dictStart(newKurs)(j).Year - 1))
                                    Dim firstDateNumWeekSession As Integer = CInt(DateDiff(DateInterval.Day, dateStartSeason, dictStart(newKurs)(j)) \ 7 + 1)
                                    Dim lastDateNumWeekSession As Integer = CInt(DateDiff(DateInterval.Day, dateStartSeason, dictFinish(newKurs)(j)) \ 7 + 1)
                                    ' First week of the practice kind inside the window's weeks.
                                    ' The next line finds the first later week that holds another
                                    ' kind, or gives 0 when the practice is not in the window.
                                    Dim minNomShestidn As Integer = GetValueIsDBNull(Rup.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерНедели)", "Курс=" & newKurs & " And КодВидаДеятельности=" & symbolGYP & " And НомерНедели>=" & firstDateNumWeekSession & " And НомерНедели<=" & lastDateNumWeekSession))
                                    Dim minNomShestidnOtherPractika As Integer = If(minNomShestidn > 0, GetValueIsDBNull(Rup.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерНедели)", "Курс=" & newKurs & " And КодВидаДеятельности<>" & symbolGYP & " And НомерНедели>" & minNomShestidn)), 0)

                                    'добавлено для случаев, когда практика заканчивается в той же шестидневной недели, в которой и начинается
                                    'в этом случае предыдущий код ошибочно вычислял номер следующей недели (отличающейся от той, в которой заканчивается практика)
                                    If GetValueIsDBNull(Rup.PlanDS.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" & newKurs & " And КодВидаДеятельности<>" & symbolGYP & " And НомерНедели=" & minNomShestidnOtherPractika)) = 1 Then
                                        minNomShestidnOtherPractika -= 1
                                    End If

                                    ' The session counts when the practice's first week falls in
                                    ' it.
                                    If minNomShestidn >= firstDateNumWeekSession AndAlso minNomShestidn <= lastDateNumWeekSession AndAlso Not listAllSessionPracGYP.Contains(j) Then
                                        listAllSessionPracGYP.Add(j)
                                    End If
                                    ' The session also counts when the week where the practice
                                    ' ends falls in it.
                                    If minNomShestidnOtherPractika >= firstDateNumWeekSession AndAlso minNomShestidnOtherPractika <= lastDateNumWeekSession AndAlso Not listAllSessionPracGYP.Contains(j) Then
                                        listAllSessionPracGYP.Add(j)
                                    End If
                                End If
                            Next
                        End If

                        ' Sorted so that the first element printed below is the lowest session.
                        listAllSessionPracGYP.Sort()
                        listAllSessionPlan.Sort()
                        ' Sessions that both the graph and any ЧасыГИА hours of the row have.
                        Dim listCommon As List(Of Integer) = listAllSessionPracGYP.Intersect(listAllSessionPlanSort).ToList
                        ' diff checks the larger list against the smaller one. With graph {1, 2}
                        ' and plan {2}, the graph holds 1 that the plan lacks, so diff is True.
                        Dim diff As Boolean = If(listAllSessionPracGYP.Count >= listAllSessionPlan.Count, listAllSessionPracGYP.Except(listAllSessionPlan).Count > 0, listAllSessionPlan.Except(listAllSessionPracGYP).Count > 0)
                        ' A deviation is either a differing graph list that is not empty, or, with
                        ' no diff, no common session at all or common sessions that differ from
                        ' listAllSessionPlanSort. For example, graph {2} with plans {2} and {2}
                        ' passes, while graph {1} with plan {1} and the wider list {1, 3} fails
                        ' because 3 is missing from the common list.
                        If (listAllSessionPracGYP.Count > 0 AndAlso diff) OrElse (Not diff AndAlso (listCommon.Count = 0 OrElse listCommon.Except(listAllSessionPlanSort).Count > 0 OrElse listAllSessionPlanSort.Except(listCommon).Count > 0)) Then
                            ' Отклонение is written once, before the first Практика child, as the
                            ' writer requires.
                            If Not flag Then
                                ResultXml.WriteAttributeString("Отклонение", "1")
                                bBench = False
                                flag = True
                            End If
                            ' Both session lists are joined as "1, 3" for the messages.
                            strGyp = String.Join(", ", listAllSessionPracGYP.ToArray)
                            strPlan = String.Join(", ", listAllSessionPlanSort.ToArray)
                            ResultXml.WriteStartElement("Практика")
                            ResultXml.WriteAttributeString("Название", rowPractika.ДисциплинаКод & " " & rowPractika.Дисциплина)
                            ResultXml.WriteAttributeString("Курс", newKurs)
                            ' "-" is put in front when the graph has sessions, and "проводится "
                            ' otherwise. "во " is used when the first session is 2. For example,
                            ' plan {2} with graph {1} gives "-во 2-й  сессии".
                            ResultXml.WriteAttributeString("СессияПлан", If(listAllSessionPlanSort.Count > 0, If(listAllSessionPracGYP.Count > 0, "-", "проводится ") & If(listAllSessionPlanSort(0) = 2, "во ", "в ") & strPlan & "-й " & If(listAllSessionPlanSort.Count > 1, " сессиях", " сессии"), "отсутствует"))
                            ResultXml.WriteAttributeString("СессияГрафик", If(listAllSessionPracGYP.Count > 0, "проводится " & If(listAllSessionPracGYP(0) = 2, "во ", "в ") & strGyp & "-й " & " " & If(listAllSessionPracGYP.Count > 1, " сессиях", " сессии"), "отсутствует"))
                            ResultXml.WriteEndElement()
                        End If
                    Next

                Next

            End If

            ' No course of any practice deviated.
            If Not flag Then
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If
#End Region


#Region "Пересечение сессий"
        ' Session overlap. Within each course, every session with a start date is compared with
        ' the next one by session number.
        If Form.chkIsSessionIntersect.Checked Then
            flag = False
            Dim nameCheck As String = "Наличие пересечений сессий"

            ResultXml.WriteStartElement("ПересечениеСессий")
            ResultXml.WriteAttributeString("SName", nameCheck)
            ' Same maximum course as in the practice check, taken over non-deleted cells that are
            ' not ГИА.
            Dim maxKurs As Integer = CInt(GetValueIsDBNull(Rup.PlanDS.ПланыГрафикиЯчейки.Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso r.КодВидаДеятельности <> CNs.ГИА).Select(Function(r) r.Курс).Max))

            For kurs = 1 To maxKurs

                Dim listDataRowZ As New List(Of String)
                ' Sessions of the course that have a start date (neither null nor Date.MinValue), in
                ' number order; only neighbours are compared.
                Dim rowsZ() As SOLBEFEN.dsSOLBEFEN.ЗаездыRow = Rup.PlanDS.Заезды.Where(Function(r) r.Курс = kurs AndAlso Not r.IsNull("ДатаНачала") AndAlso r.ДатаНачала <> Date.MinValue).Select(Function(r) r).ToArray
                Dim listZ As List(Of SOLBEFEN.dsSOLBEFEN.ЗаездыRow) = rowsZ.OrderBy(Function(z) z.Сессия).ToList
                If listZ.Count > 1 Then
                    For i = 0 To listZ.Count - 2
                        ' The first session ends on start + duration - 1. Overlap is a strict
                        ' test: with an end on day D + 9, a next start on D + 9 is accepted and a
                        ' start on D + 8 is reported.
                        Dim date_end As Date = DateAdd(DateInterval.Day, GetValueIsDBNull(listZ(i)("Продолжительность")) - 1, listZ(i).ДатаНачала)
                        If listZ(i + 1).ДатаНачала < date_end Then
                            listDataRowZ.Add(Rup.NameSession(kurs, listZ(i).Сессия, False) & " (дата окончания - " & date_end.ToString("dd.MM.yyyy") & ")" & " и " & Rup.NameSession(kurs, listZ(i + 1).Сессия, False) & " (дата начала - " & listZ(i + 1).ДатаНачала.ToString("dd.MM.yyyy") & ")")
                        End If
                    Next
                End If
                ' A course with any overlap gets one Курс element, with a Сессии child for each
                ' overlapping pair.
                If listDataRowZ.Count > 0 Then
                    If Not flag Then
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        bBench = False
                        flag = True
                    End If
                    ResultXml.WriteStartElement("Курс")
                    ResultXml.WriteAttributeString("Номер", kurs.ToString)
                    For Each str As String In listDataRowZ
                        ResultXml.WriteStartElement("Сессии")
                        ResultXml.WriteAttributeString("Даты", str)
                        ResultXml.WriteEndElement()
                    Next
                    ResultXml.WriteEndElement()
                End If
            Next
            ' No course had overlapping sessions.
            If Not flag Then
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If
#End Region
    End Sub
#End Region

End Class
