' Reconciles the practice rows of the new plan RUPNew with its schedule grid GYP, and copies some
' norms and cycle values from the source plan RUP. ChangePractices walks every course and semester
' and computes the scheduled days for four practice kinds from GYP. It compares them with the
' plan's summed days from ModulPlan.GetPlanCWE_Sum and hands the gap to ChangeWeekPr, once for the
' active program and once per other profile. ChangeWeekPr edits ПланыНовыеЧасы rows in place,
' trading one day of duration (work kind 51) against 0.25 of Количество under work kind 50. All
' methods mutate the shared RUPNew.PlanDS, so later calls see earlier edits.
Imports SOLBEFEN

Partial Public Class cBuildPlanOZ

    Private Sub ChangePractices()
        Dim WeekGYP, WeekPlan As Integer
        For C As Integer = 1 To CountC
            For I As Integer = 1 To RUPNew.CountI
                ' Converts weeks plus days to days at six days per week; e.g. nW_PracticeY=2 and
                ' nD_PracticeY=3 give 15.
                WeekGYP = RUPNew.GYP(C)(I).nW_PracticeY * 6 + RUPNew.GYP(C)(I).nD_PracticeY
                WeekPlan = RUPNew.ModulPlan.GetPlanCWE_Sum(C, I, 6)
                ChangeWeekPr(WeekGYP, WeekPlan, 6, C, I, GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")))
                ' Selects profiles of this plan other than the active program; IsNull makes a
                ' missing КодООП compare as 0. The identical select is rebuilt in each block
                ' below.
                Dim Profils() = RUPNew.PlanDS.ПланыПрофили.Select("КодПлана=" & RUPNew.MyPlanRow.Код & " and IsNull(КодООП,0)<>" & GetValueIsDBNull(RUPNew.MyPlanRow("КодАктивногоООП")))
                For p As Integer = 0 To Profils.Length - 1
                    Dim ProfilID As dsSOLBEFEN.ПланыПрофилиRow = CType(Profils(p), dsSOLBEFEN.ПланыПрофилиRow)
                    ' The per-profile plan total is compared against the same GYP days, so each
                    ' profile is reconciled on its own.
                    WeekPlan = RUPNew.ModulPlan.GetPlanCWE_Sum(C, I, 6, ProfilID.КодООП)
                    ChangeWeekPr(WeekGYP, WeekPlan, 6, C, I, ProfilID.КодООП)
                Next

                WeekGYP = RUPNew.GYP(C)(I).nW_PracticeO * 6 + RUPNew.GYP(C)(I).nD_PracticeO
                WeekPlan = RUPNew.ModulPlan.GetPlanCWE_Sum(C, I, 7)
                ChangeWeekPr(WeekGYP, WeekPlan, 7, C, I, GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")))
                Profils = RUPNew.PlanDS.ПланыПрофили.Select("КодПлана=" & RUPNew.MyPlanRow.Код & " and IsNull(КодООП,0)<>" & GetValueIsDBNull(RUPNew.MyPlanRow("КодАктивногоООП")))
                For p As Integer = 0 To Profils.Length - 1
                    Dim ProfilID As dsSOLBEFEN.ПланыПрофилиRow = CType(Profils(p), dsSOLBEFEN.ПланыПрофилиRow)
                    WeekPlan = RUPNew.ModulPlan.GetPlanCWE_Sum(C, I, 7, ProfilID.КодООП)
                    ChangeWeekPr(WeekGYP, WeekPlan, 7, C, I, ProfilID.КодООП)
                Next

                WeekGYP = RUPNew.GYP(C)(I).nW_PracticeN * 6 + RUPNew.GYP(C)(I).nD_PracticeN
                WeekPlan = RUPNew.ModulPlan.GetPlanCWE_Sum(C, I, 8)
                ChangeWeekPr(WeekGYP, WeekPlan, 8, C, I, GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")))
                Profils = RUPNew.PlanDS.ПланыПрофили.Select("КодПлана=" & RUPNew.MyPlanRow.Код & " and IsNull(КодООП,0)<>" & GetValueIsDBNull(RUPNew.MyPlanRow("КодАктивногоООП")))
                For p As Integer = 0 To Profils.Length - 1
                    Dim ProfilID As dsSOLBEFEN.ПланыПрофилиRow = CType(Profils(p), dsSOLBEFEN.ПланыПрофилиRow)
                    WeekPlan = RUPNew.ModulPlan.GetPlanCWE_Sum(C, I, 8, ProfilID.КодООП)
                    ChangeWeekPr(WeekGYP, WeekPlan, 8, C, I, ProfilID.КодООП)
                Next

                WeekGYP = RUPNew.GYP(C)(I).nW_PracticeD * 6 + RUPNew.GYP(C)(I).nD_PracticeD
                WeekPlan = RUPNew.ModulPlan.GetPlanCWE_Sum(C, I, 72)
                ChangeWeekPr(WeekGYP, WeekPlan, 72, C, I, GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")))
                Profils = RUPNew.PlanDS.ПланыПрофили.Select("КодПлана=" & RUPNew.MyPlanRow.Код & " and IsNull(КодООП,0)<>" & GetValueIsDBNull(RUPNew.MyPlanRow("КодАктивногоООП")))
                For p As Integer = 0 To Profils.Length - 1
                    Dim ProfilID As dsSOLBEFEN.ПланыПрофилиRow = CType(Profils(p), dsSOLBEFEN.ПланыПрофилиRow)
                    WeekPlan = RUPNew.ModulPlan.GetPlanCWE_Sum(C, I, 72, ProfilID.КодООП)
                    ChangeWeekPr(WeekGYP, WeekPlan, 72, C, I, ProfilID.КодООП)
                Next

            Next
        Next
    End Sub
    Private Sub ChangeWeekPr(ByVal vCWE_GYP As Integer, ByVal vCWE_Plan As Integer, ByVal Code As Integer, ByVal C As Integer, ByVal I As Integer, ByVal vIDProfil As Integer)
        Dim diff As Integer = 0
        Dim pr() As dsSOLBEFEN.ПланыСтрокиRow = CType(RUPNew.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & 3 & " and РассредПрактика=false and ВидПрактики=" & Code & " and (IsNull(КодООП,0) = " & vIDProfil & " or IsNull(КодООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")", "Номер ASC"), dsSOLBEFEN.ПланыСтрокиRow())
        ' The plan has more days than the schedule, so days are removed, starting from the first
        ' row.
        If vCWE_GYP < vCWE_Plan Then
            diff = vCWE_Plan - vCWE_GYP
            For j As Integer = 0 To pr.Length - 1
                ' An empty ЗЕТфакт is seeded with the sum of Количество over all courses and
                ' semesters for work kind 50 before it is decremented.
                If GetValueIsDBNull(pr(j)("ЗЕТфакт")) = 0 Then pr(j)("ЗЕТфакт") = RUPNew.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & pr(j).Код & " and КодВидаРаботы=" & 50 & " and КодТипаЧасов=1")
                Dim pZET() As dsSOLBEFEN.ПланыНовыеЧасыRow = CType(RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & pr(j).Код & " and КодВидаРаботы=" & 50 & " and КодТипаЧасов=1 and Курс=" & C & " and Семестр=" & I), dsSOLBEFEN.ПланыНовыеЧасыRow())
                Dim pW() As dsSOLBEFEN.ПланыНовыеЧасыRow = CType(RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & pr(j).Код & " and КодВидаРаботы=" & 51 & " and КодТипаЧасов=1 and Курс=" & C & " and Семестр=" & I), dsSOLBEFEN.ПланыНовыеЧасыRow())
                ' A row lacking either the ЗЕТ record or the duration record for this semester
                ' cannot be reduced and is skipped.
                If pZET.Length = 0 Or pW.Length = 0 Then Continue For
                ' Stops when the gap is closed, the ЗЕТ reaches zero or the duration reaches zero
                ' days; any remaining diff passes to the next row.
                While diff > 0 And pZET(0).Количество > 0 And GetValueIsDBNull(pW(0)("Недель")) * 6 + GetValueIsDBNull(pW(0)("Дней")) > 0
                    ' Takes the duration in days minus one and splits it back into weeks and days;
                    ' Недель=2 and Дней=3 give 15-1=14, stored as 2 weeks and 2 days.
                    Dim WeekCount As Integer = GetValueIsDBNull(pW(0)("Недель")) * 6 + GetValueIsDBNull(pW(0)("Дней")) - 1
                    pW(0).Недель = WeekCount \ 6
                    pW(0).Дней = WeekCount Mod 6
                    pZET(0).Количество -= 0.25
                    pr(j).ЗЕТфакт -= 0.25

                    diff -= 1
                    ' Exit For leaves the loop over rows as well as the While, so no later row is
                    ' touched once diff is used up.
                    If diff = 0 Then Exit For
                End While
            Next
        ElseIf vCWE_GYP > vCWE_Plan Then
            ' The schedule has more days than the plan, so days are added; missing ЗЕТ and
            ' duration records are first created with zero values.
            diff = vCWE_GYP - vCWE_Plan
            For j As Integer = 0 To pr.Length - 1
                If GetValueIsDBNull(pr(j)("ЗЕТфакт")) = 0 Then pr(j)("ЗЕТфакт") = GetValueIsDBNull(RUPNew.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & pr(j).Код & " and КодВидаРаботы=" & 50 & " and КодТипаЧасов=1"))
                Dim pZET() As dsSOLBEFEN.ПланыНовыеЧасыRow = CType(RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & pr(j).Код & " and КодВидаРаботы=" & 50 & " and КодТипаЧасов=1 and Курс=" & C & " and Семестр=" & I), dsSOLBEFEN.ПланыНовыеЧасыRow())
                Dim pW() As dsSOLBEFEN.ПланыНовыеЧасыRow = CType(RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & pr(j).Код & " and КодВидаРаботы=" & 51 & " and КодТипаЧасов=1 and Курс=" & C & " and Семестр=" & I), dsSOLBEFEN.ПланыНовыеЧасыRow())
                If pZET.Length = 0 Then RUPNew.ModulPlan.AddZET(pr(j).Код, C, I, 0, 50, 1, 0D, False, Nothing)
                If pW.Length = 0 Then RUPNew.ModulPlan.AddWeekDays(pr(j).Код, C, I, 51, 1, 0, 0, False)
                ' Reselected after the Add calls so that pZET(0) and pW(0) exist for the loop
                ' below.
                pZET = CType(RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & pr(j).Код & " and КодВидаРаботы=" & 50 & " and КодТипаЧасов=1 and Курс=" & C & " and Семестр=" & I), dsSOLBEFEN.ПланыНовыеЧасыRow())
                pW = CType(RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & pr(j).Код & " and КодВидаРаботы=" & 51 & " and КодТипаЧасов=1 and Курс=" & C & " and Семестр=" & I), dsSOLBEFEN.ПланыНовыеЧасыRow())
                ' Adds days only while ЗЕТфакт stays below ТрудоемкостьКредитов. A row already at
                ' its credit total passes the whole remaining diff to the next row.
                While diff > 0 AndAlso GetValueIsDBNull(pr(j)("ЗЕТфакт")) * pr(j).ЧасовВЗЕТ < GetValueIsDBNull(pr(j)("ТрудоемкостьКредитов")) * pr(j).ЧасовВЗЕТ
                    ' For example, 2 weeks 5 days is 17 days; plus one gives 18, stored as 3 weeks
                    ' 0 days.
                    Dim WeekCount As Integer = GetValueIsDBNull(pW(0)("Недель")) * 6 + GetValueIsDBNull(pW(0)("Дней"))
                    WeekCount += 1
                    pW(0).Недель = WeekCount \ 6
                    pW(0).Дней = WeekCount Mod 6
                    pZET(0).Количество += 0.25
                    pr(j).ЗЕТфакт = GetValueIsDBNull(pr(j)("ЗЕТфакт")) + 0.25
                    diff -= 1
                End While
                ' Once the gap is closed, finds the latest semester holding positive ЗЕТ for this
                ' row: the maximum course first, then the maximum semester within that course.
                If diff = 0 Then
                    Dim maxC As Integer = GetValueIsDBNull(RUPNew.PlanDS.ПланыНовыеЧасы.Compute("Max(Курс)", "КодОбъекта=" & pr(j).Код & " and КодВидаРаботы=" & 50 & " and КодТипаЧасов=1 and IsNull(Количество,0)>0"))
                    Dim maxI As Integer = GetValueIsDBNull(RUPNew.PlanDS.ПланыНовыеЧасы.Compute("Max(Семестр)", "КодОбъекта=" & pr(j).Код & " and КодВидаРаботы=" & 50 & " and КодТипаЧасов=1 and Курс=" & maxC & " and IsNull(Количество,0)>0"))
                    ' GetValueIsDBNull yields zero for an empty Max, so when no such semester
                    ' exists nothing is moved.
                    If maxC > 0 And maxI > 0 Then
                        ' Records of other work kinds (below 50 or above 100) that lie outside
                        ' that semester are moved onto it. Семестр changes only when Сессия is
                        ' empty or zero.
                        Dim ExZET() = CType(RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & pr(j).Код & " and (КодВидаРаботы<" & 50 & " or КодВидаРаботы>100) and КодТипаЧасов=1 and (Курс<>" & maxC & " or Семестр<>" & maxI & ")"), dsSOLBEFEN.ПланыНовыеЧасыRow())
                        For Each p In ExZET
                            p.Курс = maxC
                            If GetValueIsDBNull(p("Сессия")) = 0 Then p.Семестр = maxI
                        Next
                    End If
                    ' Returns after the first row that absorbs the remaining diff. If no row does,
                    ' the loop ends with diff still positive and nothing is relocated.
                    Exit Sub
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' For distributed practices of kind code, moves whole ЗЕТ units from the last semester of
    ''' course C-1 to semester 1 of course C. vZETFact is ByRef and accumulates across rows and
    ''' calls, and the row loop ends once it reaches vZET.
    ''' </summary>
    Private Sub ChangeHoursePrDiff(ByVal code As Integer, ByVal C As Integer, ByVal vZET As Single, ByRef vZETFact As Single)
        Dim pr() As dsSOLBEFEN.ПланыСтрокиRow = CType(RUPNew.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & 3 & " and ВидПрактики=" & code & " and РассредПрактика=true"), dsSOLBEFEN.ПланыСтрокиRow())
        For k As Integer = 0 To pr.Length - 1
            Dim pZETPrev() As dsSOLBEFEN.ПланыНовыеЧасыRow = CType(RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & pr(k).Код & " and КодВидаРаботы=" & 50 & " and КодТипаЧасов=1 and Курс=" & (C - 1) & " and Семестр=" & RUPNew.CountI), dsSOLBEFEN.ПланыНовыеЧасыRow())
            Dim pWPrev() As dsSOLBEFEN.ПланыНовыеЧасыRow = CType(RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & pr(k).Код & " and КодВидаРаботы=" & 51 & " and КодТипаЧасов=1 and Курс=" & (C - 1) & " and Семестр=" & RUPNew.CountI), dsSOLBEFEN.ПланыНовыеЧасыRow())
            ' A row with no previous-semester ЗЕТ record has nothing to move and is skipped;
            ' missing target records are created empty below.
            If pZETPrev.Length = 0 Then Continue For
            Dim pZET() As dsSOLBEFEN.ПланыНовыеЧасыRow = CType(RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & pr(k).Код & " and КодВидаРаботы=" & 50 & " and КодТипаЧасов=1 and Курс=" & C & " and Семестр=1"), dsSOLBEFEN.ПланыНовыеЧасыRow())
            Dim pW() As dsSOLBEFEN.ПланыНовыеЧасыRow = CType(RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & pr(k).Код & " and КодВидаРаботы=" & 51 & " and КодТипаЧасов=1 and Курс=" & C & " and Семестр=1"), dsSOLBEFEN.ПланыНовыеЧасыRow())
            If pZET.Length = 0 Then RUPNew.ModulPlan.AddZET(pr(k).Код, C, 1, 0, 50, 1, 0D, False, Nothing)
            If pW.Length = 0 Then RUPNew.ModulPlan.AddWeekDays(pr(k).Код, C, 1, 51, 1, 0, 0, False)

            pZET = CType(RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & pr(k).Код & " and КодВидаРаботы=" & 50 & " and КодТипаЧасов=1 and Курс=" & C & " and Семестр=1"), dsSOLBEFEN.ПланыНовыеЧасыRow())
            pW = CType(RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & pr(k).Код & " and КодВидаРаботы=" & 51 & " and КодТипаЧасов=1 and Курс=" & C & " and Семестр=1"), dsSOLBEFEN.ПланыНовыеЧасыRow())
            ' Each pass moves one unit while the previous semester's Количество times ЧасовВЗЕТ
            ' exceeds HInZet. With ЧасовВЗЕТ 36 and HInZet 36, Количество 3 falls at most to 1,
            ' because 36 is not greater than 36.
            While pZETPrev(0).Количество * pr(k).ЧасовВЗЕТ > RUPNew.Norms.HInZet And vZETFact < vZET
                pZETPrev(0).Количество -= 1
                pZET(0).Количество += 1
                vZETFact += 1
            End While
            If vZETFact >= vZET Then Exit For
        Next
    End Sub
    ''' <summary>
    ''' Copies the four shared norms from RUP to RUPNew. The exam and credit hour norms are set from
    ''' the arguments only when isZaoch is True; otherwise RUPNew keeps its current values.
    ''' </summary>
    Private Sub ImportNormy(Optional ByVal isZaoch As Boolean = False, Optional ByVal hEx As Integer = 0, Optional ByVal hZach As Integer = 0, Optional ByVal hZachO As Integer = 0)
        RUPNew.Norms.HInZet = RUP.Norms.HInZet
        RUPNew.Norms.ZetInW = RUP.Norms.ZetInW
        RUPNew.Norms.HInWeek = RUP.Norms.HInWeek
        RUPNew.Norms.ZETExc = RUP.Norms.ZETExc
        If isZaoch = True Then
            RUPNew.Norms.NormHoursInEx = hEx
            RUPNew.Norms.NormHoursInZach = hZach
            RUPNew.Norms.NormHoursInZachO = hZachO
        End If
    End Sub
    ''' <summary>
    ''' Copies ЗЕТмин and ЗЕТмакс from the RUP cycle row with the same Код onto each cycle row of
    ''' RUPNew. Rows with no match in RUP keep their values.
    ''' </summary>
    Private Sub ImportSvod()
        For Each c As dsSOLBEFEN.ПланыЦиклыRow In RUPNew.PlanDS.ПланыЦиклы
            Dim oldC As dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.FindByКод(c.Код)
            If oldC IsNot Nothing Then
                c.ЗЕТмин = oldC.ЗЕТмин
                c.ЗЕТмакс = oldC.ЗЕТмакс
            End If

        Next
    End Sub

End Class
