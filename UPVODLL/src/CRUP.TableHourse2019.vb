' Builds a FastReport table of a discipline's hours, broken down by kind of work, adding rows in
' the fixed order of the blocks below. Each block sums Количество in ПланыНовыеЧасы for the
' discipline's Код with КодТипаЧасов 1, and adds its row only when that sum is positive. Most rows
' get a bordered, left-aligned label cell, after which the row and the same filter string are
' passed to CellHourse_2019. The attestation row and the closing total row fill their own
' per-semester cells, one per semester from FirstSemDisc to LastSemDisc, turning each into a
' Курс/Семестр pair. The total row is always appended, and all cells share one font and the
' dataset d.
Imports System.Drawing
Imports SOLBEFEN

Partial Public Class CRUP

    ''' <summary>
    ''' The caller must supply ds. d is just ds, and every block reads d.ПланыНовыеЧасы, so leaving
    ''' it at its default Nothing fails at the first Compute. vdis.Код selects the hour records
    ''' through КодОбъекта, and bCourse is forwarded to every helper and also changes the semester
    ''' arithmetic below.
    ''' </summary>
    Private Sub TableHourse_MINOTIX_2019(ByVal vTable As FastReport.Table.TableObject,
                                      ByVal vdis As dsSOLBEFEN.ПланыСтрокиRow,
                                      Optional ByVal ds As dsSOLBEFEN = Nothing,
                                      Optional bCourse As Boolean = False)
        ' curs and sem hold the Курс and Семестр pair for the semester column being filled; both
        ' are recomputed on every loop pass.
        Dim curs = 0, sem = 0
        ' These first instances are placeholders; every block replaces both with fresh objects
        ' before adding them, so no cell or row is shared between table rows.
        Dim CellT As New FastReport.Table.TableCell
        Dim RowT As New FastReport.Table.TableRow
        Dim d As dsSOLBEFEN = ds
        ' s serves two roles: the filter text handed to CellHourse_2019, and later the
        ' comma-joined list of attestation labels.
        Dim s As String = ""
        ' One font object is shared by every cell in the table.
        Dim MyFont As Font = New Font("Times New Roman", 12)
        ' Contact work covers codes from 100 to 998 except 107 and 108, so 101, 102, 103, 104,
        ' 141, 150 and 151 all count here, while 107, 108, 1000 and 50 do not. DataTable.Compute
        ' yields DBNull when no record matches, and the row is created only when the wrapped sum
        ' is greater than zero.
        If GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы>99 and КодВидаРаботы<999 and КодВидаРаботы<>107 and КодВидаРаботы<>108")) > 0 Then
            RowT = New FastReport.Table.TableRow
            vTable.Rows.Add(RowT)
            RowT.AutoSize = True
            CellT = New FastReport.Table.TableCell
            CellT.Font = MyFont
            RowT.AddChild(CellT)
            CellT.Border.Lines = FastReport.BorderLines.All
            CellT.HorzAlign = FastReport.HorzAlign.Left
            CellT.VertAlign = FastReport.VertAlign.Center
            CellT.Text = "Контактная работа, в том числе:"
            ' The filter must stay identical to the one tested above, so the helper works on
            ' exactly the records that justified adding the row.
            s = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы>99 and КодВидаРаботы<999 and КодВидаРаботы<>107 and КодВидаРаботы<>108"
            ' The fifth argument is False for the contact, lecture, seminar, lab, ИКР, ГКР,
            ' self-study and attestation rows, and True only for codes 5, 4, 6 and 10.
            CellHourse_2019(vdis, RowT, s, MyFont, False, d, bCourse)
        End If


        If GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=101")) > 0 Then
            RowT = New FastReport.Table.TableRow
            vTable.Rows.Add(RowT)
            RowT.AutoSize = True
            CellT = New FastReport.Table.TableCell
            CellT.Font = MyFont
            RowT.AddChild(CellT)
            CellT.Border.Lines = FastReport.BorderLines.All
            CellT.HorzAlign = FastReport.HorzAlign.Left
            CellT.VertAlign = FastReport.VertAlign.Center
            CellT.Text = "Занятия лекционного типа"

            s = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=101"
            CellHourse_2019(vdis, RowT, s, MyFont, False, d, bCourse)
        End If

        ' Three codes, 103, 141 and 104, are merged into the single seminar row.
        If GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and (КодВидаРаботы=103 or КодВидаРаботы=141 or КодВидаРаботы=104)")) > 0 Then
            RowT = New FastReport.Table.TableRow
            vTable.Rows.Add(RowT)
            RowT.AutoSize = True
            CellT = New FastReport.Table.TableCell
            CellT.Font = MyFont
            RowT.AddChild(CellT)
            CellT.Border.Lines = FastReport.BorderLines.All
            CellT.HorzAlign = FastReport.HorzAlign.Left
            CellT.VertAlign = FastReport.VertAlign.Center
            CellT.Text = "Занятия семинарского типа"
            s = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and (КодВидаРаботы=103 or КодВидаРаботы=141 or КодВидаРаботы=104)"
            CellHourse_2019(vdis, RowT, s, MyFont, False, d, bCourse)
        End If

        If GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=102")) > 0 Then
            RowT = New FastReport.Table.TableRow
            vTable.Rows.Add(RowT)
            RowT.AutoSize = True
            CellT = New FastReport.Table.TableCell
            CellT.Font = MyFont
            RowT.AddChild(CellT)
            CellT.Border.Lines = FastReport.BorderLines.All
            CellT.HorzAlign = FastReport.HorzAlign.Left
            CellT.VertAlign = FastReport.VertAlign.Center
            CellT.Text = "Лабораторные работы (лабораторный практикум)"

            s = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=102"
            CellHourse_2019(vdis, RowT, s, MyFont, False, d, bCourse)
        End If


        If GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=151")) > 0 Then
            RowT = New FastReport.Table.TableRow
            vTable.Rows.Add(RowT)
            RowT.AutoSize = True
            CellT = New FastReport.Table.TableCell
            CellT.Font = MyFont
            RowT.AddChild(CellT)
            CellT.Border.Lines = FastReport.BorderLines.All
            CellT.HorzAlign = FastReport.HorzAlign.Left
            CellT.VertAlign = FastReport.VertAlign.Center
            CellT.Text = "Индивидуальная контактная работа (ИКР)"
            s = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=151"
            CellHourse_2019(vdis, RowT, s, MyFont, False, d, bCourse)
        End If


        If GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=150")) > 0 Then
            RowT = New FastReport.Table.TableRow
            vTable.Rows.Add(RowT)
            RowT.AutoSize = True
            CellT = New FastReport.Table.TableCell
            CellT.Font = MyFont
            RowT.AddChild(CellT)
            CellT.Border.Lines = FastReport.BorderLines.All
            CellT.HorzAlign = FastReport.HorzAlign.Left
            CellT.VertAlign = FastReport.VertAlign.Center
            CellT.Text = "Групповая контактная работа (ГКР)"
            s = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=150"
            CellHourse_2019(vdis, RowT, s, MyFont, False, d, bCourse)
        End If


        ' Code 107 gets its own row here even though the contact-work filter above leaves it out.
        If GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=107")) > 0 Then
            RowT = New FastReport.Table.TableRow
            vTable.Rows.Add(RowT)
            RowT.AutoSize = True
            CellT = New FastReport.Table.TableCell
            CellT.Font = MyFont
            RowT.AddChild(CellT)
            CellT.Border.Lines = FastReport.BorderLines.All
            CellT.HorzAlign = FastReport.HorzAlign.Left
            CellT.VertAlign = FastReport.VertAlign.Center
            CellT.Text = "Самостоятельная работа:"
            s = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=107"
            CellHourse_2019(vdis, RowT, s, MyFont, False, d, bCourse)
        End If

        If GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=5")) > 0 Then
            RowT = New FastReport.Table.TableRow
            vTable.Rows.Add(RowT)
            RowT.AutoSize = True
            CellT = New FastReport.Table.TableCell
            CellT.Font = MyFont
            RowT.AddChild(CellT)
            CellT.Border.Lines = FastReport.BorderLines.All
            CellT.HorzAlign = FastReport.HorzAlign.Left
            CellT.VertAlign = FastReport.VertAlign.Center
            CellT.Text = "Курсовая работа"
            s = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=5"
            ' From this row through the code 10 row, the helper receives True instead of False.
            CellHourse_2019(vdis, RowT, s, MyFont, True, d, bCourse)
        End If

        If GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=4")) > 0 Then
            RowT = New FastReport.Table.TableRow
            vTable.Rows.Add(RowT)
            RowT.AutoSize = True
            CellT = New FastReport.Table.TableCell
            CellT.Font = MyFont
            RowT.AddChild(CellT)
            CellT.Border.Lines = FastReport.BorderLines.All
            CellT.HorzAlign = FastReport.HorzAlign.Left
            CellT.VertAlign = FastReport.VertAlign.Center
            CellT.Text = "Курсовой проект"
            s = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=4"
            CellHourse_2019(vdis, RowT, s, MyFont, True, d, bCourse)

        End If

        If GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=6")) > 0 Then
            RowT = New FastReport.Table.TableRow
            vTable.Rows.Add(RowT)
            RowT.AutoSize = True
            CellT = New FastReport.Table.TableCell
            CellT.Font = MyFont
            RowT.AddChild(CellT)
            CellT.Border.Lines = FastReport.BorderLines.All
            CellT.HorzAlign = FastReport.HorzAlign.Left
            CellT.VertAlign = FastReport.VertAlign.Center
            CellT.Text = "Контрольная работа"
            s = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=6"
            CellHourse_2019(vdis, RowT, s, MyFont, True, d, bCourse)
        End If

        If GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=10")) > 0 Then
            RowT = New FastReport.Table.TableRow
            vTable.Rows.Add(RowT)
            RowT.AutoSize = True
            CellT = New FastReport.Table.TableCell
            CellT.Font = MyFont
            RowT.AddChild(CellT)
            CellT.Border.Lines = FastReport.BorderLines.All
            CellT.HorzAlign = FastReport.HorzAlign.Left
            CellT.VertAlign = FastReport.VertAlign.Center
            CellT.Text = "Рефераты"
            s = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=10"
            CellHourse_2019(vdis, RowT, s, MyFont, True, d, bCourse)
        End If


        ' Code 108 is likewise left out of the contact total and reported on its own row.
        If GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=108")) > 0 Then
            RowT = New FastReport.Table.TableRow
            vTable.Rows.Add(RowT)
            RowT.AutoSize = True
            CellT = New FastReport.Table.TableCell
            CellT.Font = MyFont
            RowT.AddChild(CellT)
            CellT.Border.Lines = FastReport.BorderLines.All
            CellT.HorzAlign = FastReport.HorzAlign.Left
            CellT.VertAlign = FastReport.VertAlign.Center
            CellT.Text = "Промежуточная аттестация"
            s = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=108"
            CellHourse_2019(vdis, RowT, s, MyFont, False, d, bCourse)
        End If

        ' Контроль успеваемости по семестрам.
        If GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and (КодВидаРаботы=1 or КодВидаРаботы=2 or КодВидаРаботы=3)")) > 0 Then
            ' The attestation row appears if any of codes 1, 2 or 3 has a positive sum. Within it,
            ' a label is added to the first cell only for a code whose own sum is positive.
            RowT = New FastReport.Table.TableRow
            vTable.Rows.Add(RowT)
            RowT.AutoSize = True
            CellT = New FastReport.Table.TableCell
            CellT.Font = MyFont
            RowT.AddChild(CellT)
            CellT.Border.Lines = FastReport.BorderLines.All
            CellT.HorzAlign = FastReport.HorzAlign.Left
            CellT.VertAlign = FastReport.VertAlign.Center
            s = ""
            If GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=1")) > 0 Then
                ' The If(s = "", "", ", ") pattern puts a separator before every entry but the
                ' first; with codes 1 and 3 present, s becomes "Экзамен, Зачет с оценкой".
                s &= If(s = "", "", ", ") & "Экзамен"
            End If

            If GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=2")) > 0 Then
                s &= If(s = "", "", ", ") & "Зачет"
            End If

            If GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=3")) > 0 Then
                s &= If(s = "", "", ", ") & "Зачет с оценкой"
            End If
            ' The label keeps the heading on its first line and the list on the second.
            CellT.Text = "Вид промежуточной аттестации:" & vbNewLine & s

            ' One cell is added per semester of the discipline, counting both ends: a FirstSemDisc
            ' of 3 and a LastSemDisc of 5 give three cells. The upper bound is evaluated once,
            ' when the loop starts.
            For ss = 1 To LastSemDisc(vdis, d, bCourse) - FirstSemDisc(vdis, d, bCourse) + 1
                ' The absolute semester FirstSemDisc + ss - 1 is split into a course and a
                ' semester within it by dividing by CountI. If CountI is 2 and FirstSemDisc is 3,
                ' pass 1 gives curs 2, sem 1; pass 2 gives curs 2, sem 2; pass 3 gives curs 3, sem
                ' 1. When bCourse is True the divisor is 1, so curs equals the absolute position
                ' and sem is always 1.
                curs = Int((FirstSemDisc(vdis, d, bCourse) + ss - 2) / If(bCourse, 1, CountI)) + 1
                sem = If(bCourse, 1, FirstSemDisc(vdis, d, bCourse) + ss - 1 - (curs - 1) * CountI)

                CellT = New FastReport.Table.TableCell
                CellT.Font = MyFont
                RowT.AddChild(CellT)
                CellT.Border.Lines = FastReport.BorderLines.All
                CellT.HorzAlign = FastReport.HorzAlign.Center
                CellT.VertAlign = FastReport.VertAlign.Center
                s = ""
                ' Each abbreviation is repeated once per unit of the summed Количество for that
                ' course and semester, so a sum of 2 for code 1 yields "Экз, Экз". A sum of zero
                ' skips the loop, and a semester with no matching code leaves the cell with only
                ' the line break.
                For ff = 1 To GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=1 and Курс=" & curs & " and Семестр=" & sem))
                    s &= If(s = "", "", ", ") & "Экз"
                Next

                For ff = 1 To GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=2 and Курс=" & curs & " and Семестр=" & sem))
                    s &= If(s = "", "", ", ") & "Зач"
                Next

                For ff = 1 To GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=3 and Курс=" & curs & " and Семестр=" & sem))
                    s &= If(s = "", "", ", ") & "ЗачО"
                Next
                ' The leading line break puts the abbreviations on the same line as the list in
                ' the label cell's second line.
                CellT.Text = vbNewLine & s

            Next

        End If


        ' Общая трудоемкость
        RowT = New FastReport.Table.TableRow
        ' The total row is added unconditionally, even when every sum is zero.
        vTable.Rows.Add(RowT)
        RowT.AutoSize = True
        CellT = New FastReport.Table.TableCell
        CellT.Font = MyFont
        RowT.AddChild(CellT)
        CellT.Border.Lines = FastReport.BorderLines.All
        CellT.HorzAlign = FastReport.HorzAlign.Left
        CellT.VertAlign = FastReport.VertAlign.Center
        CellT.Text = "Общая трудоемкость (объем части образовательной программы): Часы " & vbNewLine &
            "Зачетные единицы"
        ' This uses the same semester-to-course mapping as the attestation loop, so both rows get
        ' the same number of columns.
        For sss = 1 To LastSemDisc(vdis, d, bCourse) - FirstSemDisc(vdis, d, bCourse) + 1
            curs = Int((FirstSemDisc(vdis, d, bCourse) + sss - 2) / If(bCourse, 1, CountI)) + 1
            sem = If(bCourse, 1, FirstSemDisc(vdis, d, bCourse) + sss - 1 - (curs - 1) * CountI)

            CellT = New FastReport.Table.TableCell
            CellT.Font = MyFont
            RowT.AddChild(CellT)
            CellT.Border.Lines = FastReport.BorderLines.All
            CellT.HorzAlign = FastReport.HorzAlign.Center
            CellT.VertAlign = FastReport.VertAlign.Center
            ' Code 1000 supplies the figure on the second line and code 50 the one on the third,
            ' in the same order as "Часы" and "Зачетные единицы" in the label. A semester with no
            ' matching records shows whatever GetValueIsDBNull returns for DBNull.
            CellT.Text = vbNewLine & GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=1000 and Курс=" & curs & " and Семестр=" & sem)) & vbNewLine &
                GetValueIsDBNull(d.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=50 and Курс=" & curs & " and Семестр=" & sem))

        Next


    End Sub

End Class
