' Builds FastReport table rows for the recertification details of one plan line, one block of rows
' per semester. The method collects the semesters that have details in
' PlanDS.ПереаттестацияДетали, then appends to dt a row per semester with code, name, semester,
' hours/credits, work kind and control cells. Further items in the same semester get extra rows
' whose leading placeholders lengthen the row spans of cells created earlier. The cell variables
' live across loop iterations for that reason. bDosd switches between items with ТипЗачета 3 and
' all other items, which changes the hours figure and the control text.
Imports SOLBEFEN
Imports SOLBEFEN.[Global]
Imports FastReport
Imports FastReport.Table
Imports System.Drawing.Printing
Imports FastReport.Utils
Imports System.Collections.Generic


Partial Public Class CRUP

    ''' <summary>
    ''' dt receives the rows and index is written into the code cell. The flags decide whether a row
    ''' gets real cells or placeholders, and the cell variables keep pointing at the last created
    ''' cells so that later rows can raise their RowSpan.
    ''' </summary>
    Public Sub CreateRowTableSPSUTandD(ByRef dt As TableObject, ByVal dis As dsSOLBEFEN.ПланыСтрокиRow, ByRef index As Integer, ByVal font As Font, ByVal bDosd As Boolean)
        Dim dis_vid_name As String = ""
        Dim tcKod As New TableCell
        Dim tcDis As New TableCell
        Dim tcKurs As New TableCell
        Dim tcZet As New TableCell
        Dim tcVid As New TableCell
        Dim tcKontrol As New TableCell
        ' firstDet is reset for each semester and set once an item has filled that semester's
        ' first row. Later shown items then go to ttr instead of trow.
        Dim firstDet As Boolean = False
        ' isExam becomes True only after a semester has gone through the per-item branch. From
        ' then on, later semesters put placeholders under the existing code and name cells instead
        ' of repeating them.
        Dim isExam As Boolean = False
        ' kIsNull is recomputed per semester. It is True when the semester has no item of
        ' ТипЗачета 1 or 4 with a work code below 50.
        Dim kIsNull As Boolean = False
        Dim trow As New TableRow
        Dim ttr As New TableRow

        ' Work-kind names are looked up in this table. With bDosd in offline mode the table comes
        ' from a separately created ClsWorkSpace instead of PlanDS.
        Dim dtvr As dsSOLBEFEN.СправочникВидыРаботDataTable = PlanDS.СправочникВидыРабот
        If bDosd And OfflineDB Then
            dtvr = (New ClsWorkSpace(True).plds).СправочникВидыРабот
        End If

        ' bDosd selects only items with ТипЗачета 3, otherwise every other type. The sort by
        ' course then semester fixes the order in which semesters are emitted.
        Dim dirD() As dsSOLBEFEN.ПереаттестацияДеталиRow = PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and ТипЗачета " & If(bDosd, "=", "<>") & " 3", "Курс ASC, Семестр ASC")
        ' The list holds distinct combined semester numbers in first-seen order. The number is
        ' (Курс - 1) * CountI + Семестр, so with CountI = 2, course 3, semester 1 gives 5.
        Dim cur_sem As New List(Of Integer)
        For Each dr As dsSOLBEFEN.ПереаттестацияДеталиRow In dirD
            If Not cur_sem.Contains((GetValueIsDBNull(dr("Курс")) - 1) * CountI + GetValueIsDBNull(dr("Семестр"))) Then _
                cur_sem.Add((GetValueIsDBNull(dr("Курс")) - 1) * CountI + GetValueIsDBNull(dr("Семестр")))
        Next

        Dim Kurs As Integer = 0
        Dim Semestr As Integer = 0

        ' Each pass produces one block of rows for a single semester, in sorted order.
        For Each asemester As Integer In cur_sem
            dis_vid_name = ""

            ' When CountS is above zero, the combined number is used directly as the course, with
            ' semester fixed at 1.
            If CountS > 0 Then
                Kurs = asemester
                Semestr = 1
            Else
                ' Inverts the combination. With CountI = 2 and asemester = 6, Int(5 / 2 + 1) = 3
                ' gives course 3, and 6 - 2 * 2 = 2 gives semester 2.
                Kurs = Int((asemester - 1) / CountI + 1)
                Semestr = asemester - (Kurs - 1) * CountI
            End If

            firstDet = False

            ' The count of matching items decides kIsNull. It is later read when a type 2 or 5
            ' item lands in an extra row.
            If GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and (ТипЗачета = 1 or ТипЗачета = 4) and КодВидаРабот<50 and Курс=" & Kurs & " and Семестр=" & Semestr).Length) > 0 Then
                kIsNull = False
            Else
                kIsNull = True
            End If


            ' The semester's first row is added to dt before any cells, and AutoSize lets its
            ' height follow wrapped text.
            trow = New TableRow
            dt.Rows.Add(trow)
            trow.AutoSize = True

            ' Only the first block carries the real code cell, showing index. Later blocks add a
            ' placeholder and stretch that cell's RowSpan.
            If Not isExam Then
                tcKod = New TableCell
                trow.AddChild(tcKod)

                tcKod.Text = index
                CellOption(tcKod, font)

            Else
                ' tcKod still references the code cell from an earlier semester, so raising its
                ' RowSpan covers the new row.
                NullCell(trow, font)
                tcKod.RowSpan += 1
            End If

            If Not isExam Then
                tcDis = New TableCell
                trow.AddChild(tcDis)

                tcDis.WordWrap = True
                tcDis.Font = font
                tcDis.Text = dis.Дисциплина
                tcDis.VertAlign = VertAlign.Center
                tcDis.Border.Lines = BorderLines.All
            Else
                NullCell(trow, font)
                tcDis.RowSpan += 1
            End If

            ' The semester cell is created anew in every block and later spanned over the block's
            ' extra rows.
            tcKurs = New TableCell
            trow.AddChild(tcKurs)

            ' Without CountS the cell shows the combined semester number. Otherwise it shows the
            ' course.
            If CountS = 0 Then
                tcKurs.Text = (Kurs - 1) * CountI + Semestr
            Else
                tcKurs.Text = Kurs
            End If
            CellOption(tcKurs, font)

            tcZet = New TableCell
            trow.AddChild(tcZet)

            ' The hours cell shows КоличествоБыло for ordinary items. For bDosd it shows
            ' КоличествоБыло minus КоличествоИзучено.
            If Not bDosd Then
                If dis("ПризнакФизкультуры") Or dis("СчитатьБезЗЕТ") Then
                    ' Lines marked as physical training or counted without credits sum hours under
                    ' work code 1000 and always report 0 credits.
                    tcZet.Text = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоБыло)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 1000 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "час / 0 з.е."
                Else
                    tcZet.Text = GetValueIsDBNull(dis("ЧасовВЗЕТ")) * GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоБыло)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "час / " & GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоБыло)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "з.е."
                End If
            Else
                If dis("ПризнакФизкультуры") Or dis("СчитатьБезЗЕТ") Then
                    ' Subtraction binds tighter than concatenation. With ЧасовВЗЕТ = 36, Было = 4
                    ' and Изучено = 1, the branch below renders "108час / 3 з.е.".
                    tcZet.Text = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоБыло)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 1000 and Курс=" & Kurs & " and Семестр=" & Semestr)) - GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 1000 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "час / 0 з.е."
                Else
                    tcZet.Text = GetValueIsDBNull(dis("ЧасовВЗЕТ")) * GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоБыло)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) - GetValueIsDBNull(dis("ЧасовВЗЕТ")) * GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "час / " & GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоБыло)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) - GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) & " з.е."
                End If
            End If


            CellOption(tcZet, font)

            ' This one-row layout applies only outside bDosd. It needs every item with a work code
            ' below 50 (other than 6) to be of ТипЗачета 3, which also holds when there are none.
            ' It also needs at least one code 50 or 1000 item of another type.
            If Not bDosd And PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and КодВидаРабот<50 and КодВидаРабот<>6 and Курс=" & Kurs & " and Семестр=" & Semestr).Length = PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and ТипЗачета=3 and КодВидаРабот<50 and КодВидаРабот<>6 and Курс=" & Kurs & " and Семестр=" & Semestr).Length And PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and (КодВидаРабот=50 or КодВидаРабот=1000) and ТипЗачета<>3 and Курс=" & Kurs & " and Семестр=" & Semestr).Length > 0 Then
                tcVid = New TableCell
                trow.AddChild(tcVid)

                CellOption(tcVid, font)
                ' Work-kind names come from ПланыНовыеЧасы for the same line and semester and are
                ' joined with ", " into one cell.
                For Each drnc As dsSOLBEFEN.ПланыНовыеЧасыRow In PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & dis.Код & " and КодВидаРаботы<50 and КодВидаРаботы<>6 and Курс=" & Kurs & " and Семестр=" & Semestr)
                    dis_vid_name = dis_vid_name & If(dis_vid_name = "", "", ", ") & GetStrValueIsDBNull(dtvr.FindByКод(GetValueIsDBNull(drnc("КодВидаРаботы")))("Название"))
                Next
                tcVid.Text = dis_vid_name

                tcKontrol = New TableCell
                trow.AddChild(tcKontrol)

                CellOption(tcKontrol, font)
                ' The control cell here shows studied hours and credits rather than a grade.
                If dis("ПризнакФизкультуры") Or dis("СчитатьБезЗЕТ") Then
                    tcKontrol.Text = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 1000 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "час / 0 з.е."
                Else
                    tcKontrol.Text = GetValueIsDBNull(dis("ЧасовВЗЕТ")) * GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "час / " & GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "з.е."
                End If

            Else

                ' Items with a work code below 50 other than 6 become the work-kind and control
                ' cells. Items of types the current mode does not show are skipped without adding
                ' cells.
                Dim iDets() As dsSOLBEFEN.ПереаттестацияДеталиRow = PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and КодВидаРабот<50 and КодВидаРабот<>6 and Курс=" & Kurs & " and Семестр=" & Semestr)

                For Each det As dsSOLBEFEN.ПереаттестацияДеталиRow In iDets

                    ' The first shown item fills trow. Each later shown item gets its own row, with four
                    ' placeholders that extend the code, name, semester and hours cells.
                    If firstDet And If(bDosd, GetValueIsDBNull(det("ТипЗачета")) = 3, GetValueIsDBNull(det("ТипЗачета")) = 1 Or GetValueIsDBNull(det("ТипЗачета")) = 2 Or GetValueIsDBNull(det("ТипЗачета")) = 4 Or GetValueIsDBNull(det("ТипЗачета")) = 5) Then
                        ttr = New TableRow
                        dt.Rows.Add(ttr)
                        ttr.AutoSize = True
                        NullCell(ttr, font)
                        tcKod.RowSpan += 1
                        NullCell(ttr, font)
                        tcDis.RowSpan += 1
                        NullCell(ttr, font)
                        tcKurs.RowSpan += 1
                        NullCell(ttr, font)
                        tcZet.RowSpan += 1
                    End If

                    ' Outside bDosd, types 1 and 4 produce a grade. Types 2 and 5 produce only the
                    ' work kind, plus studied hours in the first row.
                    If Not bDosd Then
                        ' Each item creates its own control cell, in trow for the first item and
                        ' in ttr afterwards.
                        If GetValueIsDBNull(det("ТипЗачета")) = 1 Or GetValueIsDBNull(det("ТипЗачета")) = 4 Then
                            tcVid = New TableCell
                            If Not firstDet Then
                                trow.AddChild(tcVid)
                            Else
                                ttr.AddChild(tcVid)
                            End If
                            CellOption(tcVid, font)
                            tcVid.Text = GetStrValueIsDBNull(dtvr.FindByКод(GetValueIsDBNull(det("КодВидаРабот")))("Название"))


                            tcKontrol = New TableCell
                            CellOption(tcKontrol, font)
                            If Not firstDet Then
                                trow.AddChild(tcKontrol)
                            Else
                                ttr.AddChild(tcKontrol)
                            End If
                            Dim OtText As String = ""
                            ' Grade values outside the listed cases leave OtText empty.
                            Select Case GetValueIsDBNull(det("Оценка"))
                                Case Ocenka._5
                                    OtText = ("Отлично")
                                Case Ocenka._4
                                    OtText = ("Хорошо")
                                Case Ocenka._3
                                    OtText = ("Удовлетворительно")
                                Case Ocenka.Зачет
                                    OtText = ("Зачет")
                                Case Ocenka._Undefined
                                    OtText = ("")
                            End Select
                            Dim s5 As String = ""
                            If dis("ПризнакФизкультуры") Or dis("СчитатьБезЗЕТ") Then
                                s5 = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 1000 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "час / 0 з.е."
                            Else
                                s5 = GetValueIsDBNull(dis("ЧасовВЗЕТ")) * GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "час / " & GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "з.е."
                            End If
                            ' The studied hours are appended on a new line under the grade unless
                            ' asZaochF is set.
                            tcKontrol.Text = OtText & If(Not asZaochF, vbLf & s5, "")


                            firstDet = True

                        ElseIf GetValueIsDBNull(det("ТипЗачета")) = 2 Or GetValueIsDBNull(det("ТипЗачета")) = 5 Then

                            tcVid = New TableCell
                            If Not firstDet Then
                                trow.AddChild(tcVid)
                            Else
                                ttr.AddChild(tcVid)
                            End If

                            CellOption(tcVid, font)
                            tcVid.Text = GetStrValueIsDBNull(dtvr.FindByКод(GetValueIsDBNull(det("КодВидаРабот")))("Название"))

                            ' Only the first shown item creates a control cell with studied hours.
                            If Not firstDet Then

                                tcKontrol = New TableCell
                                trow.AddChild(tcKontrol)

                                CellOption(tcKontrol, font)
                                If dis("ПризнакФизкультуры") Or dis("СчитатьБезЗЕТ") Then
                                    tcKontrol.Text = GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 1000 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "час / 0 з.е."
                                Else
                                    tcKontrol.Text = GetValueIsDBNull(dis("ЧасовВЗЕТ")) * GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "час / " & GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "з.е."
                                End If

                            ElseIf kIsNull And firstDet Then
                                ' Reached for later type 2 or 5 items in a semester without type 1
                                ' or 4 items. The placeholder extends the control cell created
                                ' earlier. If the semester does have such items, the row gets no
                                ' control cell here.
                                NullCell(ttr, font)
                                tcKontrol.RowSpan += 1
                            End If


                            firstDet = True

                        End If
                    Else
                        ' In bDosd mode only ТипЗачета 3 items are rendered, each with its own
                        ' work-kind and control cell.
                        If bDosd And GetValueIsDBNull(det("ТипЗачета")) = 3 Then
                            tcVid = New TableCell
                            If Not firstDet Then
                                trow.AddChild(tcVid)
                            Else
                                ttr.AddChild(tcVid)
                            End If

                            CellOption(tcVid, font)
                            tcVid.Text = GetStrValueIsDBNull(dtvr.FindByКод(GetValueIsDBNull(det("КодВидаРабот")))("Название"))

                            tcKontrol = New TableCell
                            CellOption(tcKontrol, font)
                            If Not firstDet Then
                                trow.AddChild(tcKontrol)
                            Else
                                ttr.AddChild(tcKontrol)
                            End If
                            ' The bracketed text is a FastReport expression, evaluated when the
                            ' report is prepared rather than here.
                            tcKontrol.Text = "[FormatDateTime(dtDateDosd.Value)]"

                            firstDet = True
                        End If
                    End If

                Next
                ' Set after the per-item branch so that following semesters reuse the code and
                ' name cells created in this first block.
                isExam = True
            End If

        Next
    End Sub
End Class
