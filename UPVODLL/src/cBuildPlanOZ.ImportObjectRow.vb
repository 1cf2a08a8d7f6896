' Copies the plan rows of one object type from the source plan RUP into the target plan RUPNew,
' along with their hours, distribution rows and complex FK links, all through typed DataSet
' tables. ImportObjectRowInDB selects and orders the source rows, and calls ImportParentRowInDB to
' add any missing ancestor rows first. It then copies each row and its hours, either one to one or
' regrouped by course and session, depending on how RUPNew.CountI and RUPNew.CountS compare with
' the source. New rows are tied to the target plan through RUPNew.MyPlanRow.Код, and distributions
' are tied to the Код of hours rows already added, so a row must be added before anything is
' linked to it.
Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports DevExpress.XtraEditors

Partial Public Class cBuildPlanOZ

    ''' <summary>
    ''' The flags choose what is carried over. isImportFacul keeps facultative rows and blocks.
    ''' isImportInter, isImportDist and isImportPrPreparing keep hour types 2, 4 and 5, and
    ''' isImportKontactH keeps work kinds 10 and 11. isImportDistr copies distribution rows,
    ''' isImportSpec copies complex FK links, and isDiffPr marks type 3 rows with ВидПрактики 8 as
    ''' РассредПрактика. Rows are only appended to the RUPNew tables, and duplicate hours are
    ''' checked for only in the session branch.
    ''' </summary>
    Private Sub ImportObjectRowInDB(ByVal vTypeObject As Integer, ByVal isImportDistr As Boolean, ByVal isImportInter As Boolean, _
                    ByVal isImportDist As Boolean, _
                        Optional ByVal isImportFacul As Boolean = False, _
                        Optional ByVal isDiffPr As Boolean = False, _
                        Optional ByVal isImportKontactH As Boolean = False, _
                        Optional ByVal isImportSpec As Boolean = False, _
                        Optional ByVal isImportPrPreparing As Boolean = False, _
                        Optional ByVal isImportComplexFK As Boolean = False)
        ' Blocks flagged as Факультативы are read from the target plan's cycles, but the resulting
        ' code list filters the source rows by КодБлока.
        Dim drsFacul() As dsSOLBEFEN.ПланыЦиклыRow = RUPNew.PlanDS.ПланыЦиклы.Select("Факультативы=true")
        Dim strFilter As String = ""
        ' With codes 5 and 7 the loop builds "(5,7)", which gives the prefix "not КодБлока in(5,7)
        ' and ". When facultatives are imported, or none exist, the filter stays empty and no
        ' prefix is added.
        If drsFacul.Length > 0 And Not isImportFacul Then
            For Each drFacul As DataRow In drsFacul
                strFilter &= If(strFilter = "", "(", ",") & drFacul("Код")
            Next
            If strFilter <> "" Then
                strFilter &= ")"
            End If
        End If
        ' Only rows of the requested object type with a non-empty Дисциплина are taken, ordered by
        ' Номер so that rows enter the target in source numbering order.
        Dim drsRow() As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.Select(If(strFilter <> "", "not КодБлока in" & strFilter & " and ", "") & _
                    If(isImportFacul, "", "not Факультатив and ") & _
                        "ТипОбъекта=" & vTypeObject & " and Дисциплина<>''", "Номер ASC")
        Dim strFilterKontactH As String = ""
        Dim isSetFilterRassredPr As Boolean = False
        ' Unless contact hours are requested, work kinds 10 and 11 are excluded by a suffix that
        ' is appended to the hours queries below.
        If Not isImportKontactH Then
            strFilterKontactH = " and " & "КодВидаРаботы" & "<>" & 10 & " and " & "КодВидаРаботы" & "<>" & 11
        End If
        For Each drRow As dsSOLBEFEN.ПланыСтрокиRow In drsRow
            ' A nested row needs its parent in the target. The lookup uses the source parent's Код
            ' in the new table, which relies on copied plan rows keeping their Код. Missing
            ' ancestors are added first, top down, by ImportParentRowInDB.
            If drRow.УровеньВложения > 1 AndAlso RUPNew.PlanDS.ПланыСтроки.FindByКод(drRow.КодРодителя) Is Nothing Then
                ImportParentRowInDB(drRow, isImportDistr)
            End If
            Dim drNewRow As dsSOLBEFEN.ПланыСтрокиRow = RUPNew.PlanDS.ПланыСтроки.NewПланыСтрокиRow
            ' All columns except КодПлана are copied, and the row is then moved to the target
            ' plan.
            ImportDataRow(drRow, drNewRow, {"КодПлана"}, False, True)
            drNewRow.КодПлана = RUPNew.MyPlanRow.Код
            ' Reset for each row; when set, it makes CalculateWD run on this row's kind 51 hours.
            isSetFilterRassredPr = False
            If drNewRow.ТипОбъекта = 3 AndAlso GetValueIsDBNull(drNewRow("ВидПрактики")) = 8 Then
                If isDiffPr Then
                    drNewRow.РассредПрактика = True
                End If
            End If
            ' When NewSrokMongth is positive, a type 3 or 6 row with НестандартНедПрактики set
            ' loses that flag in the target, and its kind 51 hours are recalculated by CalculateWD
            ' after they are added.
            If drNewRow.ТипОбъекта = 3 OrElse drNewRow.ТипОбъекта = 6 Then
                If NewSrokMongth > 0 AndAlso Not drRow.IsНестандартНедПрактикиNull AndAlso drRow.НестандартНедПрактики Then
                    drNewRow.НестандартНедПрактики = False
                    isSetFilterRassredPr = True
                End If
            End If
            ' The row is added before its complex FK links, which take drNewRow.Код.
            RUPNew.PlanDS.ПланыСтроки.AddПланыСтрокиRow(drNewRow)
            ' One-to-one branch, used when CountI matches and the target has no sessions. Each
            ' matching hours row is copied as is, without merging. Hour types 2, 4 and 5 and work
            ' kind 90 are dropped unless their flags allow them (RUP.flagUGU for kind 90). If the
            ' target has no sessions but a different CountI, neither branch runs and the row gets
            ' no hours.
            If RUPNew.CountI = RUP.CountI And RUPNew.CountS = 0 Then
                Dim drsRowHours() As dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & drRow.Код & strFilterKontactH _
                    & If(isImportInter, "", " and КодТипаЧасов<>" & 2) _
                    & If(isImportDist, "", " and КодТипаЧасов<>" & 4) _
                    & If(isImportPrPreparing, "", " and КодТипаЧасов<>" & 5) _
                    & If(RUP.flagUGU, "", " and КодВидаРаботы<>90"))
                For Each drRowHours As dsSOLBEFEN.ПланыНовыеЧасыRow In drsRowHours
                    Dim drNewRowHours As dsSOLBEFEN.ПланыНовыеЧасыRow = RUPNew.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow
                    ImportDataRow(drRowHours, drNewRowHours, {"Код"}, False, False)
                    ' The course shift by StepShiftCourse applies to type 6 rows, and to type 3
                    ' rows that pass the РассредПрактика and EduAsp check. Rows with a null Курс
                    ' keep it null. The same test recurs in the session branch, in both the
                    ' duplicate checks and the copies, so they must stay in step.
                    If ((vTypeObject = 3 And Not RUP.EduAsp) And Not GetValueIsDBNull(drNewRow("РассредПрактика")) Or _
                    vTypeObject = 6) And Not drNewRowHours.IsКурсNull Then
                        drNewRowHours.Курс += StepShiftCourse
                    End If
                    RUPNew.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(drNewRowHours)
                    If isSetFilterRassredPr AndAlso drNewRowHours.КодВидаРаботы = 51 Then
                        RUPNew.ModulPlan.CalculateWD(drNewRowHours, True)
                    End If
                    If isImportDistr Then
                        ' Distribution rows are found by the source hours Код and relinked to the
                        ' new hours row's Код.
                        Dim drsDistr() As dsSOLBEFEN.ПланыРазбиенияRow = RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & drRowHours.Код)
                        For Each drDistr As dsSOLBEFEN.ПланыРазбиенияRow In drsDistr
                            Dim drNewDistr As dsSOLBEFEN.ПланыРазбиенияRow = RUPNew.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
                            ImportDataRow(drDistr, drNewDistr, {"Код"}, False, False)
                            drNewDistr.КодПланыНовыеЧасы = drNewRowHours.Код
                            RUPNew.PlanDS.ПланыРазбиения.AddПланыРазбиенияRow(drNewDistr)
                        Next
                    End If
                Next
            ElseIf RUPNew.CountS > 0 Then
                ' CountC bounds the courses, so source rows whose Курс is null count as course 0
                ' and are never matched here.
                For iCourse As Integer = 1 To CountC
                    ' Kinds 50 and 51, and any kind below 50, with hour type 1 and a positive
                    ' semester, are merged across semesters into one row per course, ordered by
                    ' work kind.
                    Dim drsRowHours() As dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & drRow.Код & strFilterKontactH _
                        & " and " & "(КодВидаРаботы=" & 50 & " or КодВидаРаботы=" & 51 & " or КодВидаРаботы<50" & ")" _
                        & " and " & "IsNull(Курс,0)=" & iCourse _
                        & " and " & "IsNull(Семестр,0)>0" _
                        & " and " & "КодТипаЧасов=" & 1, "КодВидаРаботы ASC")
                    For Each drRowHours As dsSOLBEFEN.ПланыНовыеЧасыRow In drsRowHours
                        ' Several source rows of one kind fall in the same course, one per
                        ' semester. Only the first creates a target row; the rest are skipped
                        ' because this query already finds it. The course is shifted the same way
                        ' as the new row's Курс so that the check matches it.
                        If RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & drRow.Код _
                      & " and " & "КодВидаРаботы=" & drRowHours.КодВидаРаботы _
                      & " and " & "КодТипаЧасов=" & drRowHours.КодТипаЧасов _
                      & " and " & "IsNull(Курс,0)=" & If(vTypeObject = 3 And Not GetValueIsDBNull(drNewRow("РассредПрактика")) And Not RUP.EduAsp Or vTypeObject = 6, iCourse + StepShiftCourse, iCourse) _
                      & " and " & "IsNull(Семестр,0)>0").Length <= 0 Then
                            Dim drNewRowHours As dsSOLBEFEN.ПланыНовыеЧасыRow = RUPNew.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow
                            ImportDataRow(drRowHours, drNewRowHours, {"Код"}, False, False)
                            ' The merged row is stored as semester 1 with no session.
                            drNewRowHours.Семестр = 1
                            drNewRowHours("Сессия") = DBNull.Value
                            If (vTypeObject = 3 And Not GetValueIsDBNull(drNewRow("РассредПрактика")) And Not RUP.EduAsp Or _
                            vTypeObject = 6) And Not drNewRowHours.IsКурсNull Then
                                drNewRowHours.Курс += StepShiftCourse
                            End If
                            ' Количество, Недель and Дней are the sums over every semester of this
                            ' course for the same object, kind and hour type.
                            drNewRowHours.Количество = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & drRow.Код _
                      & " and " & "КодВидаРаботы=" & drRowHours.КодВидаРаботы _
                      & " and " & "КодТипаЧасов=" & drRowHours.КодТипаЧасов _
                      & " and " & "IsNull(Курс,0)=" & iCourse _
                      & " and " & "IsNull(Семестр,0)>0"))
                            drNewRowHours.Недель = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Недель)", "КодОбъекта=" & drRow.Код _
                      & " and " & "КодВидаРаботы=" & drRowHours.КодВидаРаботы _
                      & " and " & "КодТипаЧасов=" & drRowHours.КодТипаЧасов _
                      & " and " & "IsNull(Курс,0)=" & iCourse _
                      & " and " & "IsNull(Семестр,0)>0"))
                            drNewRowHours.Дней = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Дней)", "КодОбъекта=" & drRow.Код _
                      & " and " & "КодВидаРаботы=" & drRowHours.КодВидаРаботы _
                      & " and " & "КодТипаЧасов=" & drRowHours.КодТипаЧасов _
                      & " and " & "IsNull(Курс,0)=" & iCourse _
                      & " and " & "IsNull(Семестр,0)>0"))
                            ' Six days make a week. With 2 weeks and 14 days, Недель becomes 2 +
                            ' 14 \ 6 = 4 and Дней becomes 14 Mod 6 = 2. Five days or fewer are
                            ' left as they are.
                            If GetValueIsDBNull(drNewRowHours("Дней")) > 5 Then
                                drNewRowHours.Недель = GetValueIsDBNull(drNewRowHours("Недель")) + drNewRowHours.Дней \ 6
                                drNewRowHours.Дней = drNewRowHours.Дней Mod 6
                            End If
                            RUPNew.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(drNewRowHours)
                            If isSetFilterRassredPr AndAlso drNewRowHours.КодВидаРаботы = 51 Then
                                RUPNew.ModulPlan.CalculateWD(drNewRowHours, True)
                            End If
                        End If
                    Next
                    ' The remaining kinds, other than 50, 51 and 90, are grouped by session of the
                    ' target.
                    For iSessia As Integer = 1 To RUPNew.CountS
                        Dim strSemestr As String = ""
                        ' If the target has no more sessions than RUP.CountI, session i takes
                        ' semester i and the last session takes every semester from i up. So
                        ' CountS 2 and CountI 3 give session 1 = semester 1 and session 2 =
                        ' semesters 2 and 3. Otherwise the sessions map to lower semesters: CountS
                        ' 3 and CountI 2 give semesters 0, 1 and 2, where 0 also matches a null
                        ' Семестр.
                        If RUPNew.CountS <= RUP.CountI Then
                            strSemestr = If(iSessia < RUPNew.CountS, "and " & "IsNull(Семестр,0)=" & iSessia, "and " & "IsNull(Семестр,0)>=" & iSessia)
                        Else
                            strSemestr = "and " & "IsNull(Семестр,0)=" & iSessia - (RUPNew.CountS - RUP.CountI)
                        End If
                        Dim drsRowHoursSes() As dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select(
                            "КодОбъекта=" & drRow.Код _
                            & " and " & "КодВидаРаботы<>" & 50 _
                            & " and " & "КодВидаРаботы<>" & 51 _
                            & " and " & "КодВидаРаботы<>90" _
                            & " and " & "IsNull(Курс,0)=" & iCourse _
                            & strSemestr _
                            & strFilterKontactH _
                            & If(isImportInter, "", " and КодТипаЧасов<>" & 2) _
                            & If(isImportDist, "", " and КодТипаЧасов<>" & 4) _
                            & If(isImportPrPreparing, "", " and КодТипаЧасов<>" & 5))
                        For Each drRowHours As dsSOLBEFEN.ПланыНовыеЧасыRow In drsRowHoursSes
                            ' Like the course check above, this keeps one target row per object,
                            ' kind, hour type, shifted course and session.
                            If RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & drRow.Код _
                                                                                    & " and " & "КодВидаРаботы=" & drRowHours.КодВидаРаботы _
                                                                                    & " and " & "КодТипаЧасов=" & drRowHours.КодТипаЧасов _
                                                                                    & " and " & "IsNull(Курс,0)=" & If(vTypeObject = 3 And Not GetValueIsDBNull(drNewRow("РассредПрактика")) And Not RUP.EduAsp Or vTypeObject = 6, iCourse + StepShiftCourse, iCourse) _
                                                                                    & " and " & "IsNull(Сессия,0)=" & iSessia).Length <= 0 Then
                                Dim drNewRowHours As dsSOLBEFEN.ПланыНовыеЧасыRow = RUPNew.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow
                                ' The other source rows of the same group are gathered so that
                                ' their distribution rows can be attached to the single merged row
                                ' below.
                                Dim drsRowHoursComp() As dsSOLBEFEN.ПланыНовыеЧасыRow = RUP.PlanDS.ПланыНовыеЧасы.Select("Код<>" & drRowHours.Код _
                                    & " and " & "КодОбъекта=" & drRow.Код _
                                    & " and " & "КодВидаРаботы=" & drRowHours.КодВидаРаботы _
                                    & " and " & "КодТипаЧасов=" & drRowHours.КодТипаЧасов _
                                    & " and " & "IsNull(Курс,0)=" & iCourse _
                                    & strSemestr)
                                ImportDataRow(drRowHours, drNewRowHours, {"Код"}, False, False)
                                ' Session rows carry semester 0 and the session number.
                                drNewRowHours("Семестр") = 0
                                drNewRowHours.Сессия = CByte(iSessia)
                                If (vTypeObject = 3 And Not GetValueIsDBNull(drNewRow("РассредПрактика")) And Not RUP.EduAsp Or _
                                vTypeObject = 6) And Not drNewRowHours.IsКурсNull Then
                                    drNewRowHours.Курс += StepShiftCourse
                                End If
                                ' Количество is the total over the whole semester group. For
                                ' example, 20 in semester 2 and 16 in semester 3 give 36 for
                                ' session 2 when CountS is 2 and CountI is 3.
                                drNewRowHours.Количество = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & drRow.Код _
                                    & " and " & "КодВидаРаботы=" & drRowHours.КодВидаРаботы _
                                    & " and " & "КодТипаЧасов=" & drRowHours.КодТипаЧасов _
                                    & " and " & "IsNull(Курс,0)=" & iCourse _
                                    & strSemestr))
                                RUPNew.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(drNewRowHours)
                                ' The distributions of the first row and of every other row in the
                                ' group all point to the new merged row.
                                If isImportDistr Then
                                    Dim drsDistr() As dsSOLBEFEN.ПланыРазбиенияRow = RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & drRowHours.Код)
                                    For Each drDistr As dsSOLBEFEN.ПланыРазбиенияRow In drsDistr
                                        Dim drNewDistr As dsSOLBEFEN.ПланыРазбиенияRow = RUPNew.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
                                        ImportDataRow(drDistr, drNewDistr, {"Код"}, False, False)
                                        drNewDistr.КодПланыНовыеЧасы = drNewRowHours.Код
                                        RUPNew.PlanDS.ПланыРазбиения.AddПланыРазбиенияRow(drNewDistr)
                                    Next
                                    For Each drRowHoursComp As dsSOLBEFEN.ПланыНовыеЧасыRow In drsRowHoursComp
                                        Dim drsDistrComp() As dsSOLBEFEN.ПланыРазбиенияRow = RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & drRowHoursComp.Код)
                                        For Each drDistr As dsSOLBEFEN.ПланыРазбиенияRow In drsDistrComp
                                            Dim drNewDistr As dsSOLBEFEN.ПланыРазбиенияRow = RUPNew.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
                                            ImportDataRow(drDistr, drNewDistr, {"Код"}, False, False)
                                            drNewDistr.КодПланыНовыеЧасы = drNewRowHours.Код
                                            RUPNew.PlanDS.ПланыРазбиения.AddПланыРазбиенияRow(drNewDistr)
                                        Next
                                    Next
                                End If
                            End If
                        Next
                    Next
                Next
            End If

            ' The complex FK links of the row are copied and repointed to the new row's Код.
            If isImportSpec Then
                Dim drsRowComp() As dsSOLBEFEN.Строки_КомплексныеФКRow = RUP.PlanDS.Строки_КомплексныеФК.Select("КодСтроки=" & drRow.Код)
                For Each drRowComp As dsSOLBEFEN.Строки_КомплексныеФКRow In drsRowComp
                    Dim drNewRowComp As dsSOLBEFEN.Строки_КомплексныеФКRow = RUPNew.PlanDS.Строки_КомплексныеФК.NewСтроки_КомплексныеФКRow
                    ImportDataRow(drRowComp, drNewRowComp, Nothing, False, False)
                    drNewRowComp.КодСтроки = drNewRow.Код
                    ' A complex FK missing from the target is copied from the source and moved to
                    ' the target plan, and its КомплексныеКомиссии rows are imported with it. Its
                    ' Семестр is capped at CountS, or at CountI when the target has no sessions,
                    ' so semester 5 with CountS 3 becomes 3.
                    If RUPNew.PlanDS.КомплексныеФК.FindByКод(drNewRowComp.КодКомплекснойФК) Is Nothing _
                        Then
                        Dim drNewComplexFK As dsSOLBEFEN.КомплексныеФКRow = RUPNew.PlanDS.КомплексныеФК.NewКомплексныеФКRow()
                        ' Any exception raised during this copy is caught and dropped, and the
                        ' link row below is added regardless.
                        Try
                            If RUPNew.PlanDS.КомплексныеФК.FindByКод(drRowComp("КодКомплекснойФК")) Is Nothing Then
                                Dim drNewComplexFK2 As dsSOLBEFEN.КомплексныеФКRow = RUPNew.PlanDS.КомплексныеФК.NewКомплексныеФКRow
                                ImportDataRow(RUP.PlanDS.КомплексныеФК.FindByКод(drRowComp("КодКомплекснойФК")), drNewComplexFK2, {"КодПлана"}, False, True)
                                drNewComplexFK2.КодПлана = RUPNew.MyPlanRow.Код
                                drNewComplexFK2.Семестр = Math.Min(GetValueIsDBNull(drNewComplexFK2("Семестр")), If(RUPNew.CountS = 0, RUPNew.CountI, RUPNew.CountS))
                                RUPNew.PlanDS.КомплексныеФК.AddКомплексныеФКRow(drNewComplexFK2)
                                Dim drsAspComp() As DataRow = RUP.PlanDS.КомплексныеКомиссии.Select("КодКомплекснойФК=" & GetValueIsDBNull(drRowComp("КодКомплекснойФК")))
                                For Each drAspComp As dsSOLBEFEN.КомплексныеКомиссииRow In drsAspComp
                                    RUPNew.PlanDS.КомплексныеКомиссии.ImportRow(drAspComp)
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    RUPNew.PlanDS.Строки_КомплексныеФК.AddСтроки_КомплексныеФКRow(drNewRowComp)
                Next
            End If

        Next
        ' After all rows are copied, every complex FK in the target, including ones that were
        ' already there, is assigned to the target plan.
        If isImportComplexFK Then
            For Each drComplexFKNew As dsSOLBEFEN.КомплексныеФКRow In RUPNew.PlanDS.КомплексныеФК.Rows
                drComplexFKNew.КодПлана = RUPNew.MyPlanRow.Код
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds the parent of vRow to the target, after first adding that parent's own missing
    ''' ancestors by recursion, so ancestors arrive top down. The caller checks that the parent is
    ''' absent; the recursion checks only the levels above it.
    ''' </summary>
    Private Sub ImportParentRowInDB(ByVal vRow As dsSOLBEFEN.ПланыСтрокиRow, ByVal isImportDistr As Boolean)
        Dim drRow As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(vRow.КодРодителя)
        If drRow.УровеньВложения > 1 AndAlso RUPNew.PlanDS.ПланыСтроки.FindByКод(drRow.КодРодителя) Is Nothing Then
            ImportParentRowInDB(drRow, isImportDistr)
        End If
        Dim drNewRow As dsSOLBEFEN.ПланыСтрокиRow = RUPNew.PlanDS.ПланыСтроки.NewПланыСтрокиRow
        ' The parent is copied like a leaf row but without hours, distributions or links.
        ImportDataRow(drRow, drNewRow, {"КодПлана"}, False, True)
        drNewRow.КодПлана = RUPNew.MyPlanRow.Код
        RUPNew.PlanDS.ПланыСтроки.AddПланыСтрокиRow(drNewRow)
    End Sub

End Class
