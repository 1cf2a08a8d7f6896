' Runs a series of optional curriculum checks for one profile and writes each enabled check's
' outcome into an XML result as its own element. Each check reads its switch and numeric limits
' from Form. It takes actual figures either from Rup.ModulPlan counters (ControlsCount_FactC,
' GlZETFullItog, HoursFullItog) or from DataTable Select and Compute filters over Rup.PlanDS, then
' compares the two. Most checks scan once to decide the Отклонение attribute and, after a
' deviation, walk the same data again to write one child per offending year, semester or
' discipline. The checks run in a fixed order and each opens and closes its own element, so the
' results come out as siblings in that order.
Imports UPVODLL.Main
Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports System.Xml

Partial Public Class cGlobalCheck

    ''' <summary>
    ''' Writes one element per enabled check into ResultXml, each with Отклонение="1" or "0". Any
    ''' deviation clears bBench, and nothing here sets it back to True, so the flag only moves
    ''' towards non-compliance. Otkl and CountF are shared by all checks and are reset before each
    ''' one.
    ''' </summary>
    Private Sub Kontrol(ByRef ResultXml As XmlTextWriter, idProf As Integer)
        ' KursF and SemestF are reused as loop counters by one check after another and are never
        ' reset between checks, so each For statement sets their start value. The Часы_Кон checks
        ' assign KursF from a Compute result instead of a loop.
        Dim KursF As Integer = 0
        Dim SemestF As Integer = 0
        ' CountF is a Single and holds a single count, a sum of two counts or a running total,
        ' depending on the check. Each block that relies on its prior value resets it first.
        Dim CountF As Single = 0
        ' Otkl also serves as the signal that breaks out of nested loops after an inner Exit For.
        ' In the term-paper total check it means instead that some year has credits.
        Dim Otkl As Boolean = False
        ' s collects the control names written to Контроль in the Кон_Часы listing and is cleared
        ' before each discipline semester.
        Dim s As String = ""

        '< Проверка количества экзаменов на курс
        If Form.chkCntrlEx.Checked Then
            ' Every check below works in two passes. The first scan only decides whether any
            ' deviation exists, so that the Отклонение attribute is written while the element
            ' still has no children. The second pass then writes one child per violating item.
            ' XmlTextWriter rejects attributes once child content has started, so the two passes
            ' cannot be merged.
            ResultXml.WriteStartElement("Экз_Курс")

            '< Проверка на курс
            For KursF = 1 To Me.Rup.Plan.CountC
                ' Semester 0 asks ControlsCount_FactC for the whole year's exam count for this
                ' profile; the semester checks further down pass SemestF instead. Example with
                ' limits 2..4: a year with 5 exams fails on the maximum, and a credited year with
                ' 1 exam fails on the minimum.
                CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.Ex, KursF, 0, idProf)

                ' And binds tighter than Or in Visual Basic, so the year-has-credits guard applies
                ' only to the minimum. A year with no credits can still be reported for exceeding
                ' the maximum, but never for falling under the minimum.
                If CountF > Form.numCntrlExMax.Value Or CountF < Form.numCntrlExMin.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                    ' Written inside the loop but followed at once by Exit For, so at most one "1"
                    ' attribute reaches the element. The Else branch writes "0" only when the scan
                    ' finished without a hit.
                    ResultXml.WriteAttributeString("Отклонение", "1")
                    Otkl = True
                    bBench = False
                    ' Leaves the scan at the first failing year. The listing pass below visits all
                    ' years, both before and after it.
                    Exit For
                End If
            Next

            ' The second pass recomputes every year's count rather than reusing the scan's result.
            If Otkl Then

                For KursF = 1 To Me.Rup.Plan.CountC
                    CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.Ex, KursF, 0, idProf)

                    ' This condition must stay identical to the scan above. If the two differ, the
                    ' element can carry Отклонение="1" with no children, or list years the scan
                    ' did not flag.
                    If CountF > Form.numCntrlExMax.Value Or CountF < Form.numCntrlExMin.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                        ' One Курс child per failing year. A year can fail on either bound, and
                        ' the child carries both Мин and Макс, so the report can tell which bound
                        ' was crossed by comparing them with Факт.
                        ResultXml.WriteStartElement("Курс")

                        ' Номер is the 1-based year index from the loop, not a semester number.
                        ResultXml.WriteAttributeString("Номер", CStr(KursF))
                        ' Факт is the Single count through CStr, so a whole count prints as 5
                        ' rather than 5.0.
                        ResultXml.WriteAttributeString("Факт", CStr(CountF))
                        ' Both limits are shown through CInt, which rounds halves to the even
                        ' neighbour. A setting of 2.5 therefore appears as 2, while the comparison
                        ' above used the unrounded value.
                        ResultXml.WriteAttributeString("Мин", CStr(CInt(Form.numCntrlExMin.Value)))
                        ResultXml.WriteAttributeString("Макс", CStr(CInt(Form.numCntrlExMax.Value)))

                        ResultXml.WriteEndElement()
                    End If
                Next
            Else
                ' Reached only when no year failed, so Экз_Курс ends with exactly one Отклонение
                ' attribute and no children.
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If

            ' Closes Экз_Курс before Экз_Сем starts, so the two elements are siblings and not
            ' nested.
            ResultXml.WriteEndElement()
            ' Cleared here because the semester scan below relies on Otkl starting False to detect
            ' its own first hit.
            Otkl = False

            '< Проверка на семестр
            If Form.chkCntrlExSem.Checked Then
                ' Sits inside the exam switch, so this check needs both chkCntrlEx and
                ' chkCntrlExSem.
                ResultXml.WriteStartElement("Экз_Сем")

                ' Walks every year and, inside it, every semester of that year as given by
                ' Plan.CountI. With 4 years of 2 semesters, that makes 8 combinations in order.
                For KursF = 1 To Me.Rup.Plan.CountC
                    For SemestF = 1 To Me.Rup.Plan.CountI
                        ' SemestF is the semester within the year (1..CountI), not the
                        ' through-numbered semester written to the report.
                        CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.Ex, KursF, SemestF, idProf)
                        ' A semester is checked only when its whole year has credits, because the
                        ' guard is evaluated with semester 0. Per semester, only the maximum is
                        ' enforced.
                        If CountF > Form.numCntrlExSemMax.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                            ' There is no minimum per semester, so only an excess is reported
                            ' here.
                            ResultXml.WriteAttributeString("Отклонение", "1")
                            Otkl = True
                            bBench = False
                            ' Leaves only the inner semester loop; the If after the loop carries
                            ' the exit to the year loop.
                            Exit For
                        End If
                    Next
                    ' Without this line the year loop would go on and could write a second
                    ' Отклонение attribute for a later year onto the same element.
                    If Otkl Then Exit For
                Next

                ' Repeats the same nested loops with no early exit, so every failing semester of
                ' every year is listed.
                If Otkl Then
                    For KursF = 1 To Me.Rup.Plan.CountC
                        For SemestF = 1 To Me.Rup.Plan.CountI
                            CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.Ex, KursF, SemestF, idProf)
                            If CountF > Form.numCntrlExSemMax.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                                ' Each failing semester becomes a Семестр child that carries only
                                ' Номер, Факт and Макс, since no per-semester minimum applies.
                                ResultXml.WriteStartElement("Семестр")

                                ' Semesters are numbered through the whole plan. With two
                                ' semesters per year, year 3 semester 1 becomes (3 - 1) * 2 + 1 =
                                ' 5.
                                ResultXml.WriteAttributeString("Номер", CStr((KursF - 1) * Me.Rup.Plan.CountI + SemestF))
                                ' Факт is the exam count of that single semester.
                                ResultXml.WriteAttributeString("Факт", CStr(CountF))
                                ResultXml.WriteAttributeString("Макс", CStr(CInt(Form.numCntrlExSemMax.Value)))

                                ResultXml.WriteEndElement()
                            End If
                        Next
                    Next
                Else
                    ' No semester exceeded the limit, so Экз_Сем gets "0" and no children.
                    ResultXml.WriteAttributeString("Отклонение", "0")
                End If

                ResultXml.WriteEndElement()
            End If
        End If
        '/ Проверка количества экзаменов на курс

        Otkl = False
        ' Counters are cleared so that values from the exam checks do not leak into the pass-fail
        ' checks.
        CountF = 0
        '< Проверка количества зачетов на курс
        If Form.chkCntrlZach.Checked Then
            ' Mirrors the exam year check, but every count here adds two control kinds, Zachet and
            ' ZachetOценкой.
            ResultXml.WriteStartElement("Зач_Курс")

            '< Проверка на курс
            For KursF = 1 To Me.Rup.Plan.CountC
                ' Graded pass-fail tests are counted together with plain ones against the same
                ' limits.
                CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.Zachet, KursF, 0, idProf) + Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.ZachetOценкой, KursF, 0, idProf)
                ' Uses the same precedence as the exam check, so the credit guard applies only to
                ' the minimum. Example with limits 1..3: a year with 2 plain and 2 graded tests
                ' counts 4 and fails on the maximum.
                If CountF > Form.numCntrlZachMax.Value Or CountF < Form.numCntrlZachMin.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                    ResultXml.WriteAttributeString("Отклонение", "1")
                    ' Otkl was reset after the exam section, so it reflects only pass-fail results
                    ' here.
                    Otkl = True
                    bBench = False
                    Exit For
                End If
            Next

            ' The listing pass recomputes the summed count per year with the same two calls, so
            ' Факт shows the combined figure.
            If Otkl Then

                For KursF = 1 To Me.Rup.Plan.CountC
                    CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.Zachet, KursF, 0, idProf) + Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.ZachetOценкой, KursF, 0, idProf)
                    If CountF > Form.numCntrlZachMax.Value Or CountF < Form.numCntrlZachMin.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                        ' Same child layout as the exam check, with Мин and Макс taken from the
                        ' pass-fail limits.
                        ResultXml.WriteStartElement("Курс")

                        ResultXml.WriteAttributeString("Номер", CStr(KursF))
                        ResultXml.WriteAttributeString("Факт", CStr(CountF))
                        ResultXml.WriteAttributeString("Мин", CStr(CInt(Form.numCntrlZachMin.Value)))
                        ResultXml.WriteAttributeString("Макс", CStr(CInt(Form.numCntrlZachMax.Value)))

                        ResultXml.WriteEndElement()
                    End If
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ' Closes Зач_Курс before the nested semester check opens its sibling Зач_Сем.
            ResultXml.WriteEndElement()
            ' Cleared so the semester scan starts from a known state.
            Otkl = False

            '< Проверка на семестр
            If Form.chkCntrlZachSem.Checked Then
                ' Needs both chkCntrlZach and chkCntrlZachSem, because it sits inside the year
                ' check's If.
                ResultXml.WriteStartElement("Зач_Сем")

                For KursF = 1 To Me.Rup.Plan.CountC
                    For SemestF = 1 To Me.Rup.Plan.CountI

                        ' Adds plain and graded tests of the same semester. Example: 1 plain and 2
                        ' graded tests in semester 2 of year 1 give 3.
                        CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.Zachet, KursF, SemestF, idProf) + Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.ZachetOценкой, KursF, SemestF, idProf)
                        ' Per semester, only the maximum is enforced, and only when the whole year
                        ' has credits.
                        If CountF > Form.numCntrlZachSemMax.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                            ResultXml.WriteAttributeString("Отклонение", "1")
                            Otkl = True
                            bBench = False
                            Exit For
                        End If
                    Next
                    ' Carries the inner Exit For out to the year loop, so the attribute is written
                    ' once.
                    If Otkl Then Exit For
                Next

                ' Lists every semester whose combined pass-fail count exceeds the per-semester
                ' maximum in a credited year.
                If Otkl Then
                    For KursF = 1 To Me.Rup.Plan.CountC
                        For SemestF = 1 To Me.Rup.Plan.CountI
                            CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.Zachet, KursF, SemestF, idProf) + Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.ZachetOценкой, KursF, SemestF, idProf)
                            If CountF > Form.numCntrlZachSemMax.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                                ' Child name and attributes match the exam semester check, so the
                                ' report can handle both in the same way.
                                ResultXml.WriteStartElement("Семестр")

                                ' Same through-numbering as the exam semester check, based on
                                ' Plan.CountI.
                                ResultXml.WriteAttributeString("Номер", CStr((KursF - 1) * Me.Rup.Plan.CountI + SemestF))
                                ResultXml.WriteAttributeString("Факт", CStr(CountF))
                                ResultXml.WriteAttributeString("Макс", CStr(CInt(Form.numCntrlZachSemMax.Value)))

                                ResultXml.WriteEndElement()
                            End If
                        Next
                    Next
                Else
                    ResultXml.WriteAttributeString("Отклонение", "0")
                End If
                ResultXml.WriteEndElement()
            End If
        End If
        '< Проверка количества зачетов на курс

        '< Проверка количества курсовых работ на курс
        If Form.chkKRAll.Checked And Form.chkCntrlKR.Checked Then
            ' Both are reset because each term-paper and project check can run on its own, and
            ' earlier sections may have left Otkl True and CountF holding a count.
            Otkl = False
            CountF = 0
            ' This element receives only attributes and never children, so no separate listing
            ' pass is needed.
            ResultXml.WriteStartElement("Кол_КР_Всего")
            ' Adds up the term papers of all years and also notes whether any year has credits.
            For KursF = 1 To Me.Rup.Plan.CountC
                ' Term papers are totalled over all years and compared once against the plan-wide
                ' limit, so this element gets no per-year children.
                CountF = CountF + Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KR, KursF, 0, idProf)
                ' Otkl here only records that at least one year has credits. It is read as the
                ' guard below and breaks no loop.
                If GlZETFullItog(KursF, 0, False, idProf) > 0 Then Otkl = True
            Next
            ' Example with a plan-wide limit of 4: years holding 2, 1 and 2 papers total 5 and
            ' fail, provided some year has credits. With no credited year the result is "0"
            ' whatever the total.
            If CountF > Form.numKRAllCount.Value And Otkl Then
                ResultXml.WriteAttributeString("Отклонение", "1")
                bBench = False
                ' Факт and Макс are written only on a deviation; a passing total leaves only
                ' Отклонение="0".
                ResultXml.WriteAttributeString("Факт", CStr(CountF))
                ResultXml.WriteAttributeString("Макс", CStr(CInt(Form.numKRAllCount.Value)))
            Else
                ' Also reached when the total exceeds the limit but no year has credits.
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()

        End If

        ' Per year there is only a maximum for term papers, no minimum.
        If Form.chkKRYear.Checked And Form.chkCntrlKR.Checked Then
            ' Reset because Otkl may still be True from the total check above, where it meant that
            ' a credited year exists.
            Otkl = False
            CountF = 0
            ' Per-year term paper check; it needs chkKRYear and chkCntrlKR.
            ResultXml.WriteStartElement("Кол_КР_Год")
            For KursF = 1 To Me.Rup.Plan.CountC
                CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KR, KursF, 0, idProf)
                ' Example with a yearly maximum of 2: a credited year with 3 papers fails, and a
                ' year without credits is skipped whatever its count.
                If CountF > Form.numKRYearMax.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                    ResultXml.WriteAttributeString("Отклонение", "1")
                    Otkl = True
                    bBench = False
                    ' Stops at the first failing year; the listing pass then reports all of them.
                    Exit For
                End If
            Next

            ' Lists every credited year over the maximum, each as a Курс child.
            If Otkl Then

                For KursF = 1 To Me.Rup.Plan.CountC
                    CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KR, KursF, 0, idProf)

                    If CountF > Form.numKRYearMax.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                        ' The child carries Номер, Факт and Макс but no Мин, because no minimum
                        ' applies.
                        ResultXml.WriteStartElement("Курс")

                        ResultXml.WriteAttributeString("Номер", CStr(KursF))
                        ResultXml.WriteAttributeString("Факт", CStr(CountF))
                        ResultXml.WriteAttributeString("Макс", CStr(CInt(Form.numKRYearMax.Value)))

                        ResultXml.WriteEndElement()
                    End If
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()

        End If

        ' Per-semester term paper check; it needs chkKRSem and chkCntrlKR.
        If Form.chkKRSem.Checked And Form.chkCntrlKR.Checked Then
            ' Reset because the yearly check above may have left Otkl True.
            Otkl = False
            CountF = 0

            ResultXml.WriteStartElement("Кол_КР_Сем")
            For KursF = 1 To Me.Rup.Plan.CountC
                ' The semester bound here comes from Rup.ModulPlan.CountI, while the exam and
                ' pass-fail semester checks use Rup.Plan.CountI.
                For SemestF = 1 To Me.Rup.ModulPlan.CountI
                    CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KR, KursF, SemestF, idProf)
                    ' The credit guard looks at the whole year (semester 0), so semesters of a
                    ' year without credits are never reported.
                    If CountF > Form.numKRSemCount.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        Otkl = True
                        bBench = False
                        ' Leaves the semester loop; the check after it leaves the year loop.
                        Exit For
                    End If
                Next
                If Otkl Then Exit For
            Next

            ' Repeats the nested loops with no early exit to list each failing semester.
            If Otkl Then
                For KursF = 1 To Me.Rup.Plan.CountC
                    For SemestF = 1 To Me.Rup.ModulPlan.CountI
                        CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KR, KursF, SemestF, idProf)
                        If CountF > Form.numKRSemCount.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                            ' Failing semesters are written as Курс children, with the
                            ' through-numbered semester as Номер.
                            ResultXml.WriteStartElement("Курс")

                            ' Номер uses Rup.CountI as the number of semesters per year. Example
                            ' with CountI = 2: year 3, semester 2 gives 2 * (3 - 1) + 2 = 6.
                            ResultXml.WriteAttributeString("Номер", CStr(Me.Rup.CountI * (KursF - 1) + SemestF))
                            ResultXml.WriteAttributeString("Факт", CStr(CountF))
                            ResultXml.WriteAttributeString("Макс", CStr(CInt(Form.numKRSemCount.Value)))

                            ResultXml.WriteEndElement()
                        End If
                    Next
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()

        End If

        '< Проверка количества курсовых проектов на курс
        If Form.chkKPAll.Checked And Form.chkCntrlKP.Checked Then
            ' Reset before the project section, because CountF is about to serve as a running
            ' total.
            Otkl = False
            CountF = 0
            ' Attribute-only element, like the term paper total.
            ResultXml.WriteStartElement("Кол_КП_Всего")
            For KursF = 1 To Me.Rup.Plan.CountC
                ' Example: 1, 0 and 2 projects over three years give a total of 3, which is
                ' compared once against numKPAllCount.
                CountF = CountF + Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KP, KursF, 0, idProf)
            Next
            ' Unlike the term paper total, the project total is compared without any credit guard.
            If CountF > Form.numKPAllCount.Value Then
                ' A total above the limit fails even when no year has credits.
                ResultXml.WriteAttributeString("Отклонение", "1")
                bBench = False
                ' Факт is the plan-wide total, and Макс is the limit through CInt.
                ResultXml.WriteAttributeString("Факт", CStr(CountF))
                ResultXml.WriteAttributeString("Макс", CStr(CInt(Form.numKPAllCount.Value)))
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()

        End If

        If Form.chkKPYear.Checked And Form.chkCntrlKP.Checked Then
            ' The project total check does not set Otkl, but earlier checks can. CountF is reset
            ' because it still holds that total.
            Otkl = False
            CountF = 0
            ResultXml.WriteStartElement("Кол_КП_Год")
            For KursF = 1 To Me.Rup.Plan.CountC
                ' Semester 0 again gives the year's project count.
                CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KP, KursF, 0, idProf)

                ' Example with a yearly maximum of 1: a credited year with 2 projects fails, and a
                ' year without credits does not.
                If CountF > Form.numKPYearMax.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                    ResultXml.WriteAttributeString("Отклонение", "1")
                    bBench = False
                    Otkl = True
                    Exit For
                End If
            Next

            ' Lists all failing years.
            If Otkl Then

                For KursF = 1 To Me.Rup.Plan.CountC
                    CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KP, KursF, 0, idProf)
                    ' Same condition as the scan, so the attribute and the children agree.
                    If CountF > Form.numKPYearMax.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                        ResultXml.WriteStartElement("Курс")

                        ResultXml.WriteAttributeString("Номер", CStr(KursF))
                        ResultXml.WriteAttributeString("Факт", CStr(CountF))
                        ResultXml.WriteAttributeString("Макс", CStr(CInt(Form.numKPYearMax.Value)))

                        ResultXml.WriteEndElement()
                    End If
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()

        End If

        ' Per-semester project check; it needs chkKPSem and chkCntrlKP.
        If Form.chkKPSem.Checked And Form.chkCntrlKP.Checked Then
            Otkl = False
            CountF = 0
            ResultXml.WriteStartElement("Кол_КП_Сем")
            For KursF = 1 To Me.Rup.Plan.CountC
                ' Semesters per year come from Rup.ModulPlan.CountI here too, as in the term paper
                ' semester check.
                For SemestF = 1 To Me.Rup.ModulPlan.CountI
                    CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KP, KursF, SemestF, idProf)
                    ' The guard uses semester 0, so it asks whether the whole year has credits,
                    ' not this single semester.
                    If CountF > Form.numKPSemCount.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        Otkl = True
                        bBench = False
                        Exit For
                    End If
                Next
                ' Carries the exit from the semester loop out to the year loop.
                If Otkl Then Exit For
            Next
            ' The second pass writes one child per failing semester.
            If Otkl Then
                For KursF = 1 To Me.Rup.Plan.CountC
                    For SemestF = 1 To Me.Rup.ModulPlan.CountI
                        CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KP, KursF, SemestF, idProf)
                        If CountF > Form.numKPSemCount.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                            ResultXml.WriteStartElement("Курс")

                            ' Through-numbered with Rup.CountI; with CountI = 2, year 1 semester 2
                            ' gives 2.
                            ResultXml.WriteAttributeString("Номер", CStr(Me.Rup.CountI * (KursF - 1) + SemestF))
                            ResultXml.WriteAttributeString("Факт", CStr(CountF))
                            ResultXml.WriteAttributeString("Макс", CStr(CInt(Form.numKPSemCount.Value)))

                            ResultXml.WriteEndElement()
                        End If
                    Next
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()

        End If

        ' The combined papers-and-projects checks use their own switch, chkCntrlKR_KP, together
        ' with the per-scope switches.
        If Form.chkKR_KPAll.Checked And Form.chkCntrlKR_KP.Checked Then
            Otkl = False
            CountF = 0
            ' Attribute-only element holding the combined plan-wide total.
            ResultXml.WriteStartElement("Кол_КР_КП_Всего")
            For KursF = 1 To Me.Rup.Plan.CountC
                ' Each year adds its term papers and then its projects to the running total.
                ' Example: year 1 with 2 papers and 1 project plus year 2 with 1 paper give 4.
                CountF = CountF + Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KR, KursF, 0, idProf)

                CountF = CountF + Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KP, KursF, 0, idProf)
            Next
            ' Papers and projects share one plan-wide limit here, also without a credit guard.
            If CountF > Form.numKR_KPAllCount.Value Then
                ' Fails on the total alone, with no credit guard.
                ResultXml.WriteAttributeString("Отклонение", "1")
                bBench = False
                ResultXml.WriteAttributeString("Факт", CStr(CountF))
                ResultXml.WriteAttributeString("Макс", CStr(CInt(Form.numKR_KPAllCount.Value)))
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()

        End If

        If Form.chkKR_KPYear.Checked And Form.chkCntrlKR_KP.Checked Then
            ' Reset because the combined total check does not touch Otkl, but earlier checks may
            ' have set it.
            Otkl = False
            CountF = 0
            ResultXml.WriteStartElement("Кол_КР_КП_Год")
            For KursF = 1 To Me.Rup.Plan.CountC
                ' Example: a year with 1 paper and 2 projects counts 3 against numKR_KPYearMax.
                CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KR, KursF, 0, idProf) + Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KP, KursF, 0, idProf)
                ' Only the maximum applies, and only to credited years.
                If CountF > Form.numKR_KPYearMax.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                    ResultXml.WriteAttributeString("Отклонение", "1")
                    bBench = False
                    Otkl = True
                    Exit For
                End If
            Next

            ' Lists every credited year whose combined count exceeds the limit.
            If Otkl Then

                For KursF = 1 To Me.Rup.Plan.CountC
                    CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KR, KursF, 0, idProf) + Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KP, KursF, 0, idProf)
                    If CountF > Form.numKR_KPYearMax.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                        ResultXml.WriteStartElement("Курс")

                        ResultXml.WriteAttributeString("Номер", CStr(KursF))
                        ResultXml.WriteAttributeString("Факт", CStr(CountF))
                        ResultXml.WriteAttributeString("Макс", CStr(CInt(Form.numKR_KPYearMax.Value)))

                        ResultXml.WriteEndElement()
                    End If
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()

        End If

        If Form.chkKR_KPSem.Checked And Form.chkCntrlKR_KP.Checked Then
            Otkl = False
            CountF = 0
            ResultXml.WriteStartElement("Кол_КР_КП_Сем")
            For KursF = 1 To Me.Rup.Plan.CountC
                For SemestF = 1 To Me.Rup.ModulPlan.CountI
                    ' Adds the papers and projects of the same semester.
                    CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KR, KursF, SemestF, idProf) + Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KP, KursF, SemestF, idProf)
                    ' Whole-year credit guard, as in the other semester checks.
                    If CountF > Form.numKR_KPSemCount.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                        ResultXml.WriteAttributeString("Отклонение", "1")
                        Otkl = True
                        bBench = False
                        Exit For
                    End If
                Next
                ' Leaves the year loop after the inner exit.
                If Otkl Then Exit For
            Next
            ' Listing pass over all semesters without early exit.
            If Otkl Then
                For KursF = 1 To Me.Rup.Plan.CountC
                    For SemestF = 1 To Me.Rup.ModulPlan.CountI
                        CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KR, KursF, SemestF, idProf) + Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.KP, KursF, SemestF, idProf)
                        If CountF > Form.numKR_KPSemCount.Value And GlZETFullItog(KursF, 0, False, idProf) > 0 Then
                            ResultXml.WriteStartElement("Курс")

                            ' Номер is numbered the same way as in the term paper and project
                            ' semester checks.
                            ResultXml.WriteAttributeString("Номер", CStr(Me.Rup.CountI * (KursF - 1) + SemestF))
                            ResultXml.WriteAttributeString("Факт", CStr(CountF))
                            ResultXml.WriteAttributeString("Макс", CStr(CInt(Form.numKR_KPSemCount.Value)))

                            ResultXml.WriteEndElement()
                        End If
                    Next
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()

        End If
        '< Проверка количества контрольных на курс
        Otkl = False
        ' Limits tests of the Контрольная kind per year; only a maximum applies.
        If Form.chkCntrlKonR.Checked Then
            ' Count is local to this block and an Integer, unlike the Single CountF the other
            ' checks share.
            Dim Count As Integer = 0

            ResultXml.WriteStartElement("Кол_Контр")

            For KursF = 1 To Me.Rup.Plan.CountC
                ' Semester 0 gives the whole-year count of tests.
                Count = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.Контрольная, KursF, 0, idProf)
                ' A year is reported only when it has hours. The cap is the control's value
                ' converted with CInt, the same value written as Макс.
                If Me.Rup.ModulPlan.HoursFullItog(KursF, 0, 0) > 0 And Count > CInt(Form.numCntrlMaxKonR.Value) Then
                    ' Example with a cap of 2: a year with hours and 3 tests fails.
                    ResultXml.WriteAttributeString("Отклонение", "1")
                    Otkl = True
                    bBench = False
                    Exit For
                End If
            Next
            ' Lists each year with hours whose test count exceeds the cap.
            If Otkl Then

                For KursF = 1 To Me.Rup.Plan.CountC
                    Count = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.Контрольная, KursF, 0, idProf)
                    ' The guard is HoursFullItog of the year, not GlZETFullItog as in the exam and
                    ' pass-fail checks.
                    If Me.Rup.ModulPlan.HoursFullItog(KursF, 0, 0) > 0 And Count > CInt(Form.numCntrlMaxKonR.Value) Then
                        ResultXml.WriteStartElement("Курс")

                        ResultXml.WriteAttributeString("Номер", CStr(KursF))
                        ResultXml.WriteAttributeString("Факт", CStr(Count))
                        ResultXml.WriteAttributeString("Макс", CStr(CInt(Form.numCntrlMaxKonR.Value)))

                        ResultXml.WriteEndElement()
                    End If
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If

            ResultXml.WriteEndElement()
        End If


        '< Проверка количества часов на экзамены и зачеты
        Otkl = False

        ' Entered when either hours norm is switched on; which norms apply is decided inside.
        If Form.chkCntrlExHours.Checked Or Form.chkCntrlZachHours.Checked Then
            ' This block covers full-time plans only. Part-time plans are checked under
            ' Час_Экз_Зач below, and only when exam-hours checking is enabled.
            If Not Rup.ZaochF AndAlso Not Rup.asZaochF Then
                ' Opened even when only the pass-fail norm is active; Тип tells the report which
                ' norms applied.
                ResultXml.WriteStartElement("Час_Экз")
                If Form.chkCntrlExHours.Checked AndAlso Form.chkCntrlZachHours.Checked Then
                    ' Тип records which norms were active: 0 for exams only, 1 for pass-fail tests
                    ' only, 2 for both. Each Дисциплина child repeats the same coding for the norm
                    ' applied to it.
                    ResultXml.WriteAttributeString("Тип", "2") 'Ex and Z
                ElseIf Form.chkCntrlExHours.Checked Then
                    ResultXml.WriteAttributeString("Тип", "0") 'Ex
                Else
                    ResultXml.WriteAttributeString("Тип", "1") 'Z
                End If

                ' FactHours, minH and maxH are reassigned for each semester tested before any
                ' comparison, so their starting zeros are never compared.
                Dim FactHours As Single = 0
                Dim minH As Integer = 0
                Dim maxH As Integer = 0
                ' Attestation and module rows are excluded, and only rows with a discipline name
                ' are checked.
                Dim ModSt As dsSOLBEFEN.ПланыСтрокиRow() = CType(Me.Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта<>" & TypeObject.Attestation & "and ТипОбъекта<>" & TypeObject.[Module] & " and Дисциплина<>'' "), dsSOLBEFEN.ПланыСтрокиRow())

                ' Disciplines are scanned in turn. Once Otkl is True, each later discipline goes
                ' straight to the listing block.
                For Each ModStR As dsSOLBEFEN.ПланыСтрокиRow In ModSt
                    ' Filled below with the discipline's planned exam rows that have a positive
                    ' quantity and Переаттестовано false, ordered by year and then semester. Each
                    ' row names one semester to test.
                    Dim SemR As dsSOLBEFEN.ПланыНовыеЧасыRow()
                    'Экз
                    SemR = CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR.Код & " and Количество > 0 and КодВидаРаботы=" & TypeWork.Экзамен & " and КодТипаЧасов=" & TypeHours.План &
                                                                     " and Переаттестовано = false", "Курс ASC, Семестр ASC"), dsSOLBEFEN.ПланыНовыеЧасыRow())
                    'Зач
                    Dim SemRZ As dsSOLBEFEN.ПланыНовыеЧасыRow() =
                        CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR.Код & " and Количество > 0 and (КодВидаРаботы=" & TypeWork.Зачет & " or КодВидаРаботы=" & TypeWork.ЗачетСОценкой & ") and КодТипаЧасов=" &
                                                                  TypeHours.План & " and Переаттестовано = false", "Курс ASC, Семестр ASC"), dsSOLBEFEN.ПланыНовыеЧасыRow())

                    ' Exam semesters are tested first, then semesters that hold only pass-fail
                    ' tests.
                    If Form.chkCntrlExHours.Checked Then
                        For Each SemRR As dsSOLBEFEN.ПланыНовыеЧасыRow In SemR
                            '< Расчитываем нормы количества часов в неделе
                            minH = CInt(Form.numCntrlExHoursMin.Value)
                            maxH = CInt(Form.numCntrlExHoursMax.Value)

                            '< Расчитываем количество часов на экзамен
                            FactHours = CSng(Main.GetValueIsDBNull(Me.Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & TypeWork.Contact_hours &
                                                                                                       " and КодТипаЧасов=" & TypeHours.План & " and Курс=" & GetValueIsDBNull(SemRR.Курс) _
                                                                                                            & " and Семестр=" & GetValueIsDBNull(SemRR.Семестр))))

                            ' Every planned row of the same discipline, year and semester,
                            ' whatever its work kind. The loop below picks out those whose work
                            ' type is Повышение_квалификации.
                            Dim SemRZ2() As dsSOLBEFEN.ПланыНовыеЧасыRow =
                                CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR.Код & " and КодТипаЧасов=" & TypeHours.План & " and Курс=" & GetValueIsDBNull(SemRR.Курс) _
                                                                          & " and Семестр=" & GetValueIsDBNull(SemRR.Семестр)), dsSOLBEFEN.ПланыНовыеЧасыRow())

                            For Each SemRR2 As dsSOLBEFEN.ПланыНовыеЧасыRow In SemRZ2
                                ' The work kind row found by FindByКод is indexed directly, so
                                ' each КодВидаРаботы in these rows must exist in
                                ' СправочникВидыРабот.
                                If Main.GetValueIsDBNull(Me.Rup.PlanDS.СправочникВидыРабот.FindByКод(CInt(SemRR2("КодВидаРаботы")))("КодТипРабот")) = TypeWorks.Повышение_квалификации Then
                                    ' Adds those hours to the contact hours. Example: 36 contact
                                    ' hours plus 4 such hours give a fact of 40.
                                    FactHours += Main.GetValueIsDBNull(SemRR2("Количество"))
                                End If
                            Next

                            '< Расчитываем количество часов на зачет
                            Dim ZachSum As Integer = GetValueIsDBNull(Me.Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & ModStR.Код & " and (КодВидаРаботы=" & TypeWork.Зачет & " or КодВидаРаботы=" & TypeWork.ЗачетСОценкой & ") and КодТипаЧасов=" & TypeHours.План &
                                                                                                            " and Курс=" & GetValueIsDBNull(SemRR.Курс) & " and Семестр=" & GetValueIsDBNull(SemRR.Семестр)))
                            ' When the semester of an exam also has pass-fail hours, both norms
                            ' apply at once. For example, exam limits 20..40 plus pass-fail limits
                            ' 10..20 give an allowed range of 30..60 hours.
                            If Form.chkCntrlZachHours.Checked And ZachSum > 0 Then
                                ' Only semesters that also carry pass-fail hours get the combined
                                ' range.
                                minH += CInt(Form.numCntrlZHoursMin.Value)
                                maxH += CInt(Form.numCntrlZHoursMax.Value)
                            End If

                            ' Both bounds are inclusive: with a range of 30..60, 30 and 60 pass
                            ' while 29 and 61 fail.
                            If GetValueIsDBNull(FactHours) < minH Or GetValueIsDBNull(FactHours) > maxH Then
                                If Not Otkl Then
                                    ' Otkl is not reset between disciplines, so this attribute is
                                    ' written once, for the first deviating discipline only.
                                    ResultXml.WriteAttributeString("Отклонение", "1") 'Экз
                                End If
                                ' Setting Otkl skips the pass-fail scan for this discipline and
                                ' sends it to the listing block below.
                                Otkl = True
                                bBench = False
                                ' Leaves only this discipline's exam loop; the details for the
                                ' same discipline are written further down.
                                Exit For
                            End If

                        Next
                    End If

                    ' Once a deviation has been found, the pass-fail scan is skipped for this
                    ' discipline and all later ones, yet the detail block below still runs for
                    ' each of them. Here detection and listing happen in one pass. This works only
                    ' because the attribute is written for the first deviating discipline, before
                    ' its first Дисциплина child.
                    If Not Otkl AndAlso Form.chkCntrlZachHours.Checked Then
                        ' Walks the discipline's planned pass-fail rows in year and semester
                        ' order.
                        For Each SemRRz As dsSOLBEFEN.ПланыНовыеЧасыRow In SemRZ
                            ' With exam checking on, semesters that also hold an exam were already
                            ' tested against the combined norm, so only pass-fail-only semesters
                            ' are tested here. With exam checking off, every pass-fail semester is
                            ' tested against the pass-fail norm alone.
                            If Not Form.chkCntrlExHours.Checked OrElse Not (GetValueIsDBNull(Me.Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & TypeWork.Экзамен & " and КодТипаЧасов=" & TypeHours.План & " and Курс=" & GetValueIsDBNull(SemRRz.Курс) _
                                                                                                            & " and Семестр=" & GetValueIsDBNull(SemRRz.Семестр))) > 0) Then 'Только зачет

                                '< Расчитываем нормы количества часов в неделе
                                minH = CInt(Form.numCntrlZHoursMin.Value)
                                maxH = CInt(Form.numCntrlZHoursMax.Value)

                                ' Compute yields DBNull when no row matches, so the sum goes
                                ' through Main.GetValueIsDBNull before CSng.
                                FactHours = CSng(Main.GetValueIsDBNull(Me.Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & TypeWork.Contact_hours & " and КодТипаЧасов=" & TypeHours.План &
                                                                                                    " and Курс=" & GetValueIsDBNull(SemRRz.Курс) & " and Семестр=" & GetValueIsDBNull(SemRRz.Семестр))))

                                '< Расчитываем количество часов на зачет
                                Dim SemRZ2() As dsSOLBEFEN.ПланыНовыеЧасыRow =
                                    CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR.Код & " and КодТипаЧасов=" & TypeHours.План &
                                                                              " and Курс=" & GetValueIsDBNull(SemRRz.Курс) & " and Семестр=" & GetValueIsDBNull(SemRRz.Семестр)), dsSOLBEFEN.ПланыНовыеЧасыRow())

                                ' Adds Повышение_квалификации hours, as the exam branch does.
                                For Each SemRR2 As dsSOLBEFEN.ПланыНовыеЧасыRow In SemRZ2
                                    If Main.GetValueIsDBNull(Me.Rup.PlanDS.СправочникВидыРабот.FindByКод(CInt(SemRR2("КодВидаРаботы")))("КодТипРабот")) = TypeWorks.Повышение_квалификации Then
                                        FactHours += Main.GetValueIsDBNull(SemRR2("Количество"))
                                    End If
                                Next

                                ' Same inclusive bounds as the exam branch.
                                If GetValueIsDBNull(FactHours) < minH Or GetValueIsDBNull(FactHours) > maxH Then
                                    If Not Otkl Then
                                        ResultXml.WriteAttributeString("Отклонение", "1") 'Зач
                                    End If

                                    Otkl = True
                                    bBench = False
                                    ' Stops at the first failing pass-fail semester; the listing
                                    ' block right below then reports all of them.
                                    Exit For
                                End If
                            End If
                        Next
                    End If

                    ' The detail block repeats the calculations of both scans for this discipline
                    ' and lists every semester out of range, not just the first.
                    If Otkl Then
                        ' minmax is written as the Тип of each Дисциплина child.
                        Dim minmax As Integer = 0
                        If Form.chkCntrlExHours.Checked Then
                            ' Repeats the exam scan's per-semester calculation, this time writing
                            ' every semester out of range.
                            For Each SemRR As dsSOLBEFEN.ПланыНовыеЧасыRow In SemR 'Курс
                                '< Расчитываем нормы количества часов в неделе
                                minmax = 0
                                ' The exam limits are reset per semester, as in the scan.
                                minH = CInt(Form.numCntrlExHoursMin.Value)
                                maxH = CInt(Form.numCntrlExHoursMax.Value)

                                FactHours = CSng(Main.GetValueIsDBNull(Me.Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & TypeWork.Contact_hours & " and КодТипаЧасов=" & TypeHours.План &
                                                                                                    " and Курс=" & GetValueIsDBNull(SemRR.Курс) & " and Семестр=" & GetValueIsDBNull(SemRR.Семестр))))

                                Dim SemRZ2() As dsSOLBEFEN.ПланыНовыеЧасыRow =
                                    CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR.Код & " and КодТипаЧасов=" & TypeHours.План & " and Курс=" & Main.GetValueIsDBNull(SemRR.Курс) _
                                                                              & " and Семестр=" & Main.GetValueIsDBNull(SemRR.Семестр)), dsSOLBEFEN.ПланыНовыеЧасыRow())

                                For Each SemRR2 As dsSOLBEFEN.ПланыНовыеЧасыRow In SemRZ2
                                    If Main.GetValueIsDBNull(Me.Rup.PlanDS.СправочникВидыРабот.FindByКод(CInt(SemRR2("КодВидаРаботы")))("КодТипРабот")) = TypeWorks.Повышение_квалификации Then
                                        FactHours += Main.GetValueIsDBNull(SemRR2("Количество"))
                                    End If
                                Next

                                '< Расчитываем количество часов на зачет
                                Dim ZachSum As Integer = CInt(Main.GetValueIsDBNull(Me.Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & ModStR.Код & " and (КодВидаРаботы=" & TypeWork.Зачет & " or КодВидаРаботы=" & TypeWork.ЗачетСОценкой & ") and КодТипаЧасов=" & TypeHours.План &
                                                                                                              " and Курс=" & GetValueIsDBNull(SemRR.Курс) & " and Семестр=" & GetValueIsDBNull(SemRR.Семестр))))
                                ' Also sets minmax to 2, so the child shows that the combined
                                ' range was applied.
                                If Form.chkCntrlZachHours.Checked And ZachSum > 0 Then
                                    minmax = 2
                                    minH += CInt(Form.numCntrlZHoursMin.Value)
                                    maxH += CInt(Form.numCntrlZHoursMax.Value)
                                End If

                                ' Same test as the scan; semesters inside the range write nothing.
                                If GetValueIsDBNull(FactHours) < minH Or GetValueIsDBNull(FactHours) > maxH Then
                                    ' One Дисциплина child per failing exam semester.
                                    ResultXml.WriteStartElement("Дисциплина")

                                    ' Looks the name up again from the row's КодОбъекта, which the
                                    ' Select filter ties to the current discipline's Код.
                                    ResultXml.WriteAttributeString("Название", Me.Rup.PlanDS.ПланыСтроки.FindByКод(SemRR.КодОбъекта).Дисциплина)
                                    ' In plans with one semester per year, the course number is
                                    ' reported as the semester. Otherwise, course 2 semester 2
                                    ' with two semesters per year is reported as 4.
                                    ResultXml.WriteAttributeString("Семестр", CStr(If(FRup.CountI = 1, SemRR.Курс, (SemRR.Курс - 1) * FRup.CountI + SemRR.Семестр)))
                                    ' Часы is the fact including Повышение_квалификации hours.
                                    ResultXml.WriteAttributeString("Часы", CStr(Main.GetValueIsDBNull(FactHours)))
                                    ' Мин and Макс are the range actually applied. Example: 20..40
                                    ' combined with 10..20 shows 30 and 60.
                                    ResultXml.WriteAttributeString("Мин", CStr(minH))
                                    ResultXml.WriteAttributeString("Макс", CStr(maxH))
                                    ResultXml.WriteAttributeString("Тип", CStr(minmax))
                                    ResultXml.WriteEndElement()
                                End If
                            Next
                        End If

                        ' The pass-fail listing runs after the exam listing, so a discipline's
                        ' exam semesters appear first.
                        If Form.chkCntrlZachHours.Checked Then
                            For Each SemRRz As dsSOLBEFEN.ПланыНовыеЧасыRow In SemRZ 'Курс
                                ' Same selection of pass-fail-only semesters as the scan.
                                If Not Form.chkCntrlExHours.Checked OrElse Not (Main.GetValueIsDBNull(Me.Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & TypeWork.Экзамен & " and КодТипаЧасов=" & TypeHours.План & " and Курс=" & Main.GetValueIsDBNull(SemRRz.Курс) _
                                                                                                                & " and Семестр=" & Main.GetValueIsDBNull(SemRRz.Семестр))) > 0) Then 'Только зачет
                                    '< Расчитываем нормы количества часов в неделе
                                    minmax = 1
                                    ' minmax = 1 marks the pass-fail range for the child's Тип.
                                    minH = CInt(Form.numCntrlZHoursMin.Value)
                                    maxH = CInt(Form.numCntrlZHoursMax.Value)
                                    ' Contact hours plus the Повышение_квалификации hours added
                                    ' below, as in the scan.
                                    FactHours = CSng(Main.GetValueIsDBNull(Me.Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & TypeWork.Contact_hours & " and КодТипаЧасов=" & TypeHours.План _
                                                                                                                & " and Курс=" & Main.GetValueIsDBNull(SemRRz.Курс) & " and Семестр=" & Main.GetValueIsDBNull(SemRRz.Семестр))))

                                    '< Расчитываем количество часов на зачет
                                    Dim SemRZ2() As dsSOLBEFEN.ПланыНовыеЧасыRow =
                                        CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR.Код & " and КодТипаЧасов=" & TypeHours.План &
                                                                                  " and Курс=" & Main.GetValueIsDBNull(SemRRz.Курс) & " and Семестр=" & Main.GetValueIsDBNull(SemRRz.Семестр)), dsSOLBEFEN.ПланыНовыеЧасыRow())

                                    For Each SemRR2 As dsSOLBEFEN.ПланыНовыеЧасыRow In SemRZ2
                                        If Main.GetValueIsDBNull(Me.Rup.PlanDS.СправочникВидыРабот.FindByКод(CInt(SemRR2("КодВидаРаботы")))("КодТипРабот")) = TypeWorks.Повышение_квалификации Then
                                            FactHours += Main.GetValueIsDBNull(SemRR2("Количество"))
                                        End If
                                    Next

                                    ' The same inclusive range test again.
                                    If GetValueIsDBNull(FactHours) < minH Or GetValueIsDBNull(FactHours) > maxH Then
                                        ResultXml.WriteStartElement("Дисциплина")

                                        ResultXml.WriteAttributeString("Название", Me.Rup.PlanDS.ПланыСтроки.FindByКод(SemRRz.КодОбъекта).Дисциплина)
                                        ' Same semester numbering as the exam children.
                                        ResultXml.WriteAttributeString("Семестр", CStr(If(FRup.CountI = 1, SemRRz.Курс, (SemRRz.Курс - 1) * FRup.CountI + SemRRz.Семестр)))
                                        ResultXml.WriteAttributeString("Часы", CStr(Main.GetValueIsDBNull(FactHours)))
                                        ResultXml.WriteAttributeString("Мин", CStr(minH))
                                        ResultXml.WriteAttributeString("Макс", CStr(maxH))
                                        ResultXml.WriteAttributeString("Тип", CStr(minmax))
                                        ResultXml.WriteEndElement()
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next

                ' Otkl is set only together with the "1" attribute, so reaching here with Otkl
                ' False means no discipline failed and the element has no children.
                If Not Otkl Then
                    ResultXml.WriteAttributeString("Отклонение", "0")
                End If
                ResultXml.WriteEndElement()

            End If
        End If
        '< Проверка количества часов на экзамены и зачеты

        Otkl = False
        '< Проверка количества часов на экзамены и зачеты по заочникам
        If Form.chkCntrlExHours.Checked Then
            ' Part-time plans only; full-time plans were handled above.
            If Rup.ZaochF OrElse Rup.asZaochF Then
                ' Part-time plans: for each discipline and year, planned contact hours must equal
                ' a norm derived from the number of exams and pass-fail tests.
                ResultXml.WriteStartElement("Час_Экз_Зач")

                ' Only discipline rows are checked here, unlike the full-time block, which takes
                ' every row type except attestations and modules.
                Dim ModSt As dsSOLBEFEN.ПланыСтрокиRow() = CType(Me.Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=" & TypeObject.Discipline & " and Дисциплина<>''"), dsSOLBEFEN.ПланыСтрокиRow())

                ' For each discipline, the years are tested in turn until the first mismatch.
                For Each ModStR As dsSOLBEFEN.ПланыСтрокиRow In ModSt
                    For i As Integer = 1 To Me.Rup.Plan.CountC
                        Dim SemR As dsSOLBEFEN.ПланыНовыеЧасыRow()

                        ' SummH collects the expected hours from control counts and SummHZ the
                        ' actual hours; both restart at zero for each year.
                        Dim SummH As Single = 0
                        Dim SummHZ As Single = 0
                        'Экз
                        SemR = CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR.Код & " and Количество > 0 and КодВидаРаботы=" & TypeWork.Экзамен & " and КодТипаЧасов=" & TypeHours.План & " and Курс=" & CStr(i) & (If(Me.Rup.CountS > 0, " and IsNull(Сессия,0)>0", " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0"))), dsSOLBEFEN.ПланыНовыеЧасыRow())
                        ' The filter appended to each query depends on Rup.CountS. When it is
                        ' positive, only rows with a positive Сессия are taken; otherwise only
                        ' rows with a positive Семестр and no Сессия.
                        For Each SemRR As dsSOLBEFEN.ПланыНовыеЧасыRow In SemR
                            ' Expected hours are control counts times the per-control norms. For
                            ' example, two exams at 9 hours and one pass-fail test at 4 give 2 * 9
                            ' + 1 * 4 = 22.
                            SummH += Main.GetValueIsDBNull(SemRR("Количество")) * CInt(Form.numNormHoursEx.Value)
                        Next
                        'Зач
                        SemR = CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR.Код & " and Количество > 0 and (КодВидаРаботы=" & TypeWork.Зачет & " or КодВидаРаботы=" & TypeWork.ЗачетСОценкой & ") and КодТипаЧасов=" & TypeHours.План & " and Курс=" & CStr(i) & (If(Me.Rup.CountS > 0, " and IsNull(Сессия,0)>0", " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0"))), dsSOLBEFEN.ПланыНовыеЧасыRow())
                        ' Pass-fail rows cover plain and graded tests together, each weighted by
                        ' numNormHoursZ.
                        For Each SemRR As dsSOLBEFEN.ПланыНовыеЧасыRow In SemR
                            ' Adds count times the pass-fail norm to the same expected total as
                            ' the exams.
                            SummH += Main.GetValueIsDBNull(SemRR("Количество")) * CInt(Form.numNormHoursZ.Value)
                        Next

                        ' Actual hours are the planned contact hours of the year plus the
                        ' Повышение_квалификации hours added below.
                        SummHZ = CSng(Main.GetValueIsDBNull(Me.Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & TypeWork.Contact_hours & " and КодТипаЧасов=" & TypeHours.План & " and Курс=" & CStr(i) & (If(Me.Rup.CountS > 0, " and IsNull(Сессия,0)>0", " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0")))))

                        ' aSemR holds every planned row of the discipline and year under the same
                        ' session filter.
                        Dim aSemR() As dsSOLBEFEN.ПланыНовыеЧасыRow
                        aSemR = CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR.Код & " and КодТипаЧасов=" & TypeHours.План & " and Курс=" & CStr(i) & (If(Me.Rup.CountS > 0, " and IsNull(Сессия,0)>0", " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0"))), dsSOLBEFEN.ПланыНовыеЧасыRow())
                        For Each SemRR As dsSOLBEFEN.ПланыНовыеЧасыRow In aSemR
                            ' Same Повышение_квалификации lookup as in the full-time check, so
                            ' each work kind code must exist in СправочникВидыРабот.
                            If Main.GetValueIsDBNull(Me.Rup.PlanDS.СправочникВидыРабот.FindByКод(CInt(SemRR("КодВидаРаботы")))("КодТипРабот")) = TypeWorks.Повышение_квалификации Then
                                SummHZ = SummHZ + Main.GetValueIsDBNull(SemRR("Количество"))
                            End If
                        Next

                        ' Both sums are rounded to two decimals before comparing, so Single
                        ' rounding noise is not reported. Any difference beyond that is a
                        ' deviation, in either direction.
                        If Math.Round(SummHZ, 2) <> Math.Round(SummH, 2) Then
                            If Not Otkl Then
                                ResultXml.WriteAttributeString("Отклонение", "1")
                            End If
                            ' bBench is cleared at the first mismatch, which also ends the scan.
                            bBench = False
                            Otkl = True
                            ' Leaves the year loop. The check below then leaves the discipline
                            ' loop, so the scan stops at the first mismatch in the plan.
                            Exit For
                        End If
                    Next

                    If Otkl Then
                        Exit For
                    End If
                Next

                ' The detail pass goes by semester, uses only rows without a session, and lists a
                ' discipline semester wherever expected and actual hours differ. Кол_Экз and
                ' Кол_Зач are the summed Количество values of the exam and pass-fail rows.
                If Otkl Then
                    'Подсчет ошибок
                    For Each ModStR2 As dsSOLBEFEN.ПланыСтрокиRow In ModSt
                        ' Years and semesters here come from Rup.CountC and Rup.CountI, not from
                        ' Rup.Plan.
                        For i As Integer = 1 To Me.Rup.CountC
                            For j As Integer = 1 To Me.Rup.CountI
                                ' All four sums restart for each discipline semester. SummHE is
                                ' the actual hours and SummH the expected ones.
                                Dim SummH As Single = 0
                                Dim SummHE As Single = 0
                                Dim SummHEE As Single = 0
                                Dim SummHEZ As Single = 0

                                'Экз
                                Dim SemR As dsSOLBEFEN.ПланыНовыеЧасыRow() =
                                    CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR2.Код & " and КодВидаРаботы=" & TypeWork.Экзамен & " and Курс=" & i & " and Семестр=" & j &
                                                                              " and IsNull(Сессия,0)=0"), dsSOLBEFEN.ПланыНовыеЧасыRow())
                                ' These selections carry no КодТипаЧасов or positive-quantity
                                ' filter, and they take rows without a session regardless of
                                ' Rup.CountS.
                                For Each SemRR As dsSOLBEFEN.ПланыНовыеЧасыRow In SemR
                                    SummH += Main.GetValueIsDBNull(SemRR("Количество")) * CInt(Form.numNormHoursEx.Value)
                                    SummHEE += Main.GetValueIsDBNull(SemRR("Количество"))
                                Next

                                'Зач
                                SemR = CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR2.Код & " and (КодВидаРаботы=" & TypeWork.Зачет & " or КодВидаРаботы=" & TypeWork.ЗачетСОценкой & ") and Курс=" & i & " and Семестр=" & j &
                                                                                 " and IsNull(Сессия,0)=0"), dsSOLBEFEN.ПланыНовыеЧасыRow())
                                ' Plain and graded tests, weighted by the pass-fail norm.
                                For Each SemRR As dsSOLBEFEN.ПланыНовыеЧасыRow In SemR
                                    SummH += Main.GetValueIsDBNull(SemRR("Количество")) * CInt(Form.numNormHoursZ.Value)
                                    SummHEZ += Main.GetValueIsDBNull(SemRR("Количество"))
                                Next

                                ' Contact-hours rows of the semester; whether any exist decides if
                                ' actual hours are read at all.
                                SemR = CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR2.Код & " and КодВидаРаботы=" & TypeWork.Contact_hours &
                                                                                 " and Курс=" & i & " and Семестр=" & j & " and IsNull(Сессия,0)=0"), dsSOLBEFEN.ПланыНовыеЧасыRow())
                                ' Without a contact-hours row SummHE stays 0, so a semester with
                                ' controls but no contact hours is listed with Часы 0. A semester
                                ' with neither gives 0 = 0 and is skipped.
                                If SemR.Length > 0 Then
                                    ' Only the first contact-hours row of the semester is taken.
                                    SummHE = CSng(Main.GetValueIsDBNull(SemR(0)("Количество")))

                                    ' Planned rows of the semester, scanned for
                                    ' Повышение_квалификации hours.
                                    Dim SemR3() As dsSOLBEFEN.ПланыНовыеЧасыRow =
                                        CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR2.Код & " and КодТипаЧасов=" & TypeHours.План &
                                                                                  " and Курс=" & i & " and Семестр=" & j & " and IsNull(Сессия,0)=0"),
                                            dsSOLBEFEN.ПланыНовыеЧасыRow())
                                    For Each SemRR3 As dsSOLBEFEN.ПланыНовыеЧасыRow In SemR3
                                        If Main.GetValueIsDBNull(Me.Rup.PlanDS.СправочникВидыРабот.FindByКод(CInt(SemRR3("КодВидаРаботы")))("КодТипРабот")) = TypeWorks.Повышение_квалификации Then
                                            SummHE = SummHE + Main.GetValueIsDBNull(SemRR3("Количество"))
                                        End If
                                    Next
                                End If

                                ' Example with norms of 9 per exam and 4 per test: one exam and
                                ' one test expect 13, so 13 actual hours pass and 12 are listed.
                                If Math.Round(SummHE, 2) <> Math.Round(SummH, 2) Then
                                    ResultXml.WriteStartElement("Дисциплина")

                                    ResultXml.WriteAttributeString("Название", ModStR2.Дисциплина)
                                    ' Both Курс and Семестр are written; Семестр is
                                    ' through-numbered, so year 2 semester 1 with CountI 2 gives
                                    ' 3.
                                    ResultXml.WriteAttributeString("Курс", CStr(i))
                                    ResultXml.WriteAttributeString("Семестр", CStr((i - 1) * Me.Rup.CountI + j))
                                    ' ПоКурсам is "1" when the plan has one semester per year, so
                                    ' the report can show years instead of semesters.
                                    ResultXml.WriteAttributeString("ПоКурсам", If(Me.Rup.CountI = 1, "1", "0")) ' для разделения из запроса в отчете
                                    ' Часы is the actual figure. The expected figure is not
                                    ' written, but it follows from Кол_Экз and Кол_Зач times the
                                    ' norms.
                                    ResultXml.WriteAttributeString("Часы", CStr(SummHE))
                                    ResultXml.WriteAttributeString("Кол_Экз", CStr(SummHEE))
                                    ResultXml.WriteAttributeString("Кол_Зач", CStr(SummHEZ))
                                    ResultXml.WriteEndElement()
                                End If
                            Next
                        Next
                    Next
                Else
                    ' The scan found no mismatch, so the listing pass did not run.
                    ResultXml.WriteAttributeString("Отклонение", "0")
                End If

                ResultXml.WriteEndElement()
            End If
        End If
        '< Проверка количества часов на экзамены и зачеты по заочникам

        Otkl = False
        ' Reset before the controls-without-credits check.
        CountF = 0
        '< Проверка проведения контрольных по часам
        If Form.chkCntrlHasHours.Checked Then
            ' Flags any semester that has a planned control but no planned credits.
            ResultXml.WriteStartElement("Кон_Часы")

            ' Takes only named discipline rows; modules and practices are not part of this check.
            Dim ModSt() As dsSOLBEFEN.ПланыСтрокиRow = CType(Me.Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and ТипОбъекта=" & TypeObject.Discipline & " and Дисциплина<>''"), dsSOLBEFEN.ПланыСтрокиRow())
            Dim ContrString As String = ""
            ' ContrString is built from every control kind in the plan, so any of them counts as a
            ' control here.
            For Each ContrS As CControlType In Me.Rup.Plan.ControlsColl
                ' Builds a filter matching any control kind of the plan. For example, codes 1 and
                ' 2 give "(КодВидаРаботы=1 or КодВидаРаботы=2)".
                ContrString &= If(ContrString = "", "(", " or ") & "КодВидаРаботы=" & ContrS.Code
            Next
            ' Closes the parenthesis so the or-list can be joined with and-conditions.
            ContrString &= ")"

            ' The scan goes by discipline, year and semester; the first hit ends all three loops.
            For Each ModStR As dsSOLBEFEN.ПланыСтрокиRow In ModSt

                For i As Integer = 1 To Me.Rup.Plan.CountC
                    For j As Integer = 1 To Me.Rup.Plan.CountI
                        ' Rows of any control kind in that semester, excluding session rows and
                        ' rows without a positive quantity.
                        Dim SemR() As dsSOLBEFEN.ПланыНовыеЧасыRow = CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR.Код & " and " & ContrString & " and Курс=" & i & " and Семестр=" & j &
                                                                                                            " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0"), dsSOLBEFEN.ПланыНовыеЧасыRow())

                        ' Planned ЗЕТ (credit) rows for the same semester, excluding session rows.
                        Dim SemR1() As dsSOLBEFEN.ПланыНовыеЧасыRow =
                            CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & CInt(TypeWork.ЗЕТ) _
                                                                      & " and КодТипаЧасов=" & TypeHours.План & " and Курс=" &
                                                                      i & " and Семестр=" & j & " and IsNull(Сессия,0)=0"), dsSOLBEFEN.ПланыНовыеЧасыRow())
                        ' hz stays 0 when there is no ЗЕТ row, which counts as no credits.
                        Dim hz As Integer = 0
                        ' Credits come from the first ЗЕТ row only and are converted with CInt, so
                        ' a value of 0.5 or less rounds to 0 and counts as no credits.
                        If SemR1.Length > 0 Then hz = CInt(Main.GetValueIsDBNull(SemR1(0)("Количество")))

                        ' A deviation is a semester that has a planned control but no planned
                        ' credits. Session rows and rows with zero quantity are ignored.
                        If SemR.Length > 0 And hz = 0 Then
                            ResultXml.WriteAttributeString("Отклонение", "1")
                            bBench = False
                            Otkl = True
                            ' Leaves the semester loop; the next two checks leave the year and
                            ' discipline loops.
                            Exit For
                        End If
                    Next
                    If Otkl Then Exit For
                Next
                If Otkl Then Exit For
            Next

            ' The listing walks Rup.CountC and Rup.CountI, whereas the scan used Rup.Plan for both
            ' bounds.
            If Otkl Then
                For Each ModStR As dsSOLBEFEN.ПланыСтрокиRow In ModSt

                    For i As Integer = 1 To Me.Rup.CountC
                        For j As Integer = 1 To Me.Rup.CountI
                            ' Sorted by work kind, so the control names in Контроль appear in a
                            ' stable order.
                            Dim SemR() As dsSOLBEFEN.ПланыНовыеЧасыRow = CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR.Код & " and " & ContrString & " and Курс=" & i & " and Семестр=" & j & " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0", "КодВидаРаботы ASC"), dsSOLBEFEN.ПланыНовыеЧасыRow())

                            Dim SemR1() As dsSOLBEFEN.ПланыНовыеЧасыRow =
                                CType(Me.Rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & CInt(TypeWork.ЗЕТ) & " and КодТипаЧасов=" & TypeHours.План & " and Курс=" &
                                                                          i & " and Семестр=" & j & " and IsNull(Сессия,0)=0"), dsSOLBEFEN.ПланыНовыеЧасыRow())
                            Dim hz As Integer = 0
                            ' Same first-row credit rule as the scan.
                            If SemR1.Length > 0 Then hz = CInt(Main.GetValueIsDBNull(SemR1(0)("Количество")))

                            If SemR.Length > 0 And hz = 0 Then
                                ' One Дисциплина child per semester that has controls but no
                                ' credits.
                                ResultXml.WriteStartElement("Дисциплина")

                                ResultXml.WriteAttributeString("Название", ModStR.Дисциплина)
                                ResultXml.WriteAttributeString("Курс", CStr(i))
                                ' Through-numbered semester; with CountI 2, year 1 semester 2
                                ' gives 2.
                                ResultXml.WriteAttributeString("Семестр", CStr((i - 1) * Me.Rup.CountI + j))
                                ResultXml.WriteAttributeString("ПоКурсам", If(Me.Rup.CountI = 1, "1", "0")) ' для разделения из запроса в отчете
                                ' Cleared so each child lists only its own controls.
                                s = ""
                                ' One name per control row, in the row order already sorted by
                                ' work kind.
                                For Each SemRR As dsSOLBEFEN.ПланыНовыеЧасыRow In SemR
                                    ' Controls are looked up in ControlsColl with their code as a
                                    ' string key.
                                    s &= If(s = "", "", ", ") & TryCast(Me.Rup.Plan.ControlsColl(SemRR.КодВидаРаботы.ToString), CControlType).InfName
                                Next

                                ' With two control rows, the list reads as the first InfName, a
                                ' comma and a space, then the second.
                                ResultXml.WriteAttributeString("Контроль", s)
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

        Otkl = False
        ' CountF is reused below as the number of control rows found.
        CountF = 0
        '< Проверка по суммарному количеству часов дисциплина против контролей
        If Form.chkCntrlHasHoursItogS.Checked Then 'для сессии
            ' Checks that each discipline or practice has a control in its final credited
            ' semester.
            ResultXml.WriteStartElement("Часы_Кон")

            ' Disciplines and practices ordered by ДисциплинаКод, so the listed children follow
            ' that order.
            Dim ModSt() As dsSOLBEFEN.ПланыСтрокиRow =
                CType(Me.Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and (ТипОбъекта=" & TypeObject.Discipline & " or ТипОбъекта=" & TypeObject.Practice & ") and Дисциплина<>''",
                                                                                   "ДисциплинаКод ASC"), dsSOLBEFEN.ПланыСтрокиRow())
            ' Same control-kind filter as in Кон_Часы, rebuilt from ControlsColl.
            Dim ContrString As String = ""
            For Each ContrS As CControlType In Me.Rup.Plan.ControlsColl
                ContrString &= If(ContrString = "", "(", " or ") & "КодВидаРаботы=" & ContrS.Code
            Next
            ContrString &= ")"

            ' One final-semester test per discipline; the first failing discipline stops the scan.
            For Each ModStR As dsSOLBEFEN.ПланыСтрокиRow In ModSt
                ' Only the last year in which the discipline has credits is examined.
                KursF = CInt(Main.GetValueIsDBNull(Me.Rup.PlanDS.ПланыНовыеЧасы.Compute("Max(Курс)", "КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & TypeWork.ЗЕТ & " and IsNull(Количество,0)>0")))

                ' Semesters are walked backwards, so the first one found with credits is the
                ' discipline's final semester. Only that semester must hold a control.
                For SemestF = Me.Rup.Plan.CountI To 1 Step -1
                    ' A semester counts as credited when it has a planned ЗЕТ row with positive
                    ' quantity outside sessions.
                    If Me.Rup.PlanDS.ПланыНовыеЧасы.Select(
                        "КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & TypeWork.ЗЕТ & " and КодТипаЧасов=" & TypeHours.План & " and Курс=" & KursF & " and Семестр=" & SemestF &
                        " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0").Length > 0 Then
                        ' CountF is the number of matching control rows, not their summed
                        ' quantity, so a single row is enough.
                        CountF = Me.Rup.PlanDS.ПланыНовыеЧасы.Select(
                            "КодОбъекта=" & ModStR.Код & " and " & ContrString & " and Курс=" & KursF & " and Семестр=" & SemestF &
                            " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0").Length

                        ' With the module option on, a discipline without its own final control
                        ' still passes if its parent row supplies one through ItogCtrl.
                        If CountF = 0 And Form.chkCntrlHasHoursItogWithMod.Checked And Not ModStR.IsКодРодителяNull Then
                            ' The parent row is found by КодРодителя; when it is not found, CountF
                            ' stays 0 and the discipline fails.
                            Dim phdr = Rup.PlanDS.ПланыСтроки.FindByКод(ModStR.КодРодителя)
                            ' ItogCtrl's result replaces the row count, and any nonzero value lets
                            ' the discipline pass.
                            If phdr IsNot Nothing Then CountF = ItogCtrl(phdr, KursF, SemestF)
                        End If

                        ' Either way the scan stops at the final credited semester; earlier
                        ' semesters are never checked by this rule.
                        If CountF <> 0 Then
                            Exit For
                        Else
                            ' Records the failure; the Exit For below and the check after the loop
                            ' end the scan at this discipline.
                            bBench = False
                            ResultXml.WriteAttributeString("Отклонение", "1")
                            Otkl = True
                            Exit For
                        End If
                    End If
                Next
                ' Carries the exit out of the discipline loop.
                If Otkl Then
                    Exit For
                End If
            Next
            ' Lists every discipline that fails the same final-semester test.
            If Otkl Then
                For Each ModStR As dsSOLBEFEN.ПланыСтрокиRow In ModSt
                    ' Same last-credited-year lookup as the scan.
                    KursF = CInt(Main.GetValueIsDBNull(Me.Rup.PlanDS.ПланыНовыеЧасы.Compute("Max(Курс)", "КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & TypeWork.ЗЕТ & " and IsNull(Количество,0)>0")))

                    For SemestF = Me.Rup.Plan.CountI To 1 Step -1
                        If Me.Rup.PlanDS.ПланыНовыеЧасы.Select(
                            "КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & TypeWork.ЗЕТ & " and КодТипаЧасов=" & TypeHours.План & " and Курс=" & KursF & " and Семестр=" & SemestF &
                            " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0").Length > 0 Then

                            ' Same control-row count and parent fallback as the scan, so the scan
                            ' and the listing agree.
                            CountF = Me.Rup.PlanDS.ПланыНовыеЧасы.Select(
                                "КодОбъекта=" & ModStR.Код & " and " & ContrString & " and Курс=" & KursF & " and Семестр=" & SemestF &
                                " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0").Length

                            If CountF = 0 And Form.chkCntrlHasHoursItogWithMod.Checked And Not ModStR.IsКодРодителяNull Then
                                Dim phdr = Rup.PlanDS.ПланыСтроки.FindByКод(ModStR.КодРодителя)
                                If phdr IsNot Nothing Then CountF = ItogCtrl(phdr, KursF, SemestF)
                            End If

                            ' Only failing disciplines produce a child; passing ones still end the
                            ' semester loop below.
                            If CountF = 0 Then
                                ResultXml.WriteStartElement("Дисциплина")

                                ' Practices get "практике" instead of "дисциплине", followed by an
                                ' opening quote for the report sentence.
                                ResultXml.WriteAttributeString("Название", If(ModStR.ТипОбъекта = TypeObject.Practice, "практике """, "дисциплине """) & ModStR.Дисциплина)
                                ' Курс is the last credited year, and Семестр is its final
                                ' semester in through-numbering.
                                ResultXml.WriteAttributeString("Курс", CStr(KursF))
                                ResultXml.WriteAttributeString("Семестр", CStr((KursF - 1) * Me.Rup.CountI + SemestF))
                                ResultXml.WriteAttributeString("ПоКурсам", If(Me.Rup.CountI = 1, "1", "0")) ' для разделения из запроса в отчете
                                ResultXml.WriteEndElement()
                            End If

                            ' Stops after the final credited semester, as the scan does. Otkl is
                            ' set here only to leave the semester loop, since the attribute has
                            ' already been written.
                            Otkl = True
                            Exit For
                        End If
                    Next
                Next
            Else
                ' Every discipline had a control in its final credited semester.
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If
        '< Проверка по суммарному количеству часов дисциплина против контролей

        Otkl = False
        ' Reset before the every-credited-semester check.
        CountF = 0
        '< Проверка по суммарному количеству часов дисциплина против контролей
        If Form.chkKontSemSelect.Checked Then
            ' Same idea as Часы_Кон, but applied to every credited semester.
            ResultXml.WriteStartElement("Часы_Кон_Выбор")

            ' Not sorted here, so the listed children follow the order in which Select returns the
            ' rows.
            Dim ModSt() As dsSOLBEFEN.ПланыСтрокиRow =
                CType(Me.Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and (ТипОбъекта=" & TypeObject.Discipline & " or ТипОбъекта=" & TypeObject.Practice & ") and Дисциплина<>''"), dsSOLBEFEN.ПланыСтрокиRow())
            Dim ContrString As String = ""
            For Each ContrS As CControlType In Me.Rup.Plan.ControlsColl
                ContrString &= If(ContrString = "", "(", " or ") & "КодВидаРаботы=" & ContrS.Code
            Next
            ContrString &= ")"

            For Each ModStR As dsSOLBEFEN.ПланыСтрокиRow In ModSt
                ' Years come from Rup.CountC and semesters from Rup.Plan.CountI.
                For i As Integer = 1 To Me.Rup.CountC
                    For j As Integer = 1 To Me.Rup.Plan.CountI
                        ' Unlike Часы_Кон, every semester with credits needs a control, not just
                        ' the last one. Practices are included, and there is no fallback to the
                        ' parent module.
                        If Me.Rup.PlanDS.ПланыНовыеЧасы.Select(
                            "КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & TypeWork.ЗЕТ & " and КодТипаЧасов=" & TypeHours.План & " and Курс=" & i & " and Семестр=" & j &
                            " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0").Length > 0 Then

                            ' Number of control rows in this credited semester.
                            CountF = Me.Rup.PlanDS.ПланыНовыеЧасы.Select(
                                "КодОбъекта=" & ModStR.Код & " and " & ContrString & " and Курс=" & i & " and Семестр=" & j &
                                " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0").Length

                            ' Example: a discipline credited in semesters 1 and 2 with a control
                            ' only in 2 fails here, whereas Часы_Кон would pass it.
                            If CountF = 0 Then
                                bBench = False
                                ResultXml.WriteAttributeString("Отклонение", "1")
                                Otkl = True
                            End If

                            ' Leaves the semester loop as soon as a failure is recorded.
                            If Otkl Then Exit For
                        End If
                    Next
                    ' Leaves the year loop.
                    If Otkl Then
                        Exit For
                    End If
                Next
                ' Leaves the discipline loop, so the attribute is written once.
                If Otkl Then
                    Exit For
                End If
            Next
            If Otkl Then
                ' Lists every credited semester without a control, across all disciplines and
                ' practices.
                For Each ModStR As dsSOLBEFEN.ПланыСтрокиRow In ModSt
                    For i As Integer = 1 To Me.Rup.CountC
                        For j As Integer = 1 To Me.Rup.Plan.CountI

                            If Me.Rup.PlanDS.ПланыНовыеЧасы.Select(
                                "КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & TypeWork.ЗЕТ & " and КодТипаЧасов=" & TypeHours.План & " and Курс=" & i & " and Семестр=" & j &
                                " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0").Length > 0 Then

                                CountF = Me.Rup.PlanDS.ПланыНовыеЧасы.Select(
                                    "КодОбъекта=" & ModStR.Код & " and " & ContrString & " and Курс=" & i & " and Семестр=" & j &
                                    " and IsNull(Сессия,0)=0 and IsNull(Количество,0)>0").Length

                                ' Same test as the scan.
                                If CountF = 0 Then
                                    ResultXml.WriteStartElement("Дисциплина")

                                    ResultXml.WriteAttributeString("Название", If(ModStR.ТипОбъекта = TypeObject.Practice, "практике """, "дисциплине """) & ModStR.Дисциплина)
                                    ' Курс is the year; Семестр is through-numbered with
                                    ' Rup.CountI.
                                    ResultXml.WriteAttributeString("Курс", CStr(i))
                                    ResultXml.WriteAttributeString("Семестр", CStr((i - 1) * Me.Rup.CountI + j))
                                    ResultXml.WriteAttributeString("ПоКурсам", If(Me.Rup.CountI = 1, "1", "0")) ' для разделения из запроса в отчете
                                    ResultXml.WriteEndElement()
                                End If
                            End If
                        Next
                    Next
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ResultXml.WriteEndElement()
        End If

        Otkl = False
        ' Reset before the home test checks.
        CountF = 0
        '< Проверка Домашних контрольных по курсу
        If Form.chkKontRHYear.Checked Then
            ' Per-year home test limit; only a maximum applies.
            ResultXml.WriteStartElement("ДомКонтр_Курс")

            For KursF = 1 To Me.Rup.Plan.CountC
                ' Semester 0 gives the year's count of ДомашТест controls.
                CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.ДомашТест, KursF, 0, idProf)
                ' Home tests per year are reported only for years that have hours.
                If CountF > Form.numKontRHYearMax.Value And Me.Rup.ModulPlan.HoursFullItog(KursF, 0, 0) > 0 Then
                    ' Example with a maximum of 2: a year with hours and 3 home tests fails.
                    ResultXml.WriteAttributeString("Отклонение", "1")
                    Otkl = True
                    bBench = False
                    Exit For
                End If
            Next

            ' Lists all failing years.
            If Otkl Then

                For KursF = 1 To Me.Rup.Plan.CountC
                    CountF = Me.Rup.ModulPlan.ControlsCount_FactC(CTypeContr.ДомашТест, KursF, 0, idProf)
                    If CountF > Form.numKontRHYearMax.Value And Me.Rup.ModulPlan.HoursFullItog(KursF, 0, 0) > 0 Then
                        ResultXml.WriteStartElement("Курс")

                        ResultXml.WriteAttributeString("Номер", CStr(KursF))
                        ResultXml.WriteAttributeString("Факт", CStr(CountF))
                        ResultXml.WriteAttributeString("Макс", CStr(CInt(Form.numKontRHYearMax.Value)))

                        ResultXml.WriteEndElement()
                    End If
                Next
            Else
                ResultXml.WriteAttributeString("Отклонение", "0")
            End If
            ' Closes ДомКонтр_Курс before the per-discipline element opens, so the two are
            ' siblings.
            ResultXml.WriteEndElement()

            ' Reset so the discipline scan starts clean.
            Otkl = False
            ' The per-discipline home test check runs only when the per-year check is enabled as
            ' well.
            If Form.chkKontRHObj.Checked Then

                ' Per-discipline home test total, checked against numKontRHObjMax.
                ResultXml.WriteStartElement("ДомКонтр_Дисц")

                ' Disciplines and modules with a name; the If inside the loop narrows which
                ' modules count.
                Dim ModSt() As dsSOLBEFEN.ПланыСтрокиRow =
                    CType(Me.Rup.PlanDS.ПланыСтроки.Select(SelectProf & " and (ТипОбъекта=" & TypeObject.Discipline & " or ТипОбъекта=" & TypeObject.[Module] &
                                                           ") and Дисциплина<>''"), dsSOLBEFEN.ПланыСтрокиRow())

                For Each ModStR As dsSOLBEFEN.ПланыСтрокиRow In ModSt
                    ' Disciplines are always counted. Modules are counted only when they have no
                    ' cycle row or sit in an elective block.
                    If ModStR.ТипОбъекта <> TypeObject.[Module] OrElse ModStR.ПланыЦиклыRow Is Nothing OrElse ModStR.ПланыЦиклыRow.ТипБлока = SOLBEFEN.Global.TypeBlocks.Факультативные Then
                        ' Home test quantities are summed over every planned row of the
                        ' discipline; rows without a course or semester are left out.
                        CountF = CSng(Main.GetValueIsDBNull(Me.Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & TypeWork.ДомашТест &
                                                                                                " and КодТипаЧасов=" & TypeHours.План & " and IsNull(Курс,0)>0 and IsNull(Семестр,0)>0")))
                        ' Example with a maximum of 3: 2 home tests in one semester and 2 in
                        ' another give 4, which fails.
                        If CountF > Form.numKontRHObjMax.Value Then
                            ' The first failing row writes the attribute and ends the scan.
                            ResultXml.WriteAttributeString("Отклонение", "1")
                            Otkl = True
                            bBench = False
                            Exit For
                        End If
                    End If
                Next
                ' Lists every counted discipline or module above the limit.
                If Otkl Then
                    For Each ModStR As dsSOLBEFEN.ПланыСтрокиRow In ModSt
                        ' Same row filter as the scan, so the listing covers the same rows.
                        If ModStR.ТипОбъекта <> TypeObject.[Module] OrElse ModStR.ПланыЦиклыRow Is Nothing OrElse ModStR.ПланыЦиклыRow.ТипБлока = SOLBEFEN.Global.TypeBlocks.Факультативные Then
                            CountF = CSng(Main.GetValueIsDBNull(Me.Rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & ModStR.Код & " and КодВидаРаботы=" & TypeWork.ДомашТест &
                                                                                                     " and КодТипаЧасов=" & TypeHours.План & " and IsNull(Курс,0)>0 and IsNull(Семестр,0)>0")))
                            ' Same total and test as the scan.
                            If CountF > Form.numKontRHObjMax.Value Then
                                ResultXml.WriteStartElement("Дисциплина")

                                ' Название begins with an inflected noun and an opening quote for
                                ' the report sentence: "модулю" for modules, "дисциплине"
                                ' otherwise.
                                ResultXml.WriteAttributeString("Название", If(ModStR.ТипОбъекта = TypeObject.[Module], "модулю """, "дисциплине """) & ModStR.Дисциплина)
                                ' Факт is this row's plan-wide home test total.
                                ResultXml.WriteAttributeString("Факт", CStr(CountF))
                                ResultXml.WriteAttributeString("Макс", CStr(CInt(Form.numKontRHObjMax.Value)))

                                ResultXml.WriteEndElement()
                            End If
                        End If
                    Next

                Else
                    ' No discipline or module is above the limit.
                    ResultXml.WriteAttributeString("Отклонение", "0")
                End If

                ' Closes ДомКонтр_Дисц; ДомКонтр_Курс was closed before it.
                ResultXml.WriteEndElement()
            End If
        End If
    End Sub
End Class
