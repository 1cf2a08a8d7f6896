' Appends one discipline row to a FastReport table and fills its cells from the shared PlanDS
' dataset. The cells are the index, the discipline name with its semesters or courses, an optional
' term column, and the studied volume. After those comes either a grade cell or a pair of cells
' for the remaining volume and the work kinds. ПланыНовыеЧасы supplies the data when TypeReduce is
' not 2, ПереаттестацияДетали when it is 2, and the table's Name decides which optional columns
' appear. With iIDK set, extra sub-rows are appended for ИДК or course-project entries, widening
' the index and hours cells through RowSpan. Columns exist only through the order of AddChild
' calls, so cells must be added in the template's column order.
Imports FastReport
Imports FastReport.Table
Imports SOLBEFEN
Imports SOLBEFEN.Global


Partial Public Class CRUP
    ''' <summary>
    ''' Заполняет строку таблицы, содержащую следующие ячейки: № п/п (index), Дисциплина, Объем (ЗЕТ, Часы), Примечание
    ''' </summary>
    ''' <param name="dt">Таблица отчета</param>
    ''' <param name="dis">Строка таблицы Планы, содержащая дисциплину</param>
    ''' <param name="index">"№ п/п" - порядковый номер</param>
    ''' <param name="FK">Типы видов работ</param>
    Public Sub CreateRowTable(ByRef dt As TableObject, ByVal dis As dsSOLBEFEN.ПланыСтрокиRow, ByVal index As Integer, ByVal FK As dsSOLBEFEN.СправочникВидыРаботDataTable, ByVal font As Drawing.Font, Optional ByVal iDosd As Boolean = False, Optional ByVal iIDK As Boolean = False)
        ' Sem is reused as a scratch string: first for the semester list after the name, then for
        ' the term cell, then for joined grades and work-kind names; each use resets it to ""
        ' first.
        Dim Sem As String            'Семестры, курсы на которых ведется дисциплина
        Dim NewH() As dsSOLBEFEN.ПланыНовыеЧасыRow
        If CountS = 0 Then
            ' NewH holds the discipline's work kinds with codes 1 to 49, highest code first; the
            ' term cell and the work-kind cell both read it later, in that order.
            NewH = PlanDS.ПланыНовыеЧасы.Select("КодОбъекта= " & dis.Код & " and КодВидаРаботы<50 and КодВидаРаботы>0", "КодВидаРаботы DESC")
        Else
            ' When CountS is nonzero, only rows with Семестр=1 are taken.
            NewH = PlanDS.ПланыНовыеЧасы.Select("КодОбъекта= " & dis.Код & " and КодВидаРаботы<50 and КодВидаРаботы>0 and Семестр=1", "КодВидаРаботы DESC")
        End If

        Sem = ""

        ' The row is attached to dt before any cell, and each AddChild appends the next column, so
        ' the call order below is the column order.
        Dim dr = New TableRow
        dt.Rows.Add(dr)
        dr.AutoSize = True

        Dim cell_index = New TableCell

        ' Table7 has no index column; cell_index then stays a detached cell that is never shown.
        If dt.Name <> "Table7" Then
            cell_index = New TableCell
            cell_index.Font = font
            dr.AddChild(cell_index)

            cell_index.Text = index
            cell_index.Border.Lines = BorderLines.All
            cell_index.HorzAlign = HorzAlign.Center
            cell_index.VertAlign = VertAlign.Center
        End If

        Dim cell_dis = New TableCell
        dr.AddChild(cell_dis)
        cell_dis.WordWrap = True
        cell_dis.Font = font

        If Not iIDK Then

            ' Only with TypeReduce 2 and not iDosd does the discipline name get a list of its
            ' semesters or courses, taken from rows with work code 50 or 1000.
            If TypeReduce = 2 And Not iDosd Then
                Dim Razd As dsSOLBEFEN.ПереаттестацияДеталиRow() = PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and (КодВидаРабот=50 or КодВидаРабот =1000)", "КодСтроки ASC")
                For Each l As dsSOLBEFEN.ПереаттестацияДеталиRow In Razd
                    ' A Тетрадь row is listed only when another, non-Тетрадь row for the same
                    ' discipline shares its Курс and Семестр; any non-Тетрадь row is always
                    ' listed.
                    If GetValueIsDBNull(l("ТипЗачета")) <> PzType.Тетрадь Or (GetValueIsDBNull(l("ТипЗачета")) = PzType.Тетрадь And (PlanDS.ПереаттестацияДетали.Select("Курс=" & GetValueIsDBNull(l("Курс")) & " and Семестр=" & GetValueIsDBNull(l("Семестр")) & " and КодСтроки=" & dis.Код & " and ТипЗачета<>" & PzType.Тетрадь)).Length > 0) Then
                        If CountS = 0 Then
                            ' Absolute semester is Семестр + CountI*(Курс-1); for example, Семестр
                            ' 1, Курс 3 and CountI 2 give 1 + 2*2 = 5.
                            Sem += IIf(Sem = "", "", ", ") & CStr(l.Семестр + CountI * (l.Курс - 1))
                        Else
                            Sem += IIf(Sem = "", "", ", ") & CStr(l.Курс)
                        End If
                    End If
                Next
            End If
        End If

        ' The suffix reads " семестр" only when CountS is 0 and CountI is above 1, otherwise "
        ' курс"; for example, a list "1, 2" yields "<name>, 1, 2 семестр", and an empty list
        ' leaves the bare name.
        cell_dis.Text = dis.Дисциплина & IIf(Sem.Length > 0, ", " & Sem & IIf(CountS = 0 AndAlso CountI > 1, " семестр", " курс"), "")

        cell_dis.VertAlign = VertAlign.Center
        cell_dis.Border.Lines = BorderLines.All


        Dim cell_term As TableCell
        ' The term column exists only for iDosd rows in Table6 or Table26, so those templates
        ' carry one more column than the others.
        If iDosd And (dt.Name = "Table6" Or dt.Name = "Table26") Then
            cell_term = New TableCell
            dr.AddChild(cell_term)
            cell_term.WordWrap = True
            cell_term.Font = font
            cell_term.Border.Lines = BorderLines.All

            Sem = ""

            If TypeReduce <> 2 Then
                For Each row As dsSOLBEFEN.ПланыНовыеЧасыRow In NewH
                    If CountS = 0 Then
                        ' Uses the same semester formula as the name suffix, one entry per NewH
                        ' row, so a semester repeats if several work kinds share it.
                        Sem += IIf(Sem = "", "", ", ") & CStr(row.Семестр + CountI * (row.Курс - 1))
                    Else
                        Sem += IIf(Sem = "", "", ", ") & CStr(CInt(row.Курс))
                    End If
                Next
            Else
                Dim Razd As dsSOLBEFEN.ПереаттестацияДеталиRow() = PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and (КодВидаРабот>0 and КодВидаРабот <50) and ТипЗачета=" & PzType.Тетрадь, "КодСтроки ASC")
                For Each l As dsSOLBEFEN.ПереаттестацияДеталиRow In Razd
                    If CountS = 0 Then
                        ' Both sides are padded with ", " so that semester 1 does not match inside
                        ' 11; for example, ", 1, 11, " contains ", 1, " only as a whole entry.
                        If InStr(", " & Sem & ", ", ", " & CStr(l.Семестр + CountI * (l.Курс - 1)) & ", ") = 0 Then
                            Sem += IIf(Sem = "", "", ", ") & CStr(l.Семестр + CountI * (l.Курс - 1))
                        End If
                    Else
                        ' The course number is added only when its text does not already occur
                        ' anywhere in Sem.
                        If InStr(Sem, CStr(l.Курс)) = 0 Then
                            Sem += IIf(Sem = "", "", ", ") & CStr(l.Курс)
                        End If
                    End If
                Next
            End If
            cell_term.HorzAlign = HorzAlign.Center
            cell_term.VertAlign = VertAlign.Center
            cell_term.Text = Sem
        End If

        Dim cell_hours As TableCell = New TableCell
        dr.AddChild(cell_hours)
        cell_hours.Font = font

        ' The hours text has three formats: hours only when EduSPO is set, "з.е./час." when
        ' GetIndividualNumber returns "6433", and "(зет/час)" otherwise.
        If EduSPO Then
            If TypeReduce = 2 Then
                ' Prefers the summed КоличествоИзучено of code 1000 rows; if that sum is 0, it
                ' multiplies the code 50 sum by the row's ЧасовВЗЕТ, so 3 with 36 gives "108час.".
                cell_hours.Text =
                    If(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот=1000")) <> 0,
                        PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот=1000"),
                        (GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот=50")) * GetValueIsDBNull(dis("ЧасовВЗЕТ")))
                       ) & "час."

            Else
                cell_hours.Text =
                    GetValueIsDBNull(dis("ЧасовИзучено")) & "час."
            End If
        ElseIf GetIndividualNumber() = "6433" Then
            If TypeReduce = 2 Then
                cell_hours.Text =
                    GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот=50")) & "з.е./" &
                    If(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот=1000")) <> 0,
                    PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот=1000"),
                    (GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот=50")) * GetValueIsDBNull(dis("ЧасовВЗЕТ")))
                   ) & "час."
            Else
                cell_hours.Text =
                    GetValueIsDBNull(dis("ЗЕТизучено")) & "з.е./" &
                    GetValueIsDBNull(dis("ЧасовИзучено")) & "час."
            End If
        Else
            If TypeReduce = 2 Then
                cell_hours.Text =
                    "(" & GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот=50")) & "зет/" &
                    If(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот=1000")) <> 0,
                    PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот=1000"),
                    (GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот=50")) * GetValueIsDBNull(dis("ЧасовВЗЕТ")))
                   ) & "час)"
            Else
                cell_hours.Text =
                    "(" & GetValueIsDBNull(dis("ЗЕТизучено")) & "зет/" &
                    GetValueIsDBNull(dis("ЧасовИзучено")) & "час)"
            End If
        End If

        cell_hours.Border.Lines = BorderLines.All
        cell_hours.HorzAlign = HorzAlign.Center
        cell_hours.VertAlign = VertAlign.Center

        'Ячейка с оценками по перезачтенной дисциплине
        If Not (TypeReduce = 2) And Not (dis.ТипПерезачета = PzType.Тетрадь) Or TypeReduce = 2 And Not iDosd Then
            Dim cell_estimate = New TableCell
            cell_estimate.Font = font
            dr.AddChild(cell_estimate)
            cell_estimate.Border.Lines = BorderLines.All
            If TypeReduce <> 2 Then
                ' Without TypeReduce 2 the grade comes from the discipline row's own Оценка; with
                ' TypeReduce 2 it is collected from the detail rows below.
                Select Case dis.Оценка
                    Case Ocenka.Отлично
                        cell_estimate.Text = "Отлично"
                    Case Ocenka.Хорошо
                        cell_estimate.Text = "Хорошо"
                    Case Ocenka.Удовлетворительно
                        cell_estimate.Text = "Удовлетворительно"
                    Case Ocenka.Зачет
                        ' The word "Зачтено" replaces "Зачет" whenever GetIndividualNumber returns
                        ' "6433"; the same choice repeats at every grade below.
                        cell_estimate.Text = If(GetIndividualNumber() = "6433", "Зачтено", "Зачет")
                    Case Ocenka.Нет
                        cell_estimate.Text = ""
                End Select
            Else
                ' With iIDK, ИДК and course-project rows are left out here because the loop
                ' further down gives each of them its own sub-row and grade.
                Dim PrIDK As String = If(iIDK, " and КодВидаРабот<>" & VTypeWork.ВыполнениеИДК & " and КодВидаРабот<>" & VTypeWork.КурсПроект & " ", "")

                ' Table1, Table4, Table24 and Table27 show exam and differentiated-credit grades;
                ' Table2, Table5 and Table25 show coursework grades; in any other table the grade
                ' cell stays empty.
                If dt.Name = "Table1" Or dt.Name = "Table4" Or dt.Name = "Table24" Or dt.Name = "Table27" Then
                    Sem = ""
                    Dim Razd As dsSOLBEFEN.ПереаттестацияДеталиRow() =
                        PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and КодВидаРабот<50 and КодВидаРабот>0 and (ТипЗачета=" & PzType.Экзамен & " or ТипЗачета=" & PzType.Дифф_зачет & ") " & PrIDK, "КодСтроки ASC")
                    For Each l As dsSOLBEFEN.ПереаттестацияДеталиRow In Razd
                        Select Case GetValueIsDBNull(l("Оценка"))
                            Case SOLBEFEN.Global.Ocenka.Отлично
                                ' Several grades are joined with line breaks, one per matching
                                ' detail row, in КодСтроки order.
                                Sem += IIf(Sem = "", "", vbCrLf) & "Отлично"
                            Case SOLBEFEN.Global.Ocenka.Хорошо
                                Sem += IIf(Sem = "", "", vbCrLf) & "Хорошо"
                            Case SOLBEFEN.Global.Ocenka.Удовлетворительно
                                Sem += IIf(Sem = "", "", vbCrLf) & "Удовлетворительно"
                            Case SOLBEFEN.Global.Ocenka.Зачет
                                Sem += IIf(Sem = "", "", vbCrLf) & IIf(GetIndividualNumber() = "6433", "Зачтено", "Зачет")
                            Case SOLBEFEN.Global.Ocenka.Нет
                                cell_estimate.Text = ""
                        End Select
                    Next
                    ' Sem is written after the loop, so it replaces whatever the Нет case set
                    ' inside it.
                    cell_estimate.Text = Sem
                ElseIf dt.Name = "Table2" Or dt.Name = "Table5" Or dt.Name = "Table25" Then
                    Sem = ""
                    Dim Razd As dsSOLBEFEN.ПереаттестацияДеталиRow() =
                        PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and КодВидаРабот<50 and КодВидаРабот>0 and (ТипЗачета=" & PzType.Курсовик & " or ТипЗачета=" & PzType.КР & ") " & PrIDK, "КодСтроки ASC")
                    For Each l As dsSOLBEFEN.ПереаттестацияДеталиRow In Razd
                        Select Case GetValueIsDBNull(l("Оценка"))
                            Case SOLBEFEN.Global.Ocenka.Отлично
                                Sem += IIf(Sem = "", "", vbCrLf) & "Отлично"
                            Case SOLBEFEN.Global.Ocenka.Хорошо
                                Sem += IIf(Sem = "", "", vbCrLf) & "Хорошо"
                            Case SOLBEFEN.Global.Ocenka.Удовлетворительно
                                Sem += IIf(Sem = "", "", vbCrLf) & "Удовлетворительно"
                            Case SOLBEFEN.Global.Ocenka.Зачет
                                Sem += IIf(Sem = "", "", vbCrLf) & IIf(GetIndividualNumber() = "6433", "Зачтено", "Зачет")
                            Case SOLBEFEN.Global.Ocenka.Нет
                                cell_estimate.Text = ""
                        End Select
                    Next
                    cell_estimate.Text = Sem
                End If
            End If

            cell_estimate.HorzAlign = HorzAlign.Center
            cell_estimate.VertAlign = VertAlign.Center

            'Если есть ИДК или курс. проект
            If iIDK And PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and (КодВидаРабот=" & VTypeWork.ВыполнениеИДК & " or КодВидаРабот=" & VTypeWork.КурсПроект & ") and ТипЗачета<>" & PzType.Тетрадь, "КодСтроки ASC").Length > 0 Then
                For Each l As dsSOLBEFEN.ПереаттестацияДеталиRow In PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and (КодВидаРабот=" & VTypeWork.ВыполнениеИДК & " or КодВидаРабот=" & VTypeWork.КурсПроект & ") and ТипЗачета<>" & PzType.Тетрадь, "КодСтроки ASC")
                    dr = New TableRow
                    dt.Rows.Add(dr)
                    dr.AutoSize = True

                    ' NullCell is called in the index position and again in the hours position,
                    ' matching the spans of cell_index and cell_hours that grow by one per
                    ' sub-row.
                    NullCell(dr, font)

                    cell_index.RowSpan += 1
                    Dim cell_idk = New TableCell
                    dr.AddChild(cell_idk)
                    cell_idk.WordWrap = True
                    Dim fs = New System.Drawing.Font("Times New Roman", 10, System.Drawing.FontStyle.Italic)
                    cell_idk.Font = fs
                    cell_idk.Border.Lines = BorderLines.All
                    cell_idk.Border.Lines = BorderLines.All
                    cell_idk.HorzAlign = HorzAlign.Left
                    cell_idk.VertAlign = VertAlign.Center
                    ' The label reads "курсовая работа" when КодВидаРабот is 5 and "курсовой
                    ' проект" for any other code.
                    cell_idk.Text = If(GetValueIsDBNull(l("КодВидаРабот")) = 5, "в том числе курсовая работа", "в том числе курсовой проект")

                    NullCell(dr, font)

                    cell_hours.RowSpan += 1
                    Dim cell_estimateIDK = New TableCell
                    dr.AddChild(cell_estimateIDK)
                    cell_estimateIDK.WordWrap = True
                    cell_estimateIDK.Font = font
                    cell_estimateIDK.Border.Lines = BorderLines.All
                    cell_estimateIDK.Border.Lines = BorderLines.All
                    cell_estimateIDK.HorzAlign = HorzAlign.Center
                    cell_estimateIDK.VertAlign = VertAlign.Center

                    Dim ltmp = GetValueIsDBNull(l("Оценка"))
                    If ltmp = SOLBEFEN.Global.Ocenka.Отлично Then
                        cell_estimateIDK.Text = "Отлично"
                    ElseIf ltmp = SOLBEFEN.Global.Ocenka.Хорошо Then
                        cell_estimateIDK.Text = "Хорошо"
                    ElseIf ltmp = SOLBEFEN.Global.Ocenka.Удовлетворительно Then
                        cell_estimateIDK.Text = "Удовлетворительно"
                    ElseIf ltmp = SOLBEFEN.Global.Ocenka.Зачет Then
                        cell_estimateIDK.Text = If(GetIndividualNumber() = "6433", "Зачтено", "Зачет")
                    ElseIf ltmp = SOLBEFEN.Global.Ocenka.Нет Then
                        cell_estimateIDK.Text = ""
                    End If


                Next
            End If
        End If

        Sem = ""

        ' The must cells are built only for rows the grade branch skipped; at this point dr is
        ' always the row from the start of the method.
        If Not (TypeReduce = 2) And (dis.ТипПерезачета = PzType.Тетрадь) Or TypeReduce = 2 And iDosd Then
            Dim cell_must As TableCell = New TableCell
            cell_must.Font = font
            dr.AddChild(cell_must)
            If EduSPO Then
                ' The subtraction runs before the & concatenation; for example, ЧасовПоПлану 144
                ' and ЧасовИзучено 108 give "36час.".
                cell_must.Text = GetValueIsDBNull(dis("ЧасовПоПлану")) - GetValueIsDBNull(dis("ЧасовИзучено")) & "час."
            Else
                If GetIndividualNumber() = "6433" Then
                    cell_must.Text = GetValueIsDBNull(dis("ЗЕТфакт")) - GetValueIsDBNull(dis("ЗЕТизучено")) & "з.е./" &
                        GetValueIsDBNull(dis("ЧасовПоПлану")) - GetValueIsDBNull(dis("ЧасовИзучено")) & "час."
                Else
                    cell_must.Text =
                        "(" & GetValueIsDBNull(dis("ЗЕТфакт")) - GetValueIsDBNull(dis("ЗЕТизучено")) & "зет/" &
                        GetValueIsDBNull(dis("ЧасовПоПлану")) - GetValueIsDBNull(dis("ЧасовИзучено")) & "час)"
                End If

            End If

            cell_must.Border.Lines = BorderLines.All
            cell_must.HorzAlign = HorzAlign.Center
            cell_must.VertAlign = VertAlign.Center

            ' A second must cell follows, listing the names of the work kinds still due, one per
            ' line.
            cell_must = New TableCell
            cell_must.Font = font
            dr.AddChild(cell_must)
            Sem = ""

            If TypeReduce <> 2 Then
                For Each row As dsSOLBEFEN.ПланыНовыеЧасыRow In NewH
                    ' Each NewH code is looked up in FK, so the names follow NewH's descending
                    ' code order.
                    Sem = Sem + If(Sem = "", "", vbCrLf) + GetStrValueIsDBNull(FK.FindByКод(GetStrValueIsDBNull(row.КодВидаРаботы)).Название)
                Next
            Else
                ' With TypeReduce 2 the work kinds come from the Тетрадь detail rows with codes 1
                ' to 49.
                Dim Razd As dsSOLBEFEN.ПереаттестацияДеталиRow() = PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and КодВидаРабот<50 and КодВидаРабот>0 and ТипЗачета=" & PzType.Тетрадь, "КодСтроки ASC")
                For Each l As dsSOLBEFEN.ПереаттестацияДеталиRow In Razd
                    Sem = Sem + If(Sem = "", "", vbCrLf) + GetStrValueIsDBNull(FK.FindByКод(GetStrValueIsDBNull(l("КодВидаРабот")))("Название"))
                Next
            End If
            cell_must.Text = Sem
            cell_must.Border.Lines = BorderLines.All
            cell_must.HorzAlign = HorzAlign.Center
            cell_must.VertAlign = VertAlign.Center
        End If

        ' iDosd rows in Table7 end with one extra empty bordered cell, added to whichever row dr
        ' points to at this point.
        If iDosd And dt.Name = "Table7" Then
            Dim cell_must As TableCell = New TableCell
            dr.AddChild(cell_must)
            cell_must.Font = font
            cell_must.Text = ""
            cell_must.Border.Lines = BorderLines.All
            cell_must.HorzAlign = HorzAlign.Center
            cell_must.VertAlign = VertAlign.Center
        End If
    End Sub

End Class
