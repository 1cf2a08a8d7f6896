' Checks one plan hours entry against the student contingent and against its own weeks and days,
' working only on the in-memory RUP.PlanDS tables. CalculateStudCount adds up the students split
' over the entry's breakdown rows. For objects of kind 2 or 3 with type 4 it also adds those of
' matching sibling entries. It compares that total with the contingent for the course, then writes
' or clears a mismatch message in each breakdown row's Наименование. IsEqual checks that the
' summable breakdown rows add up to the entry's own duration.
Imports SOLBEFEN
Imports SOLBEFEN.DataModule
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports VB = Microsoft.VisualBasic
Partial Public Class CPlanModule
    ''' <summary>
    ''' IdNewHours is the Код of a ПланыНовыеЧасы row; its КодОбъекта leads to the ПланыСтроки row
    ''' whose kind and type decide whether siblings join the total.
    ''' </summary>
    Sub CalculateStudCount(ByVal IdNewHours As Integer)
        Dim drNewHourse As dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.FindByКод(IdNewHours)
        Dim drStroki As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(drNewHourse.КодОбъекта)
        Dim StudCount As Integer = GetValueIsDBNull((RUP.PlanDS.ПланыРазбиения.Compute("Sum(КоличествоСтудентов)", "КодПланыНовыеЧасы=" & IdNewHours)))
        Dim CalcStudCount As Integer = 0
        ' True only when the row's program is the plan's active program and that program differs
        ' from the plan's own КодООП; only then is the contingent narrowed to it.
        Dim bActive As Boolean = GetValueIsDBNull(drStroki("КодООП")) = GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) And GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) <> GetValueIsDBNull(RUP.MyPlanRow("КодООП"))
        ' Contingent rows of this plan for the entry's course; a contingent row with null Курс is
        ' matched as course 0.
        Dim drsKt() As dsSOLBEFEN.ПланыКонтингентRow = RUP.PlanDS.ПланыКонтингент.Select("КодПлана=" & RUP.MyPlanRow("Код") & If(bActive, " and IsNull(КодООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")), "") & " and IsNull(Курс,0)=" & GetValueIsDBNull(drNewHourse("Курс")))
        Dim drPlanKont As dsSOLBEFEN.ПланыКонтингентRow
        For Each drPlanKont In drsKt
            ' Expected total adds four categories, e.g. 20 students, 2 extra qualification, 1 exam
            ' taker and 3 applicants give 26.
            CalcStudCount += GetValueIsDBNull(drPlanKont("ЧислоОбучающихся")) + GetValueIsDBNull(drPlanKont("ЧислоПолучДопКвалификацию")) + GetValueIsDBNull(drPlanKont("ЧислоСдающихКандидатскиеЭкзамены")) + GetValueIsDBNull(drPlanKont("ЧислоСоискателей"))
        Next
        ' For kind 2 or 3 with type 4, students split across the other children of the same parent
        ' count toward the same total, matched by work kind, hours type and course.
        If (drStroki.ВидОбъекта = 2 Or drStroki.ВидОбъекта = 3) And drStroki.ТипОбъекта = 4 Then
            Dim drsStroki() As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & GetValueIsDBNull(drStroki("КодРодителя")) & " and Код<>" & drStroki.Код)
            Dim drSt As dsSOLBEFEN.ПланыСтрокиRow
            For Each drSt In drsStroki
                Dim drsNH() As dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & drSt.Код & " and КодВидаРаботы=" & drNewHourse.КодВидаРаботы & " and КодТипаЧасов=" & drNewHourse.КодТипаЧасов & " and Курс=" & drNewHourse.Курс)
                Dim drNh As dsSOLBEFEN.ПланыНовыеЧасыRow
                For Each drNh In drsNH
                    StudCount += GetValueIsDBNull(RUP.PlanDS.ПланыРазбиения.Compute("Sum(КоличествоСтудентов)", "КодПланыНовыеЧасы=" & drNh.Код))
                Next
            Next

        End If
        ' On a mismatch only rows with a department get the message, expected first, e.g. 26 <>
        ' 24; rows without a department keep their previous Наименование.
        If StudCount <> CalcStudCount Then
            Dim drs() As dsSOLBEFEN.ПланыРазбиенияRow = drNewHourse.GetПланыРазбиенияRows
            Dim dr As dsSOLBEFEN.ПланыРазбиенияRow
            For Each dr In drs
                If Not dr.IsКодКафедрыNull Then
                    dr.Наименование = "Контингент обучающихся, указанный в графике, не совпадает с контингентом, распределенным по кафедрам " & CalcStudCount & " <> " & StudCount
                End If
            Next
        Else
            ' Totals agree, so every breakdown row of this entry is cleared, with or without a
            ' department.
            Dim drs() As dsSOLBEFEN.ПланыРазбиенияRow = drNewHourse.GetПланыРазбиенияRows
            Dim dr As dsSOLBEFEN.ПланыРазбиенияRow
            For Each dr In drs
                dr.Наименование = ""
            Next
        End If
        ' The sibling lookup is repeated so that the verdict from the combined total is also
        ' written to the siblings' breakdown rows.
        If (drStroki.ВидОбъекта = 2 Or drStroki.ВидОбъекта = 3) And drStroki.ТипОбъекта = 4 Then
            Dim drsStroki() As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & GetValueIsDBNull(drStroki("КодРодителя")) & " and Код<>" & drStroki.Код)
            Dim drSt As dsSOLBEFEN.ПланыСтрокиRow
            For Each drSt In drsStroki
                Dim drsNH() As dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & drSt.Код & " and КодВидаРаботы=" & drNewHourse.КодВидаРаботы & " and КодТипаЧасов=" & drNewHourse.КодТипаЧасов & " and Курс=" & drNewHourse.Курс)
                Dim drNh As dsSOLBEFEN.ПланыНовыеЧасыRow
                For Each drNh In drsNH
                    If StudCount <> CalcStudCount Then
                        Dim drs() As dsSOLBEFEN.ПланыРазбиенияRow = drNh.GetПланыРазбиенияRows
                        Dim dr As dsSOLBEFEN.ПланыРазбиенияRow
                        For Each dr In drs
                            If Not dr.IsКодКафедрыNull Then
                                dr.Наименование = "Контингент обучающихся, указанный в графике, не совпадает с контингентом, распределенным по кафедрам " & CalcStudCount & " <> " & StudCount
                            End If
                        Next
                    Else
                        Dim drs() As dsSOLBEFEN.ПланыРазбиенияRow = drNh.GetПланыРазбиенияRows
                        Dim dr As dsSOLBEFEN.ПланыРазбиенияRow
                        For Each dr In drs
                            dr.Наименование = ""
                        Next
                    End If
                Next
            Next
        End If
    End Sub
    Sub CalculateWeeks_Days(ByVal IdNewHours As Integer)
        Dim drNewHourse As dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.FindByКод(IdNewHours)
    End Sub
    ''' <summary>
    ''' Returns True when the summable breakdown rows cover exactly the entry's duration; a missing
    ''' entry reaches End Function and yields the default False.
    ''' </summary>
    Function IsEqual(ByVal IdNewHours As Integer) As Boolean
        Dim drNewHourse As dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.FindByКод(IdNewHours)
        'Сначала рассчитаем сколько уже распределено по семестрам
        If Not drNewHourse Is Nothing Then
            Dim Dday As Integer
            Dim Dnedel As Integer
            Dnedel = GetValueIsDBNull(RUP.PlanDS.ПланыРазбиения.Compute("Sum(Недель)", "КодПланыНовыеЧасы=" & IdNewHours & " and Суммировать=true"))
            Dday = GetValueIsDBNull(RUP.PlanDS.ПланыРазбиения.Compute("Sum(Дней)", "КодПланыНовыеЧасы=" & IdNewHours & " and Суммировать=true"))
            Dim dDayItog As Integer = 0
            ' Weeks become days at six per week: 2 weeks and 3 days give 15.
            dDayItog = dDayItog + (Dnedel * 6 + Dday)
            ' Only the day totals are compared, so 2 weeks 3 days (15) matches a split summing to
            ' 1 week 9 days (15).
            If GetValueIsDBNull(drNewHourse("Недель")) * 6 + GetValueIsDBNull(drNewHourse("Дней")) = dDayItog Then
                Return True
            Else
                Return False
            End If

        End If

    End Function
End Class
