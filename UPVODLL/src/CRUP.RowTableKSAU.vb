' Builds the rows of a FastReport table for one plan line from its re-certification detail
' records, giving one row group per distinct semester found for that line. CreateRowTableKSAU
' reads PlanDS.ПереаттестацияДетали, gathers the semester numbers present and, for each, writes
' number, semester, discipline, a credits/hours cell and a grade cell. When one semester has
' several matching records, it adds extra rows and grows the RowSpan of the earlier cells so they
' cover them. CellOption gives cells a shared look, and index is passed by reference so numbering
' carries on across calls.
Imports FastReport.Table
Imports System.Drawing
Imports System.Windows.Forms
Imports SOLBEFEN

Partial Public Class CRUP

    ''' <summary>
    ''' Gives a cell the font, word wrap, borders on all sides and centring on both axes. Callers
    ''' apply it after setting text; the discipline cell is set up by hand instead, so it keeps its
    ''' default horizontal alignment.
    ''' </summary>
    Private Sub CellOption(ByRef vCell As TableCell, font As Font)
        vCell.Font = font
        vCell.WordWrap = True
        vCell.Border.Lines = FastReport.BorderLines.All
        vCell.HorzAlign = FastReport.HorzAlign.Center
        vCell.VertAlign = FastReport.VertAlign.Center
    End Sub


    ''' <summary>
    ''' iDosd picks between two modes: records with ТипЗачета other than 3 (grades shown) or records
    ''' with ТипЗачета = 3 (work type names shown). dt gains rows in place, and index rises by one
    ''' per semester group.
    ''' </summary>
    Public Sub CreateRowTableKSAU(ByRef dt As TableObject, ByVal dis As dsSOLBEFEN.ПланыСтрокиRow, ByRef index As Integer, ByVal font As Font, Optional ByVal iDosd As Boolean = False)
        Dim qwe As String = ""
        Dim c1, c2, c3, c4, c5 As TableCell
        Dim uu As Boolean = False
        Dim SpVidR = PlanDS.СправочникВидыРабот
        ' Only in the iDosd mode with OfflineDB set is the work type directory taken from a
        ' freshly created clsWorkSpace; otherwise the one in PlanDS is used.
        If iDosd And OfflineDB Then
            SpVidR = New SOLBEFEN.clsWorkSpace(True, 0, 0, "", "", "", True, Nothing).plds.СправочникВидыРабот
        End If
        Dim row As New TableRow
        Dim row1 As New TableRow
        ' This filter only decides which semesters get a row group; the cell values below run
        ' their own queries on the same table.
        If iDosd = False Then
            qwe = "КодСтроки=" & dis.Код & " and ТипЗачета <> 3"
        Else
            qwe = "КодСтроки=" & dis.Код & " and ТипЗачета = 3"
        End If
        Dim aa() As dsSOLBEFEN.ПереаттестацияДеталиRow = PlanDS.ПереаттестацияДетали.Select(qwe)
        Dim NomerSemestra = New List(Of Integer)
        For Each d1 As dsSOLBEFEN.ПереаттестацияДеталиRow In aa
            ' Course and semester are folded into one number, (Курс - 1) * CountI + Семестр, and
            ' Contains keeps the first occurrence only. With CountI = 2, course 3 semester 2 gives
            ' 6.
            If Not NomerSemestra.Contains(CInt((Main.GetValueIsDBNull(d1("Курс")) - 1) * CountI + Main.GetValueIsDBNull(d1("Семестр")))) Then
                NomerSemestra.Add(CInt((Main.GetValueIsDBNull(d1("Курс")) - 1) * CountI + Main.GetValueIsDBNull(d1("Семестр"))))
            End If
        Next
        Dim Kurs As Integer = 0
        Dim Semestr As Integer = 0
        For Each d1 As Integer In NomerSemestra
            ' With CountS above zero, the folded number is used directly as Kurs and Semestr is
            ' fixed at 1, so later filters match on those values.
            If CountS > 0 Then
                Kurs = d1
                Semestr = 1
            Else
                ' Unfolds the number: with CountI = 2 and d1 = 6, Int(5 / 2 + 1) = 3 and Semestr =
                ' 6 - 2 * 2 = 2.
                Kurs = Int((d1 - 1) / CountI + 1)
                Semestr = d1 - (Kurs - 1) * CountI
            End If
            uu = False
            row = New TableRow
            dt.Rows.Add(row)
            row.AutoSize = True
            c1 = New TableCell
            row.AddChild(c1)
            c1.Text = index
            CellOption(c1, font)
            c2 = New TableCell
            row.AddChild(c2)
            ' Shows the folded semester number, or Kurs when CountS is above zero.
            If CountS = 0 Then
                c2.Text = (Kurs - 1) * CountI + Semestr
            Else
                c2.Text = Kurs
            End If
            CellOption(c2, font)
            c3 = New TableCell
            row.AddChild(c3)
            c3.WordWrap = True
            c3.Font = font
            c3.Text = dis.Дисциплина
            c3.VertAlign = FastReport.VertAlign.Center
            c3.Border.Lines = FastReport.BorderLines.All
            c4 = New TableCell
            row.AddChild(c4)
            If iDosd = False Then
                ' Disciplines without credits show 0 зет and take hours from КодВидаРабот 1000.
                ' The others take credits from КодВидаРабот 50, and hours as ЧасовВЗЕТ *
                ' КоличествоИзучено, e.g. 36 * 3 = 108.
                If dis("ПризнакФизкультуры") Or dis("СчитатьБезЗЕТ") Then
                    c4.Text = "(0зет/" & Main.GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 1000 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "час)"
                Else
                    c4.Text = "(" & Main.GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "зет/" & Main.GetValueIsDBNull(dis("ЧасовВЗЕТ")) * Main.GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "час)"
                End If
            Else
                ' In the iDosd mode the cell shows what is left: КоличествоБыло minus
                ' КоличествоИзучено, e.g. 4 - 1 = 3 зет.
                If dis("ПризнакФизкультуры") Or dis("СчитатьБезЗЕТ") Then
                    c4.Text = "(0зет/" & Main.GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоБыло)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 1000 and Курс=" & Kurs & " and Семестр=" & Semestr)) - Main.GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 1000 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "час)"
                Else
                    ' Hours are each sum times ЧасовВЗЕТ, subtracted afterwards: 36 * 4 - 36 * 1 =
                    ' 108.
                    c4.Text = "(" & Main.GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоБыло)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) - Main.GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "зет/" & Main.GetValueIsDBNull(dis("ЧасовВЗЕТ")) * Main.GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоБыло)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) - Main.GetValueIsDBNull(dis("ЧасовВЗЕТ")) * Main.GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & dis.Код & " and КодВидаРабот = 50 and Курс=" & Kurs & " and Семестр=" & Semestr)) & "час)"
                End If
            End If
            CellOption(c4, font)
            c5 = New TableCell
            row.AddChild(c5)
            CellOption(c5, font)
            If iDosd = False Then
                ' Covers control records with КодВидаРабот below 50, leaving out 4 and 5, which
                ' get rows of their own below. If the sum of КоличествоБыло is not positive, the
                ' grade cell stays empty even when such records exist.
                If Main.GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоБыло)", "КодСтроки=" & dis.Код & " and ТипЗачета <> 3 and КодВидаРабот<50 and КодВидаРабот <> 4 and КодВидаРабот <> 5 and Курс=" & Kurs & " and Семестр=" & Semestr)) > 0 Then
                    For Each d5 As dsSOLBEFEN.ПереаттестацияДеталиRow In PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and ТипЗачета <> 3 and КодВидаРабот<50 and КодВидаРабот <> 4 and КодВидаРабот <> 5 and Курс=" & Kurs & " and Семестр=" & Semestr)
                        ' The first record writes into the c5 of the main row. Each later one adds
                        ' a row with four NullCell calls and grows the RowSpan of c1 to c4 by one,
                        ' so those cells stretch over it and only the grade cell is new.
                        If uu = True Then
                            row1 = New TableRow
                            dt.Rows.Add(row1)
                            row1.AutoSize = True
                            NullCell(row1, font)
                            c1.RowSpan += 1
                            NullCell(row1, font)
                            c2.RowSpan += 1
                            NullCell(row1, font)
                            c3.RowSpan += 1
                            NullCell(row1, font)
                            c4.RowSpan += 1
                            c5 = New TableCell
                            row1.AddChild(c5)
                            CellOption(c5, font)
                            c5.Text = ""
                        End If
                        uu = True
                        ' A grade value not listed here leaves the cell text as it was.
                        Select Case Main.GetValueIsDBNull(d5("Оценка"))
                            Case SOLBEFEN.[Global].Ocenka.Отлично
                                c5.Text = "Отлично"
                            Case SOLBEFEN.[Global].Ocenka.Хорошо
                                c5.Text = "Хорошо"
                            Case SOLBEFEN.[Global].Ocenka.Удовлетворительно
                                c5.Text = "Удовлетворительно"
                            Case SOLBEFEN.[Global].Ocenka.Зачет
                                c5.Text = "Зачет"
                            Case SOLBEFEN.[Global].Ocenka.Нет
                                c5.Text = ""
                        End Select
                    Next
                Else
                    c5.Text = ""
                End If
                ' Applied again because c5 may now be the last cell added in the loop rather than
                ' the one from the main row.
                CellOption(c5, font)
                ' Each course project or course work record adds a row of its own below the
                ' semester's rows, even for the first record, since the main row already holds the
                ' exam grade.
                If Main.GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоБыло)", "КодСтроки=" & dis.Код & " and ТипЗачета <> 3 and (КодВидаРабот = 4 or КодВидаРабот = 5) and Курс=" & Kurs & " and Семестр=" & Semestr)) > 0 Then
                    For Each d5 As dsSOLBEFEN.ПереаттестацияДеталиRow In PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and ТипЗачета <> 3 and (КодВидаРабот = 4 or КодВидаРабот = 5) and Курс=" & Kurs & " and Семестр=" & Semestr)
                        row = New TableRow
                        dt.Rows.Add(row)
                        row.AutoSize = True
                        NullCell(row, font)
                        c1.RowSpan += 1
                        NullCell(row, font)
                        c2.RowSpan += 1
                        c3 = New TableCell
                        row.AddChild(c3)
                        c3.WordWrap = True
                        c3.Font = font
                        ' Code 4 is labelled as a course project; any other value that passes the
                        ' filter, here only 5, is labelled as course work.
                        c3.Text = dis.Дисциплина & " (" & If(Main.GetValueIsDBNull(d5("КодВидаРабот")) = 4, "Курсовой проект", "Курсовая работа") & ")"
                        c3.VertAlign = FastReport.VertAlign.Center
                        c3.Border.Lines = FastReport.BorderLines.All
                        NullCell(row, font)
                        c4.RowSpan += 1
                        c5 = New TableCell
                        row.AddChild(c5)
                        CellOption(c5, font)
                        Select Case Main.GetValueIsDBNull(d5("Оценка"))
                            Case SOLBEFEN.[Global].Ocenka.Отлично '5 - отлично
                                c5.Text = "Отлично"
                            Case SOLBEFEN.[Global].Ocenka.Хорошо '4 - хорошо
                                c5.Text = "Хорошо"
                            Case SOLBEFEN.[Global].Ocenka.Удовлетворительно '3 - удовлетворительно
                                c5.Text = "Удовлетворительно"
                            Case SOLBEFEN.[Global].Ocenka.Зачет '6 - зачет
                                c5.Text = "Зачет"
                            Case SOLBEFEN.[Global].Ocenka.Нет
                                c5.Text = ""
                        End Select
                    Next
                End If
            Else
                ' Unlike the other mode, there is no sum check before the loop, and course work
                ' codes are not split out, so every ТипЗачета = 3 record below 50 goes into the
                ' grade column.
                For Each d5 As dsSOLBEFEN.ПереаттестацияДеталиRow In PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & dis.Код & " and ТипЗачета = 3 and КодВидаРабот < 50  and Курс=" & Kurs & " and Семестр=" & Semestr)
                    If uu = True Then
                        row1 = New TableRow
                        dt.Rows.Add(row1)
                        row1.AutoSize = True
                        NullCell(row1, font)
                        c1.RowSpan += 1
                        NullCell(row1, font)
                        c2.RowSpan += 1
                        NullCell(row1, font)
                        c3.RowSpan += 1
                        NullCell(row1, font)
                        c4.RowSpan += 1
                        c5 = New TableCell
                        row1.AddChild(c5)
                        CellOption(c5, font)
                    End If
                    ' Looks up the work type by КодВидаРабот in the directory chosen at the top
                    ' and shows its Название in place of a grade.
                    c5.Text = Main.GetStrValueIsDBNull(SpVidR.FindByКод(Main.GetValueIsDBNull(d5("КодВидаРабот")))("Название"))
                    uu = True
                Next
            End If
            ' Raised once per semester group, not once per added row, so merged rows share one
            ' number.
            index += 1
        Next
    End Sub

End Class
