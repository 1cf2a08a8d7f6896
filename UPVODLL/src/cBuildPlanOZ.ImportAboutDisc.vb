' Builds the rows of DTableOZ from the disciplines and distributed practices of the plan held in
' RUP, reshaping their per-interval hours into the course, interval and session layout of RUPNew.
' ImportInformAboutDisc selects the plan lines and skips any nested under a dissertation. For each
' remaining line it finds the matching row in RUP.ModulPlan, imports it into DTableO and builds a
' DTableOZ row field by field, then adds control-form strings and hour columns. The Boolean flags
' decide whether facultative lines and the Inter, Dist and PrPreparing hour columns are carried
' over, and isDiffNIR widens the practice filter. Once all rows are added, each discipline under a
' cycle gets IsEqualStudy by comparing its ZET intervals with its cycle's.
Imports System.Windows.Forms
Imports DevExpress.XtraSplashScreen
Imports SOLBEFEN
Imports SOLBEFEN.DB_DataSet
Imports SOLBEFEN.Global
Imports DevExpress.XtraEditors

Partial Public Class cBuildPlanOZ

    'Импортируем все ИРС
    'Частный случай исключаем ИРС Подготовка публ выст
    Public Sub ImportInformAboutDisc(ByVal isImportFacul As Boolean, ByVal isImportInter As Boolean, ByVal isImportDist As Boolean, ByVal isImportPrPreparing As Boolean, Optional ByVal isDiffNIR As Boolean = False)
        ' Holds work-kind codes whose hour columns are skipped in every column loop below; it
        ' stays empty when FlagImportKontactH is set.
        Dim listNotImportWork As New List(Of Integer)
        Dim countAdded As Integer = 0
        '1)Проверяем наличие блоков с признаком факультативные в активном плане
        Dim r() As dsSOLBEFEN.ПланыЦиклыRow = CType(RUPNew.PlanDS.ПланыЦиклы.Select("Факультативы=true"), dsSOLBEFEN.ПланыЦиклыRow())
        Dim sf As String = ""
        ' sf stays empty when there are no facultative blocks or when isImportFacul is True, and
        ' then the line filter gets no block exclusion.
        If r.Length > 0 And Not isImportFacul Then
            '2)Если есть блоки, то формируем список кодов этих блоков
            For Each pc As dsSOLBEFEN.ПланыЦиклыRow In r
                sf += If(sf = "", "(", ",") + pc.Код.ToString
            Next
            If sf <> "" Then sf += ")"
        End If
        Dim CodActiveOOP As Integer
        If r.Length > 0 Then CodActiveOOP = (r(0)).Код
        ' In a DataTable filter, AND binds tighter than OR, so the practice condition applies only
        ' to the Практика branch. Every discipline with a non-empty name passes, while a practice
        ' passes only when РассредПрактика is true or, with isDiffNIR, when its ВидПрактики is
        ' Распределенная_НИР. Sorting by Порядок makes DTableOZ rows follow plan order.
        Dim rp() As dsSOLBEFEN.ПланыСтрокиRow = CType(RUP.PlanDS.ПланыСтроки.Select("КодПлана=" + RUP.MyPlanRow.Код.ToString + If(sf <> "", " and not КодБлока in" + sf, "") + If(isImportFacul, "", " and not Факультатив") + " and (ТипОбъекта=" + CInt(TypeObject.Дисциплина).ToString + " or ТипОбъекта=" + CInt(TypeObject.Практика).ToString + If(isDiffNIR, " and (ВидПрактики=" + CInt(CNs.Распределенная_НИР).ToString + " or РассредПрактика=true)", " and РассредПрактика=true") + ") and Дисциплина<>''", "Порядок ASC"), dsSOLBEFEN.ПланыСтрокиRow())
        ' Lets the form process pending messages and repaint between the long steps of the import.
        System.Windows.Forms.Application.DoEvents()

        ' When FlagImportKontactH is False, course-work and semester-work kinds are collected so
        ' that their hour columns are not transferred.
        If Not FlagImportKontactH Then
            Dim vrs() As System.Data.DataRow = RUP.PlanDS.СправочникВидыРабот.Select("КодТипРабот=" + CStr(CInt(TypeWork.Курсовая)) + " or КодТипРабот=" + CStr(CInt(TypeWork.Семестровая)))
            For Each vr As dsSOLBEFEN.СправочникВидыРаботRow In vrs
                listNotImportWork.Add(vr.Код)
            Next
        End If

        For Each pr As dsSOLBEFEN.ПланыСтрокиRow In rp
            'Определение является ли запись строкой в структуре диссертации
            Dim IsPartDiss As Boolean = False

            'Проверка, или строка находится в структуре диссертации
            Dim parRow As dsSOLBEFEN.ПланыСтрокиRow = pr
            ' Walks up at most УровеньВложения-1 ancestors and stops at the first one whose
            ' ВидОбъекта is Диссертация; a level-1 line runs no iterations and is always imported.
            For k As Integer = pr.УровеньВложения - 1 To 1 Step -1
                ' A null parent leaves parRow unchanged, so any remaining iterations recheck the
                ' same row.
                If Not parRow.IsКодРодителяNull Then
                    parRow = RUP.PlanDS.ПланыСтроки.FindByКод(parRow.КодРодителя)
                    'Родитель= Диссертация
                    If parRow.ВидОбъекта = CInt(VidObject.Диссертация) Then
                        IsPartDiss = True
                        Exit For
                    End If
                End If
            Next

            'Если нет, то делаем строку для ОЗ
            If Not IsPartDiss Then
                'В соотв части в активном состоянии в обосновании сохраняем версию, соотв уровень (если там строка есть)
                Dim r2() As System.Data.DataRow = RUP.ModulPlan(pr.УровеньВложения).Select("ID=" + pr.Код.ToString)
                ' ModulPlan is indexed by the line's nesting level; a line with no row there
                ' produces no DTableOZ row and is silently passed over.
                If r2.Length > 0 Then
                    'Перекопирование обновленной строки из составной части плана по ОЗ
                    DTableO.ImportRow(r2(0))
                    ' Descriptive fields are copied by name here, while hour and ZET columns are
                    ' filled further down under RUPNew's interval and session numbering.
                    Dim prOZ As DataRow = DTableOZ.NewRow
                    Dim pr2 As DataRow = r2(0)
                    prOZ("ID") = pr2("ID")
                    prOZ("IDBlock") = pr2("IDBlock")
                    prOZ("IDPart") = pr2("IDPart")
                    prOZ("IDParent") = pr2("IDParent")
                    prOZ("IDProfil") = pr2("IDProfil")
                    prOZ("IsOrphoError") = pr2("IsOrphoError")
                    prOZ("LevelNum") = pr2("LevelNum")
                    prOZ("TypeObject") = pr2("TypeObject")
                    prOZ("VidObject") = pr2("VidObject")
                    prOZ("TypePr") = pr2("TypePr")
                    prOZ("IsDiff") = pr2("IsDiff")
                    'Дополнительная проверка на всякий случай
                    If prOZ("TypeObject") = TypeObject.Практика And Main.GetValueIsDBNull(prOZ("TypePr")) = CNs.Распределенная_НИР And isDiffNIR Then
                        ' IsDiff is forced True only for a Распределенная_НИР practice when
                        ' isDiffNIR is set; otherwise the value copied from pr2 stays.
                        prOZ("IsDiff") = True
                    End If
                    prOZ("IsNotStandartWeek") = pr2("IsNotStandartWeek")
                    prOZ("IsWithoutZET") = pr2("IsWithoutZET")
                    prOZ("IsPhizk") = pr2("IsPhizk")
                    prOZ("IsNotEmpty") = pr2("IsNotEmpty")
                    prOZ("Index") = pr2("Index")
                    prOZ("Name") = pr2("Name")

                    prOZ("ZETExp") = pr2("ZETExp")
                    prOZ("HinZET") = pr2("HinZET")
                    prOZ("ZETFactPj") = pr2("ZETFactPj")
                    prOZ("HoursItogo") = pr2("HoursItogo")
                    prOZ("HPlanItogo") = pr2("HPlanItogo")
                    prOZ("HPlanAud") = pr2("HPlanAud")
                    prOZ("HPlanAudN") = pr2("HPlanAudN")
                    prOZ("HPlanSRS") = pr2("HPlanSRS")
                    prOZ("HPlanEx") = pr2("HPlanEx")
                    prOZ("HPlanInter") = pr2("HPlanInter")
                    prOZ("ZETPereatt") = pr2("ZETPereatt")
                    prOZ("ZETPereattPj") = pr2("ZETPereattPj")
                    prOZ("HoursPereatt") = pr2("HoursPereatt")
                    prOZ("ZETOstIzuch") = pr2("ZETOstIzuch")
                    prOZ("HoursOstIzuch") = pr2("HoursOstIzuch")
                    prOZ("Kaf") = pr2("Kaf")
                    prOZ("Cmpt") = pr2("Cmpt")

                    prOZ("Level") = pr2("Level")
                    prOZ("Subject") = pr2("Subject")
                    prOZ("NotCalcInSumKont") = pr2("NotCalcInSumKont")
                    prOZ("Elective") = pr2("Elective")
                    ' Normalises a null Elective to False, so the column is never left null in
                    ' DTableOZ.
                    If prOZ.IsNull("Elective") Then prOZ("Elective") = False
                    prOZ("NotCalcInNagr") = pr2("NotCalcInNagr")
                    prOZ("HideInTabPract") = pr2("HideInTabPract")
                    'Заполнение полей с контрольными формами
                    For Each cont As CControlType In RUP.Plan.ControlsColl
                        ' Takes only rows with a positive count, no session (Сессия null or 0) and
                        ' not re-attested, ordered by course then semester, so the string lists
                        ' intervals in chronological order.
                        Dim dtCont() As DataRow = RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" + pr2("ID").ToString + " and КодВидаРаботы=" + cont.Code.ToString + " and Количество>0 and IsNull(Сессия,0)=0 and Переаттестовано=false", "Курс ASC, Семестр ASC")
                        'проверка на частный случай (недельные итоговые контролы идут с нач строки)
                        Dim s_Cont As String = ""
                        For Each rr As DataRow In dtCont
                            ' k is the interval number in RUPNew's numbering: with RUPNew.CountI =
                            ' 2, course 2 semester 1 gives k = (2-1)*2+1 = 3.
                            Dim k As Integer = (CType(rr("Курс"), Integer) - 1) * RUPNew.CountI + CType(rr("Семестр"), Integer)
                            Dim cc As Integer = CInt(Main.GetValueIsDBNull(rr("Количество")))
                            ' The interval's text from GetStrImestrNum is appended Количество
                            ' times, so a count of 2 in interval 3 appends that text twice.
                            For m As Integer = 1 To cc
                                s_Cont += Main.GetStrImestrNum(k)
                            Next
                        Next
                        prOZ(cont.ExtShortName) = s_Cont

                        prOZ(cont.ExtShortName + "P") = False
                        ' The re-attestation flag is looked up in RUP.PlanDS, not RUPNew, and any
                        ' matching row with a positive count sets it.
                        If RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" + pr2("ID").ToString + " and КодВидаРаботы=" + cont.Code.ToString + " and Количество>0 and Переаттестовано=true").Length > 0 Then prOZ(cont.ExtShortName + "P") = True
                    Next
                    'Есть итоговые формы трудоемкости 1-го межаттестационного периода или нет 
                    If RUPNew.CountI = 1 Then
                        'Есть итоги
                        For k As Integer = 1 To RUP.CountC
                            For l As Integer = 1 To RUP.CountI
                                ' With one interval per course in RUPNew, the target index k*1 is
                                ' just the course number, so all source intervals of a course are
                                ' summed into it: with RUP.CountI = 2, course 2 adds ZET3 and ZET4
                                ' into ZET2. Both sides pass through Main.GetValueIsDBNull, since
                                ' the new row's cells start empty.
                                prOZ("ZET" + CStr(k * RUPNew.CountI)) = Main.GetValueIsDBNull(prOZ("ZET" + CStr(k * RUPNew.CountI))) + Main.GetValueIsDBNull(pr2("ZET" + CStr((k - 1) * RUP.CountI + l)))
                                prOZ("ЧасовИтого" + CStr(k * RUPNew.CountI)) = Main.GetValueIsDBNull(prOZ("ЧасовИтого" + CStr(k * RUPNew.CountI))) + Main.GetValueIsDBNull(pr2("ЧасовИтого" + CStr((k - 1) * RUP.CountI + l)))
                                ' Column hours are summed per course only when RUPNew has no
                                ' sessions; otherwise the session loop below spreads them into the
                                ' _S columns.
                                If RUPNew.CountS = 0 Then
                                    For Each ccv As CColumn In RUP.ModulPlan.ColumnsVZColl
                                        ' Template-string, TypePr and excluded work-kind columns
                                        ' fall into the empty Then branch and are not transferred.
                                        If ccv.ID = CInt(TableColumn.TemplateString) Or ccv.ID = CInt(TableColumn.TypePr) Or listNotImportWork.Contains(ccv.ID) Then
                                        Else
                                            'Обычные часы
                                            If ccv.ID <> CInt(TableColumn.Консультации) Then
                                                ' Консультации gets no main-hours value, but its
                                                ' Inter, Dist and PrPreparing parts below are still
                                                ' added when the column has them and the matching
                                                ' flag is set.
                                                prOZ(ccv.Name + CStr(k * RUPNew.CountI)) = Main.GetValueIsDBNull(prOZ(ccv.Name + CStr(k * RUPNew.CountI))) + Main.GetValueIsDBNull(pr2(ccv.Name + CStr((k - 1) * RUP.CountI + l)))
                                            End If
                                            ' Inter, Dist and PrPreparing parts each need both the
                                            ' column's Has property and the caller's flag to be
                                            ' transferred.
                                            If ccv.HasInter Then
                                                If isImportInter Then prOZ(ccv.Name + "Inter" + CStr(k * RUPNew.CountI)) = Main.GetValueIsDBNull(prOZ(ccv.Name + "Inter" + CStr(k * RUPNew.CountI))) + Main.GetValueIsDBNull(pr2(ccv.Name + "Inter" + CStr((k - 1) * RUP.CountI + l)))
                                            End If
                                            If ccv.HasDistH Then
                                                If isImportDist Then prOZ(ccv.Name + "Dist" + CStr(k * RUPNew.CountI)) = Main.GetValueIsDBNull(prOZ(ccv.Name + "Dist" + CStr(k * RUPNew.CountI))) + Main.GetValueIsDBNull(pr2(ccv.Name + "Dist" + CStr((k - 1) * RUP.CountI + l)))
                                            End If
                                            If ccv.HasPrPreparing Then
                                                If isImportPrPreparing Then prOZ(ccv.Name + "PrPreparing" + CStr(k * RUPNew.CountI)) = Main.GetValueIsDBNull(prOZ(ccv.Name + "PrPreparing" + CStr(k * RUPNew.CountI))) + Main.GetValueIsDBNull(pr2(ccv.Name + "PrPreparing" + CStr((k - 1) * RUP.CountI + l)))
                                            End If
                                        End If
                                    Next
                                End If
                            Next
                            'Цикл по семестрам
                            For s As Integer = 1 To RUPNew.CountS
                                'Если количество семестров не превышает количество итогов
                                If RUPNew.CountS <= RUP.CountI Then
                                    'Импортируем все аттестации
                                    For Each ccv As CColumn In RUP.ModulPlan.ColumnsVZColl
                                        If ccv.ID = CInt(TableColumn.TemplateString) Or ccv.ID = CInt(TableColumn.TypePr) Or listNotImportWork.Contains(ccv.ID) Then
                                        Else

                                            ' When sessions do not outnumber intervals, each
                                            ' session before the last takes the same-numbered
                                            ' interval and the last session collects all the rest.
                                            ' Example: RUPNew.CountS = 2, RUP.CountI = 3, course 1
                                            ' gives _S1 from interval 1 and _S2 from intervals 2
                                            ' and 3; course 2 fills _S3 and _S4 from intervals 4,
                                            ' then 5 and 6.
                                            If s < RUPNew.CountS Then
                                                If ccv.ID <> CInt(TableColumn.Консультации) Then
                                                    prOZ(ccv.Name + "_S" + CStr((k - 1) * RUPNew.CountS + s)) = Main.GetValueIsDBNull(prOZ(ccv.Name + "_S" + CStr((k - 1) * RUPNew.CountS + s))) + Main.GetValueIsDBNull(pr2(ccv.Name + CStr((k - 1) * RUP.CountI + s)))
                                                End If
                                                If ccv.HasInter Then
                                                    If isImportInter Then prOZ(ccv.Name + "Inter_S" + CStr((k - 1) * RUPNew.CountS + s)) = Main.GetValueIsDBNull(prOZ(ccv.Name + "Inter_S" + CStr((k - 1) * RUPNew.CountS + s))) + Main.GetValueIsDBNull(pr2(ccv.Name + "Inter" + CStr((k - 1) * RUP.CountI + s)))
                                                End If
                                                If ccv.HasDistH Then
                                                    If isImportDist Then prOZ(ccv.Name + "Dist_S" + CStr((k - 1) * RUPNew.CountS + s)) = Main.GetValueIsDBNull(prOZ(ccv.Name + "Dist_S" + CStr((k - 1) * RUPNew.CountS + s))) + Main.GetValueIsDBNull(pr2(ccv.Name + "Dist" + CStr((k - 1) * RUP.CountI + s)))
                                                End If
                                                If ccv.HasPrPreparing Then
                                                    If isImportPrPreparing Then prOZ(ccv.Name + "PrPreparing_S" + CStr((k - 1) * RUPNew.CountS + s)) = Main.GetValueIsDBNull(prOZ(ccv.Name + "PrPreparing_S" + CStr((k - 1) * RUPNew.CountS + s))) + Main.GetValueIsDBNull(pr2(ccv.Name + "PrPreparing" + CStr((k - 1) * RUP.CountI + s)))
                                                End If
                                            Else
                                                ' sInt runs from the last session's number up to
                                                ' RUP.CountI, adding every remaining interval of the
                                                ' course into that one session column.
                                                For sInt As Integer = s To RUP.CountI
                                                    If ccv.ID <> CInt(TableColumn.Консультации) Then
                                                        prOZ(ccv.Name + "_S" + CStr((k - 1) * RUPNew.CountS + s)) = Main.GetValueIsDBNull(prOZ(ccv.Name + "_S" + CStr((k - 1) * RUPNew.CountS + s))) + Main.GetValueIsDBNull(pr2(ccv.Name + CStr((k - 1) * RUP.CountI + sInt)))
                                                    End If
                                                    If ccv.HasInter Then
                                                        If isImportInter Then prOZ(ccv.Name + "Inter_S" + CStr((k - 1) * RUPNew.CountS + s)) = Main.GetValueIsDBNull(prOZ(ccv.Name + "Inter_S" + CStr((k - 1) * RUPNew.CountS + s))) + Main.GetValueIsDBNull(pr2(ccv.Name + "Inter" + CStr((k - 1) * RUP.CountI + sInt)))
                                                    End If
                                                    If ccv.HasDistH Then
                                                        If isImportDist Then prOZ(ccv.Name + "Dist_S" + CStr((k - 1) * RUPNew.CountS + s)) = Main.GetValueIsDBNull(prOZ(ccv.Name + "Dist_S" + CStr((k - 1) * RUPNew.CountS + s))) + Main.GetValueIsDBNull(pr2(ccv.Name + "Dist" + CStr((k - 1) * RUP.CountI + sInt)))
                                                    End If
                                                    If ccv.HasPrPreparing And isImportPrPreparing Then prOZ(ccv.Name + "PrPreparing_S" + CStr((k - 1) * RUPNew.CountS + s)) = Main.GetValueIsDBNull(prOZ(ccv.Name + "PrPreparing_S" + CStr((k - 1) * RUPNew.CountS + s))) + Main.GetValueIsDBNull(pr2(ccv.Name + "PrPreparing" + CStr((k - 1) * RUP.CountI + sInt)))
                                                Next
                                            End If
                                        End If
                                    Next
                                Else
                                    'Количество семестров больше количества итогов
                                    If s - (RUPNew.CountS - RUP.CountI) > 0 Then
                                        'Семестры относятся к итогу
                                        For Each ccv As CColumn In RUP.ModulPlan.ColumnsVZColl
                                            'Условия, при которых не включаем колонку в ИРС
                                            If ccv.ID = CInt(TableColumn.TemplateString) Or ccv.ID = CInt(TableColumn.TypePr) Or listNotImportWork.Contains(ccv.ID) Then
                                            Else
                                                ' When sessions outnumber intervals, the offset
                                                ' CountS - CountI leaves the first sessions empty
                                                ' and session s takes interval s minus offset:
                                                ' CountS = 3, CountI = 2 leaves _S1 empty, fills _S2
                                                ' from interval 1 and _S3 from interval 2. The
                                                ' Вес_дисциплины column is filled from the
                                                ' interval's ЧасовИтого instead of a column of its
                                                ' own name.
                                                If ccv.ID = CInt(TableColumn.Вес_дисциплины) Then
                                                    'Наращиваем вес
                                                    If ccv.ID <> CInt(TableColumn.Консультации) Then
                                                        prOZ(ccv.Name + "_S" + CStr((k - 1) * RUPNew.CountS + s)) = Main.GetValueIsDBNull(prOZ(ccv.Name + "_S" + CStr((k - 1) * RUPNew.CountS + s))) + Main.GetValueIsDBNull(pr2("ЧасовИтого" + CStr((k - 1) * RUP.CountI + (s - (RUPNew.CountS - RUP.CountI)))))
                                                    End If
                                                Else
                                                    'Другие колонки
                                                    If ccv.ID <> CInt(TableColumn.Консультации) Then
                                                        'Основные часы
                                                        prOZ(ccv.Name + "_S" + CStr((k - 1) * RUPNew.CountS + s)) = Main.GetValueIsDBNull(prOZ(ccv.Name + "_S" + CStr((k - 1) * RUPNew.CountS + s))) + Main.GetValueIsDBNull(pr2(ccv.Name + CStr((k - 1) * RUP.CountI + (s - (RUPNew.CountS - RUP.CountI)))))
                                                    End If
                                                    If ccv.HasInter Then
                                                        If isImportInter Then prOZ(ccv.Name + "Inter_S" + CStr((k - 1) * RUPNew.CountS + s)) = Main.GetValueIsDBNull(prOZ(ccv.Name + "Inter_S" + CStr((k - 1) * RUPNew.CountS + s))) + Main.GetValueIsDBNull(pr2(ccv.Name + "Inter" + CStr((k - 1) * RUP.CountI + (s - (RUPNew.CountS - RUP.CountI)))))
                                                    End If
                                                    If ccv.HasDistH Then
                                                        If isImportDist Then prOZ(ccv.Name + "Dist_S" + CStr((k - 1) * RUPNew.CountS + s)) = Main.GetValueIsDBNull(prOZ(ccv.Name + "Dist_S" + CStr((k - 1) * RUPNew.CountS + s))) + Main.GetValueIsDBNull(pr2(ccv.Name + "Dist" + CStr((k - 1) * RUP.CountI + (s - (RUPNew.CountS - RUP.CountI)))))
                                                    End If
                                                    If ccv.HasPrPreparing And isImportPrPreparing Then prOZ(ccv.Name + "PrPreparing_S" + CStr((k - 1) * RUPNew.CountS + s)) = Main.GetValueIsDBNull(prOZ(ccv.Name + "PrPreparing_S" + CStr((k - 1) * RUPNew.CountS + s))) + Main.GetValueIsDBNull(pr2(ccv.Name + "PrPreparing" + CStr((k - 1) * RUP.CountI + (s - (RUPNew.CountS - RUP.CountI)))))
                                                End If

                                            End If
                                        Next
                                    End If
                                End If

                                ' The session's control string is rebuilt from RUPNew's hours for
                                ' course k and session s; null Курс or Сессия values count as 0 in
                                ' the filter.
                                Dim s_Cont As String = ""
                                Dim C1 As Integer = 0

                                For Each c As CControlType In RUPNew.Plan.ControlsColl
                                    ' Sums Количество over every matching row for this control
                                    ' kind; when nothing matches, Compute returns DBNull, which
                                    ' goes through Main.GetValueIsDBNull before the integer
                                    ' conversion.
                                    C1 = CInt(Main.GetValueIsDBNull(RUPNew.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" + pr2("ID").ToString + " and КодВидаРаботы=" + c.Code.ToString + " and IsNull(Курс,0)=" + k.ToString + " and IsNull(Сессия,0)=" + s.ToString)))

                                    ' A total above 1 is written as the number followed by
                                    ' ControlSymbol, a total of 1 as the symbol alone, and 0 adds
                                    ' nothing; the kinds are concatenated in ControlsColl order.
                                    If C1 > 1 Then s_Cont += C1.ToString + c.ControlSymbol
                                    If C1 = 1 Then s_Cont += c.ControlSymbol
                                Next
                                ' Control_S uses the same index (k-1)*CountS+s as the hour _S
                                ' columns, so course 2 session 1 with two sessions per course
                                ' writes Control_S3.
                                prOZ("Control_S" + CStr((k - 1) * RUPNew.CountS + s)) = s_Cont
                            Next

                        Next
                    Else
                        'Нет итогов
                        For k As Integer = 1 To RUP.CountC
                            For l As Integer = 1 To RUP.CountI
                                ' With more than one interval per course in RUPNew, values are
                                ' copied, not summed, from source interval (k-1)*RUP.CountI+l into
                                ' (k-1)*RUPNew.CountI+l; with both counts at 2, course 2 interval
                                ' 1 maps index 3 to index 3.
                                prOZ("ZET" + CStr((k - 1) * RUPNew.CountI + l)) = pr2("ZET" + CStr((k - 1) * RUP.CountI + l))
                                prOZ("ЧасовИтого" + CStr((k - 1) * RUPNew.CountI + l)) = pr2("ЧасовИтого" + CStr((k - 1) * RUP.CountI + l))
                                For Each ccv As CColumn In RUP.ModulPlan.ColumnsVZColl
                                    If ccv.ID = CInt(TableColumn.TemplateString) Or ccv.ID = CInt(TableColumn.TypePr) Or listNotImportWork.Contains(ccv.ID) Then
                                    Else
                                        ' Hour column targets here are indexed with the class's
                                        ' own CountI, while ZET and ЧасовИтого above use
                                        ' RUPNew.CountI.
                                        If ccv.ID <> CInt(TableColumn.Консультации) Then prOZ(ccv.Name + CStr((k - 1) * CountI + l)) = pr2(ccv.Name + CStr((k - 1) * RUP.CountI + l))
                                        If ccv.HasInter Then
                                            If isImportInter Then prOZ(ccv.Name + "Inter" + CStr((k - 1) * CountI + l)) = pr2(ccv.Name + "Inter" + CStr((k - 1) * RUP.CountI + l))
                                        End If
                                        If ccv.HasDistH Then
                                            If isImportDist Then prOZ(ccv.Name + "Dist" + CStr((k - 1) * CountI + l)) = pr2(ccv.Name + "Dist" + CStr((k - 1) * RUP.CountI + l))
                                        End If
                                        If ccv.HasPrPreparing And isImportPrPreparing Then prOZ(ccv.Name + "PrPreparing" + CStr((k - 1) * CountI + l)) = pr2(ccv.Name + "PrPreparing" + CStr((k - 1) * RUP.CountI + l))
                                    End If
                                Next
                            Next
                        Next
                    End If
                    pr2 = Nothing
                    ' The row enters DTableOZ only after every column is filled, so a failure
                    ' part-way through a line adds nothing for it.
                    DTableOZ.Rows.Add(prOZ)
                    countAdded += 1
                End If
                ' Runs once per selected line, including dissertation parts and lines without a
                ' ModulPlan row.
                System.Windows.Forms.Application.DoEvents()
            End If
        Next
        ' DiscRows receives the active OOP code from RUPNew's plan row, converted through
        ' Main.GetValueIsDBNull.
        Dim rowsDisc = DiscRows(CInt(Main.GetValueIsDBNull(RUPNew.MyPlanRow("КодАктивногоООП"))), False, False)

        ' Rows flagged IsWithoutZET or IsPhizk are left out both as cycles here and as disciplines
        ' below, so they never get IsEqualStudy set.
        Dim ObjCh() As System.Data.DataRow = DTableOZ.Select("IsWithoutZET=false and IsPhizk=false and VidObject=" + CInt(VidObject.Цикл).ToString, "Index ASC")
        For Each СтЦикл As System.Data.DataRow In ObjCh
            ' Disciplines are matched to a cycle by having the cycle's ID as IDParent.
            Dim DiscCh() As System.Data.DataRow = DTableOZ.Select("IDParent=" + СтЦикл("ID").ToString + " and IsWithoutZET=false and isPhizk=false and VidObject=" + CInt(VidObject.Дисциплина).ToString, "Index ASC")
            For Each Disc As System.Data.DataRow In DiscCh
                ' IsEqualStudy starts True and is cleared at the first interval where exactly one
                ' of discipline and cycle has ZET above 0. Example: a cycle with ZET in intervals
                ' 1 and 2 and a discipline with ZET only in interval 1 clears the flag at interval
                ' 2. Intervals are scanned over the class's own CountC by CountI.
                Disc("IsEqualStudy") = True
                Dim bb As Boolean = False
                For k As Integer = 1 To CountC
                    For l As Integer = 1 To CountI
                        If (Main.GetValueIsDBNull(Disc("ZET" + CStr((k - 1) * CountI + l))) > 0 And Main.GetValueIsDBNull(СтЦикл("ZET" + CStr((k - 1) * CountI + l))) = 0) _
                   Or (Main.GetValueIsDBNull(Disc("ZET" + CStr((k - 1) * CountI + l))) = 0 And Main.GetValueIsDBNull(СтЦикл("ZET" + CStr((k - 1) * CountI + l))) > 0) Then
                            bb = True
                            Disc("IsEqualStudy") = False
                            Exit For
                        End If
                    Next
                    If bb = True Then Exit For
                Next
            Next
        Next
    End Sub

End Class
