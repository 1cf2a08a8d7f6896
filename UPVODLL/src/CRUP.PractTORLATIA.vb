' Builds report data for practice lines of the plan held in PlanDS, copies official-signatory
' records between two workspaces, and sets a flag on plan lines. CreatePractTORLATIA fills a
' caller-supplied DataTable with one row per practice line, made of Russian phrases for hours,
' semesters or courses, linked competences, block placement and duration. CompGIAStroka uses the
' same competence-matching rule, which follows indicator-level links when TypeWorkIndicator is 2.
' It also uses a caller-owned list so that ciphers are not repeated across calls. The
' ImportDolgSign overloads copy positions and their branch hierarchy into the target workspace
' before the first overload links them to the target plan.
Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports System.Data
Imports UPVODLL.Main
Imports VB = Microsoft.VisualBasic

Partial Public Class CRUP

    ''' <summary>
    ''' Returns the comma-separated ciphers of top-level competences linked to plan line id, in
    ''' Номер order. CompList is both read and extended: a cipher already in it is skipped, and each
    ''' newly matched cipher is added. Repeated calls with the same list therefore never report a
    ''' cipher twice. For example, if CompList holds УК-1 and the line is linked to УК-1 and ОПК-2,
    ''' only ОПК-2 is returned.
    ''' </summary>
    Public Function CompGIAStroka(ByVal id As Integer, ByRef CompList As List(Of String)) As String
        Dim flagComp As Boolean = False
        Dim strComp As String = ""

        For Each rowComp As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", 0) & " and КодРодителя is null", "Номер ASC")
            If Not CompList.Contains(rowComp!ШифрКомпетенции) Then
                flagComp = False
                ' When TypeWorkIndicator is 2 and the competence has child rows, the links are
                ' stored against the children. The competence then matches if any child is linked
                ' to the line. Otherwise the link is looked up on the competence itself.
                If TypeWorkIndicator = 2 AndAlso PlanDS.ПланыКомпетенции.Select("КодРодителя=" & rowComp.Код).Length > 0 Then
                    For Each rowIndic As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя=" & rowComp.Код, "Номер ASC")
                        If PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & rowIndic.Код & " and КодСтроки=" & id).Length > 0 Then flagComp = True
                    Next
                    If flagComp Then
                        strComp = strComp + (If(strComp = "", "", ", ") + GetStrValueIsDBNull(rowComp!ШифрКомпетенции))
                        CompList.Add(rowComp!ШифрКомпетенции)
                    End If
                Else
                    If PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & rowComp.Код & " and КодСтроки=" & id).Length <> 0 Then
                        strComp = strComp + (If(strComp = "", "", ", ") + GetStrValueIsDBNull(rowComp!ШифрКомпетенции))
                        CompList.Add(rowComp!ШифрКомпетенции)
                    End If
                End If
            End If
        Next
        Return strComp
    End Function

    ''' <summary>
    ''' Adds the output columns, so dt must not already contain any of these names. It then appends
    ''' one row per line with ТипОбъекта 3 and a non-empty Дисциплина, in Порядок order. strZapr is
    ''' concatenated directly after the type condition, so it must be empty or begin with " and ".
    ''' isWithoutPeriod drops the word семестр or курс from the Sem text.
    ''' </summary>
    Public Sub CreatePractTORLATIA(ByRef dt As DataTable, ByVal strZapr As String, Optional ByVal isWithoutPeriod As Boolean = False)
        Dim Row As DataRow = Nothing

        dt.Columns.Add("Type", Type.GetType("System.String"))
        dt.Columns.Add("TypeSmall", Type.GetType("System.String"))
        dt.Columns.Add("H", Type.GetType("System.String"))
        dt.Columns.Add("Z", Type.GetType("System.String"))
        dt.Columns.Add("Tag", Type.GetType("System.String"))
        dt.Columns.Add("Place", Type.GetType("System.String"))
        dt.Columns.Add("Sem", Type.GetType("System.String"))
        dt.Columns.Add("Comp", Type.GetType("System.String"))
        dt.Columns.Add("Kaf", Type.GetType("System.String"))
        dt.Columns.Add("Form", Type.GetType("System.String"))
        dt.Columns.Add("Index", Type.GetType("System.String"))
        dt.Columns.Add("Ned", Type.GetType("System.String"))
        dt.Columns.Add("Rass", Type.GetType("System.Boolean"))

        Dim MainCourses As String = ""
        Dim CoursesList As New List(Of Integer)

        For Each Rows As dsSOLBEFEN.ПланыСтрокиRow In PlanDS.ПланыСтроки.Select(DefFilterOOPCode("КодООП", 0) & " and Дисциплина<>'' and ТипОбъекта = " & 3 & strZapr, "Порядок ASC")
            Row = dt.NewRow

            Row("Index") = GetStrValueIsDBNull(Rows!ДисциплинаКод)
            Row("Type") = GetStrValueIsDBNull(Rows!Дисциплина)
            Row("TypeSmall") = LCase(GetStrValueIsDBNull(Rows!Дисциплина))
            Dim hTemp As Integer = Math.Round(GetValueIsDBNull(Rows!ЧасовПоПлану))

            GetValueIsDBNull(Rows!ЧасовПоПлану)
            ' The suffix uses the last digit of the rounded hours: 72 gives "72 часа", 108 gives
            ' "108 часов". The number shown is the unrounded value; only the suffix uses hTemp.
            Row("H") = GetValueIsDBNull(Rows!ЧасовПоПлану).ToString & If(hTemp Mod 10 = 2 Or hTemp Mod 10 = 4, " часа", " часов")
            Row("Z") = GetValueIsDBNull(Rows!ЗЕТфакт).ToString
            Row("Tag") = GetStrValueIsDBNull(Rows!ЦелиОсвоения)
            Row("Kaf") = If(PlanDS.Кафедры.FindByКод(GetValueIsDBNull(Rows!КодКафедры)) IsNot Nothing, GetStrValueIsDBNull(PlanDS.Кафедры.FindByКод(GetValueIsDBNull(Rows!КодКафедры))!Название), "")

            ' РассредПрактика selects the wording: alternating practice and theory periods when
            ' set, a single continuous period otherwise.
            Row("Form") = If(Rows.РассредПрактика,
                             "проводится дискретно путем чередования в календарном учебном графике периодов учебного времени для проведения практики с периодами учебного времени для проведения теоретических занятий",
                             "проводится дискретно путем выделения в календарном учебном графике непрерывного периода учебного времени для проведения практики")

            ' Reset for each line so that periods from the previous practice do not carry over.
            MainCourses = ""
            CoursesList = New List(Of Integer)

            For Each RowPZ As dsSOLBEFEN.ПланыНовыеЧасыRow In PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & Rows.Код & " and КодТипаЧасов=1", "Курс ASC, Семестр ASC")
                ' With CountS = 0, periods are absolute semesters: (Курс − 1) × CountI + Семестр.
                ' For example, with CountI = 2, course 3 semester 1 gives 5. Otherwise only course
                ' numbers are listed. CoursesList removes duplicates, and the Курс/Семестр sort
                ' keeps the list ascending.
                If CountS = 0 Then
                    If Not CoursesList.Contains((GetValueIsDBNull(RowPZ!Курс) - 1) * CountI + GetValueIsDBNull(RowPZ!Семестр)) Then
                        CoursesList.Add((GetValueIsDBNull(RowPZ!Курс) - 1) * CountI + GetValueIsDBNull(RowPZ!Семестр))
                        MainCourses = MainCourses & If(MainCourses = "", "", ", ") & ((GetValueIsDBNull(RowPZ!Курс) - 1) * CountI + GetValueIsDBNull(RowPZ!Семестр)).ToString
                    End If
                Else
                    If Not CoursesList.Contains(GetValueIsDBNull(RowPZ!Курс)) Then
                        CoursesList.Add(GetValueIsDBNull(RowPZ!Курс))
                        MainCourses = MainCourses & If(MainCourses = "", "", ", ") & GetValueIsDBNull(RowPZ!Курс).ToString
                    End If
                End If
            Next

            If CountS = 0 Then
                ' More than one semester takes the plural: "в 3, 4 семестрах". A single semester 2
                ' takes "во", giving "во 2 семестре". With no hour rows the list is empty, and
                ' only the preposition and noun remain.
                MainCourses = If(CoursesList.Count > 1, "в " & MainCourses & If(isWithoutPeriod = False, " семестрах", ""), If(CoursesList.Contains(2), "во ", "в ") & MainCourses & If(isWithoutPeriod = False, " семестре", ""))
            Else
                ' Courses read as "на 2 курсе" for one course or "на 1, 2 курсах" for several;
                ' isWithoutPeriod leaves out the noun.
                MainCourses = "на " & MainCourses & If(isWithoutPeriod = False, If(CoursesList.Count > 1, " курсах", " курсе"), "")
            End If

            Row("Sem") = MainCourses

            ' MainCourses is reused here to collect competences.
            MainCourses = ""
            Dim flagComp As Boolean
            flagComp = False

            ' Same matching rule as CompGIAStroka, but with no exclusion list. Each match is
            ' written as "cipher – name" on its own line.
            For Each rowComp As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", 0) & " and КодРодителя is null", "Номер ASC")
                flagComp = False
                If TypeWorkIndicator = 2 AndAlso PlanDS.ПланыКомпетенции.Select("КодРодителя=" & rowComp.Код).Length > 0 Then
                    For Each rowIndic As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя=" & rowComp.Код, "Номер ASC")
                        If PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & rowIndic.Код & " and КодСтроки=" & Rows.Код).Length > 0 Then flagComp = True
                    Next
                    If flagComp Then MainCourses = MainCourses + (If(MainCourses = "", "", vbNewLine) + GetStrValueIsDBNull(rowComp!ШифрКомпетенции) + " – " + Trim(GetStrValueIsDBNull(rowComp!Наименование)))
                Else
                    If PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & rowComp.Код & " and КодСтроки=" & Rows.Код).Length <> 0 Then MainCourses = MainCourses + (If(MainCourses = "", "", vbNewLine) + GetStrValueIsDBNull(rowComp!ШифрКомпетенции) + " – " + Trim(GetStrValueIsDBNull(rowComp!Наименование)))
                End If
            Next
            Row("Comp") = MainCourses

            ' ТипБлока 3 selects the participants' part; any other type selects the mandatory
            ' part. The line's block must exist in ПланыЦиклы, because the FindByКод result is
            ' used directly.
            Row("Place") = If(PlanDS.ПланыЦиклы.FindByКод(Rows.КодБлока).ТипБлока = 3, "в части, формируемой участниками образовательных отношений,", "в обязательной части")

            ' Dispersed practice gets Rass True and no week count; Ned is filled only for
            ' continuous practice.
            If (Rows.РассредПрактика) Then
                Row("Rass") = True
                Row("Ned") = ""
            Else
                Row("Rass") = False
                Dim NedTemp As Integer = 0
                Dim DnTemp As Integer = 0
                MainCourses = ""

                ' Weeks and days are summed over hours rows of type 1 and work kind 51 for this
                ' line.
                NedTemp = GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Недель)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & Rows.Код & " and КодВидаРаботы=51"))
                DnTemp = GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Дней)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & Rows.Код & " and КодВидаРаботы=51"))

                ' Days are folded into weeks at six per week, so 2 weeks and 8 days become 3 weeks
                ' and 2 days. After Mod 6 the day count is between 0 and 5.
                NedTemp += Math.Floor(DnTemp / 6)
                DnTemp = DnTemp Mod 6

                MainCourses = NedTemp
                ' Zero weeks with some days drops the week part, so only days are shown. Counts
                ' 11–19 always take "недель"; others follow the last digit: 1 неделя, 3 недели, 5
                ' недель. Zero weeks and zero days gives "0 недель".
                If NedTemp = 0 And DnTemp > 0 Then
                    MainCourses = ""
                ElseIf NedTemp > 10 And NedTemp < 20 Then
                    MainCourses = MainCourses & " недель"
                Else
                    Select Case NedTemp Mod 10
                        Case 1
                            MainCourses = MainCourses & " неделя"
                        Case 2, 3, 4
                            MainCourses = MainCourses & " недели"
                        Case Else
                            MainCourses = MainCourses & " недель"
                    End Select
                End If
                ' Days are joined to weeks with " и ", for example "3 недели и 2 дня". Because
                ' DnTemp is below 6, Mod 10 only chooses between 1, 2–4 and 5.
                If DnTemp > 0 Then
                    MainCourses = MainCourses & If(MainCourses = "", "", " и ") & DnTemp

                    Select Case DnTemp Mod 10
                        Case 1
                            MainCourses = MainCourses & " день"
                        Case 2, 3, 4
                            MainCourses = MainCourses & " дня"
                        Case Else
                            MainCourses = MainCourses & " дней"
                    End Select
                End If
                Row("Ned") = MainCourses
            End If

            dt.Rows.Add(Row)
        Next

    End Sub


    ''' <summary>
    ''' For each source plan link of type vTypeDolgSign, finds a target official with the same
    ''' Должность, creating one if none exists. Unless flagWithoutUtv is set, it then adds a link
    ''' row to the target plan that points at that official. Apostrophes in the position are doubled
    ''' so the Select filter literal stays valid.
    ''' </summary>
    Public Sub ImportDolgSign(ByVal vFromWS As clsWorkSpace, ByVal vToWS As clsWorkSpace, ByVal vTypeDolgSign As Integer, Optional flagWithoutUtv As Boolean = False)
        Dim nCode As Integer, rowNew As dsSOLBEFEN.ДолжЛица_ПланыRow, DS_Men_Plan_Old() As dsSOLBEFEN.ДолжностныеЛицаRow
        For Each RowOld As dsSOLBEFEN.ДолжЛица_ПланыRow In vFromWS.plds.ДолжЛица_Планы.Select("Тип=" & vTypeDolgSign)
            nCode = 0
            DS_Men_Plan_Old = vToWS.plds.ДолжностныеЛица.Select("Должность='" & Replace(GetStrValueIsDBNull( _
                   vFromWS.plds.ДолжностныеЛица.FindByКод(RowOld.КодДолжЛица)("Должность")), "'", "''") & "'")
            ' A new official is copied without Код. If its organization is missing in the target,
            ' the source branch is imported, preceded by its parent when КодРодителя is nonzero
            ' and the parent is absent. If either branch row is missing in the source, the whole
            ' link is skipped and the official is not added.
            If DS_Men_Plan_Old.Length = 0 Then
                Dim rowOld2 As dsSOLBEFEN.ДолжностныеЛицаRow = vToWS.plds.ДолжностныеЛица.NewRow
                ImportDataRow(vFromWS.plds.ДолжностныеЛица.FindByКод(RowOld.КодДолжЛица), rowOld2, { _
                        "Код"}, False, False)
                If Not rowOld2.IsКодОрганизацииNull Then
                    If vToWS.plds.Филиалы.FindByКод_филиала(rowOld2.КодОрганизации) Is Nothing Then
                        Dim rowFil As dsSOLBEFEN.ФилиалыRow = vFromWS.plds.ДолжностныеЛица.FindByКод( _
                            RowOld.КодДолжЛица).ФилиалыRow
                        If rowFil Is Nothing Then Continue For
                        If GetValueIsDBNull(rowFil("КодРодителя")) <> 0 Then
                            If vToWS.plds.Филиалы.FindByКод_филиала(GetValueIsDBNull(rowFil("КодРодителя"))) Is Nothing Then
                                Dim rowFil2 As dsSOLBEFEN.ФилиалыRow = vFromWS.plds.Филиалы.FindByКод_филиала(GetValueIsDBNull(rowFil("КодРодителя")))
                                If rowFil2 Is Nothing Then Continue For
                                vToWS.plds.Филиалы.ImportRow(rowFil2)
                            End If
                        End If
                        vToWS.plds.Филиалы.ImportRow(rowFil)
                    End If
                End If
                vToWS.plds.ДолжностныеЛица.Rows.Add(rowOld2)
                ' Код is read only after the row has been added to the target table.
                nCode = rowOld2.Код
            Else
                ' When several officials share the position, the first match is used.
                nCode = DS_Men_Plan_Old(0).Код
            End If
            If Not flagWithoutUtv Then
                rowNew = vToWS.plds.ДолжЛица_Планы.NewRow()
                ImportDataRow(RowOld, rowNew, {"Код", "КодПлана", "КодООП", "КодДолжЛица"}, False, False)
                rowNew("КодПлана") = vToWS.PRow("Код")
                ' КодООП takes the plan's base OOP when there is no active OOP or IsEqualsPersons
                ' is set; otherwise it takes the active OOP. Or evaluates both operands.
                rowNew("КодООП") = If(vToWS.PRow.IsКодАктивногоООПNull Or vToWS.PParamRow.IsEqualsPersons, vToWS.PRow("КодООП"), vToWS.PRow("КодАктивногоООП"))
                rowNew("КодДолжЛица") = nCode
                vToWS.plds.ДолжЛица_Планы.Rows.Add(rowNew)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Makes sure the target workspace has an official matching vRowFrom's position, using the same
    ''' lookup and copy as the overload above, but adds no link row. Here a branch missing in the
    ''' source does not stop the official from being added, and the parent branch is imported only
    ''' if it is found.
    ''' </summary>
    Public Sub ImportDolgSign(ByVal vFromWS As clsWorkSpace, ByVal vToWS As clsWorkSpace, ByVal vRowFrom As dsSOLBEFEN.ДолжЛица_ПланыRow)
        Dim nCode As Integer, DS_Men_Plan_Old() As dsSOLBEFEN.ДолжностныеЛицаRow
        DS_Men_Plan_Old = vToWS.plds.ДолжностныеЛица.Select("Должность='" & Replace(GetStrValueIsDBNull( _
               vFromWS.plds.ДолжностныеЛица.FindByКод(vRowFrom.КодДолжЛица)("Должность")), "'", "''") & "'")
        If DS_Men_Plan_Old.Length = 0 Then
            Dim rowOld2 As dsSOLBEFEN.ДолжностныеЛицаRow = vToWS.plds.ДолжностныеЛица.NewRow
            ImportDataRow(vFromWS.plds.ДолжностныеЛица.FindByКод(vRowFrom.КодДолжЛица), rowOld2, { _
                    "Код"}, False, False)
            If Not rowOld2.IsКодОрганизацииNull Then
                If vToWS.plds.Филиалы.FindByКод_филиала(rowOld2.КодОрганизации) Is Nothing Then
                    Dim rowFil As dsSOLBEFEN.ФилиалыRow = vFromWS.plds.ДолжностныеЛица.FindByКод( _
                        vRowFrom.КодДолжЛица).ФилиалыRow
                    If rowFil IsNot Nothing Then
                        If GetValueIsDBNull(rowFil("КодРодителя")) <> 0 Then
                            If vToWS.plds.Филиалы.FindByКод_филиала(GetValueIsDBNull(rowFil("КодРодителя"))) Is Nothing Then
                                Dim rowFil2 As dsSOLBEFEN.ФилиалыRow = _
                                    vFromWS.plds.Филиалы.FindByКод_филиала(GetValueIsDBNull(rowFil("КодРодителя")))
                                If rowFil2 IsNot Nothing Then vToWS.plds.Филиалы.ImportRow(rowFil2)
                            End If
                        End If
                        vToWS.plds.Филиалы.ImportRow(rowFil)
                    End If
                End If
            End If
            vToWS.plds.ДолжностныеЛица.Rows.Add(rowOld2)
            nCode = rowOld2.Код
        Else
            nCode = DS_Men_Plan_Old(0).Код
        End If
    End Sub

    ''' <summary>
    ''' Sets NotCalcInSumKont on lines of ТипОбъекта 2 in two cases. The first is when OST is at
    ''' least 3.5, EduBak or EduSpec is set, and СчитатьБезЗЕТ is true. The second is when the
    ''' line's block has Факультативы set. AndAlso binds tighter than OrElse, so the block test
    ''' stands on its own. The flag is only ever set here, never cleared.
    ''' </summary>
    Public Sub ChangeCalcInSumKont()
        Dim rowCycle As dsSOLBEFEN.ПланыЦиклыRow
        For Each Rows As dsSOLBEFEN.ПланыСтрокиRow In PlanDS.ПланыСтроки.Select("ТипОбъекта=" & 2)
            rowCycle = PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(Rows!КодБлока))
            If (OST >= 3.5 AndAlso ((EduBak OrElse EduSpec) AndAlso GetValueIsDBNull(Rows!СчитатьБезЗЕТ)) OrElse rowCycle IsNot Nothing AndAlso rowCycle.Факультативы) Then
                Rows.NotCalcInSumKont = True
            End If
        Next

    End Sub

End Class
