' Builds the hours section of a FastReport table for one discipline row of a plan, using
' quantities summed from the ПланыНовыеЧасы table of a dsSOLBEFEN dataset. TableHourse appends one
' table row for each category whose summed quantity is above zero: classroom hours, lectures,
' practicals, labs, self-study, control, course-type works and attestation forms. It always ends
' with a total-workload row. Rows are appended in statement order, and that order is the row order
' in the report. Three table names switch to a second layout with 14-point fonts, longer labels,
' practical-training notes and '+' marks. The cells after each label are either handed to
' CellHourse together with filter strings, or built here with one cell per semester from
' FirstSemDisc to LastSemDisc.
Imports System.Data.SqlClient
Imports System.Data.OleDb

Imports SOLBEFEN
Imports FastReport
Imports FastReport.Export.Pdf
Imports System.Drawing.Printing

Imports DevExpress.XtraEditors
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraRichEdit.API.Native
Imports UPVODLL.Word
Imports Bradenex
Imports FC
Imports NHunspell
Imports Microsoft.Office.Interop

Partial Public Class CRUP

    ''' <summary>
    ''' Appends rows to vTable for the discipline vdis, whose Код is used as КодОбъекта in every
    ''' filter. The optional ds overrides PlanDS as the data source. Nothing is cleared first, so
    ''' calling it twice on the same table adds the whole section twice.
    ''' </summary>
    Private Sub TableHourse(ByVal vTable As FastReport.Table.TableObject, vdis As dsSOLBEFEN.ПланыСтрокиRow, Optional ByVal ds As dsSOLBEFEN = Nothing)

        ' Recomputed at the start of every semester iteration in each loop below, so the value
        ' left over from one block is never relied on by the next.
        Dim lSemestrRP As Integer = 0
        Dim lKurs As Integer = 0

        ' These hold only the most recently created cell and row. Each block replaces them before
        ' styling, so every styling line applies to the new object.
        Dim vC As New FastReport.Table.TableCell
        Dim vR As New FastReport.Table.TableRow

        ' Every Compute and lookup below reads this dataset, so a caller-supplied ds fully
        ' replaces PlanDS for this call.
        Dim vDS As dsSOLBEFEN = If(ds Is Nothing, PlanDS, ds)

        ' Serves two purposes: a DataTable filter expression passed to CellHourse, and a text
        ' buffer for labels and per-semester abbreviations. Each block resets it before use.
        Dim filt As String = ""

        ' True selects the second layout, which has longer labels, the 'В том числе' row,
        ' practical-training notes, the per-kind rows for codes 4 to 11, and '+' marks instead of
        ' abbreviations.
        Dim bПП As Boolean = False

        'для новых часов и прямых часов
        Dim FontName As String = "Times New Roman"
        Dim FontSize As Integer = 12
        Dim Font1, Font2 As System.Drawing.Font
        ' The layout depends only on the table's name. A table with any other name gets the plain
        ' layout with 12-point fonts.
        If vTable.Name = "Table440" Or vTable.Name = "Table450" Or vTable.Name = "Table460" Then
            'Новые часы и прямые часы
            bПП = True
            Font1 = New System.Drawing.Font(FontName, 14)
            Font2 = New System.Drawing.Font(FontName, 14, FontStyle.Bold)
        Else
            ' Outside the second layout Font2 matches Font1, so bold labels appear only in the
            ' 14-point layout.
            Font1 = New System.Drawing.Font(FontName, 12)
            Font2 = New System.Drawing.Font(FontName, 12)
        End If

        ' The classroom total covers work-kind codes 100 to 998 except 107 and 108, which get
        ' their own rows below. For example, 36 lecture hours plus 18 practical hours give 54,
        ' which is above zero, so the row is added.
        If GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы>99 and КодВидаРаботы<999 and КодВидаРаботы<>107 and КодВидаРаботы<>108")) > 0 Then
            '0. аудиторные часы
            vR = New FastReport.Table.TableRow
            vTable.Rows.Add(vR)
            vR.AutoSize = True
            vC = New FastReport.Table.TableCell
            vC.Font = Font2
            vR.AddChild(vC)
            vC.Border.Lines = FastReport.BorderLines.All
            vC.HorzAlign = FastReport.HorzAlign.Left
            vC.VertAlign = FastReport.VertAlign.Center
            vC.Text = If(Not bПП, "Аудиторные занятия в том числе:", "Аудиторные занятия (всего)")

            ' This is the same expression as the test above and is passed to CellHourse. The two
            ' must be changed together, or the row could appear while CellHourse sums a different
            ' set.
            filt = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы>99 and КодВидаРаботы<999 and КодВидаРаботы<>107 and КодВидаРаботы<>108"

            ' Passing an empty second filter and False means the classroom row carries no
            ' practical-training split.
            CellHourse(vdis, vR, filt, Font1, bПП, False, vDS, "", False)
        End If

        ' Only the second layout gets this sub-heading row.
        If bПП Then
            '1. В том числе:
            vR = New FastReport.Table.TableRow
            vTable.Rows.Add(vR)
            vR.AutoSize = True
            vC = New FastReport.Table.TableCell
            vC.Font = Font1
            vR.AddChild(vC)
            vC.Border.Lines = FastReport.BorderLines.All
            vC.HorzAlign = FastReport.HorzAlign.Left
            vC.VertAlign = FastReport.VertAlign.Center
            vC.Text = "В том числе:"

            ' 1 To 1 + 4 runs five times, so the row has six cells: the label plus five empty
            ' bordered cells that keep the grid lines continuous.
            For n As Integer = 1 To 1 + 4
                'пустые ячейки
                vC = New FastReport.Table.TableCell
                vC.Font = Font1
                vR.AddChild(vC)
                vC.Border.Lines = FastReport.BorderLines.All
                vC.HorzAlign = FastReport.HorzAlign.Left
                vC.VertAlign = FastReport.VertAlign.Center
            Next
        End If

        Dim filt2 As String = ""

        ' Lectures are work kind 101 with hours of type 1. The row is added only when their sum is
        ' above zero.
        If GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=101")) > 0 Then
            '2. лекции
            vR = New FastReport.Table.TableRow
            vTable.Rows.Add(vR)
            vR.AutoSize = True
            vC = New FastReport.Table.TableCell
            vC.Font = Font1
            vR.AddChild(vC)
            vC.Border.Lines = FastReport.BorderLines.All
            vC.HorzAlign = FastReport.HorzAlign.Left
            vC.VertAlign = FastReport.VertAlign.Center
            vC.Text = If(Not bПП, "   Лекции", "Лекции")

            ' Type-5 hours for the same work kind are checked only in the second layout. When they
            ' are present, a second label line notes practical training.
            If bПП AndAlso GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 5 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=101")) > 0 Then
                vC.Text &= vbCrLf & "в том числе в форме практической подготовки"
            End If

            filt = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=101"
            ' filt2 mirrors filt with hour type 5. CellHourse receives it along with bПП as its
            ' last argument.
            filt2 = "КодТипаЧасов=" & 5 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=101"

            CellHourse(vdis, vR, filt, Font1, bПП, False, vDS, filt2, bПП)
        End If

        If GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=103")) > 0 Then
            '3. ПЗ
            vR = New FastReport.Table.TableRow
            vTable.Rows.Add(vR)
            vR.AutoSize = True
            vC = New FastReport.Table.TableCell
            vC.Font = Font1
            vR.AddChild(vC)
            vC.Border.Lines = FastReport.BorderLines.All
            vC.HorzAlign = FastReport.HorzAlign.Left
            vC.VertAlign = FastReport.VertAlign.Center
            ' The plain layout indents sub-rows with three spaces under the classroom total. The
            ' second layout uses full names without indentation.
            vC.Text = If(Not bПП, "   Практические(ПЗ)", "Практические занятия (ПЗ)")

            If bПП AndAlso GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 5 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=103")) > 0 Then
                vC.Text &= vbCrLf & "в том числе в форме практической подготовки"
            End If

            filt = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=103"
            filt2 = "КодТипаЧасов=" & 5 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=103"

            CellHourse(vdis, vR, filt, Font1, bПП, False, vDS, filt2, bПП)
        End If

        If GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=102")) > 0 Then
            '4. ЛР
            vR = New FastReport.Table.TableRow
            vTable.Rows.Add(vR)
            vR.AutoSize = True
            vC = New FastReport.Table.TableCell
            vC.Font = Font1
            vR.AddChild(vC)
            vC.Border.Lines = FastReport.BorderLines.All
            vC.HorzAlign = FastReport.HorzAlign.Left
            vC.VertAlign = FastReport.VertAlign.Center
            vC.Text = If(Not bПП, "   Лабораторные(ЛР)", "Лабораторные работы (ЛР)")

            If bПП AndAlso GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 5 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=102")) > 0 Then
                vC.Text &= vbCrLf & "в том числе в форме практической подготовки"
            End If

            filt = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=102"
            filt2 = "КодТипаЧасов=" & 5 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=102"

            CellHourse(vdis, vR, filt, Font1, bПП, False, vDS, filt2, bПП)
        End If

        If GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=107")) > 0 Then
            '5. СР
            vR = New FastReport.Table.TableRow
            vTable.Rows.Add(vR)
            vR.AutoSize = True
            vC = New FastReport.Table.TableCell
            ' The self-study label uses Font2, so it is bold in the second layout, while
            ' CellHourse still receives Font1 for the rest of the row.
            vC.Font = Font2
            vR.AddChild(vC)
            vC.Border.Lines = FastReport.BorderLines.All
            vC.HorzAlign = FastReport.HorzAlign.Left
            vC.VertAlign = FastReport.VertAlign.Center
            vC.Text = "Самостоятельная работа"

            If bПП AndAlso GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 5 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=107")) > 0 Then
                vC.Text &= vbCrLf & "в том числе в форме практической подготовки"
            End If

            filt = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=107"
            filt2 = "КодТипаЧасов=" & 5 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=107"

            CellHourse(vdis, vR, filt, Font1, bПП, False, vDS, filt2, bПП)
        End If

        ' The loop covers codes 4 through 11, eight codes in all. Each code with a positive sum
        ' gets its own row in the second layout. The plain layout groups these codes into the rows
        ' built after the control row.
        If bПП Then
            '6. КП, РГР, Рф
            For iRow As Integer = 4 To 4 + 7
                If GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=" & iRow)) > 0 Then
                    '-- КП, РГР, Рф
                    vR = New FastReport.Table.TableRow
                    vTable.Rows.Add(vR)
                    vR.AutoSize = True
                    vC = New FastReport.Table.TableCell
                    vC.Font = Font2
                    vR.AddChild(vC)
                    vC.Border.Lines = FastReport.BorderLines.All
                    vC.HorzAlign = FastReport.HorzAlign.Left
                    vC.VertAlign = FastReport.VertAlign.Center

                    ' The label is taken from the Название column of the СправочникВидыРабот row
                    ' whose key equals the work-kind code.
                    vC.Text = GetStrValueIsDBNull(vDS.СправочникВидыРабот.FindByКод(iRow)("Название"))

                    filt = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=" & iRow

                    ' This is the only call that passes True as the sixth argument to CellHourse.
                    CellHourse(vdis, vR, filt, Font1, bПП, True, vDS, "", False)
                End If
            Next
        End If

        ' Control hours use code 108, which the classroom total excludes, so they appear only on
        ' this row.
        If GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=108")) > 0 Then
            '7. КОНТРОЛЬ
            vR = New FastReport.Table.TableRow
            vTable.Rows.Add(vR)
            vR.AutoSize = True
            vC = New FastReport.Table.TableCell
            vC.Font = Font1
            vR.AddChild(vC)
            vC.Border.Lines = FastReport.BorderLines.All
            vC.HorzAlign = FastReport.HorzAlign.Left
            vC.VertAlign = FastReport.VertAlign.Center
            vC.Text = "Часы на контроль"

            If bПП AndAlso GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 5 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=108")) > 0 Then
                vC.Text &= vbCrLf & "в том числе в форме практической подготовки"
            End If

            filt = "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=108"
            filt2 = "КодТипаЧасов=" & 5 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=108"

            CellHourse(vdis, vR, filt, Font1, bПП, False, vDS, filt2, bПП)
        End If

        ' In the plain layout only, codes 4, 5 and 6 share one row. Its label lists the kinds
        ' present and its cells list them per semester.
        If Not bПП And GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and (КодВидаРаботы=4 or КодВидаРаботы=5 or КодВидаРаботы=6)")) > 0 Then
            'КП-КР-К
            vR = New FastReport.Table.TableRow
            vTable.Rows.Add(vR)
            vR.AutoSize = True
            vC = New FastReport.Table.TableCell
            vC.Font = New System.Drawing.Font(FontName, FontSize)
            vR.AddChild(vC)
            vC.Border.Lines = FastReport.BorderLines.All
            vC.HorzAlign = FastReport.HorzAlign.Left
            vC.VertAlign = FastReport.VertAlign.Center

            filt = ""
            ' Names are joined with ', ' only after the first entry. If codes 4 and 6 are present,
            ' the label reads 'Курсовой проект(КП), Контрольная работа(К)'.
            If GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=4")) > 0 Then
                filt = filt & If(filt = "", "", ", ") & "Курсовой проект(КП)"
            End If
            If GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=5")) > 0 Then
                filt = filt & If(filt = "", "", ", ") & "Курсовая работа(КР)"
            End If
            If GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=6")) > 0 Then
                filt = filt & If(filt = "", "", ", ") & "Контрольная работа(К)"
            End If

            vC.Text = filt

            ' There is one cell per semester from the first to the last semester of the
            ' discipline. For example, semesters 3 to 5 give 3 cells.
            Dim possemdisc As Integer = LastSemDisc(vdis, vDS, False) - FirstSemDisc(vdis, vDS, False) + 1
            ' Each position is mapped to a course and a semester within it, with CountI used as
            ' the number of semesters per course. For example, with first semester 3, CountI = 2
            ' and isem = 1, the course is Int(2/2)+1 = 2 and the semester is 3+1-1-2 = 1. When
            ' CountS is not zero, the semester is always 1.
            For isem As Integer = 1 To possemdisc

                ' определяем курс 
                lKurs = Int((FirstSemDisc(vdis, vDS, False) + isem - 2) / CountI) + 1

                ' определяем семестр 
                lSemestrRP = If(CountS = 0, FirstSemDisc(vdis, vDS, False) + isem - 1 - (lKurs - 1) * CountI, 1)

                vC = New FastReport.Table.TableCell
                vC.Font = New System.Drawing.Font(FontName, FontSize)
                vR.AddChild(vC)
                vC.Border.Lines = FastReport.BorderLines.All
                vC.HorzAlign = FastReport.HorzAlign.Center
                vC.VertAlign = FastReport.VertAlign.Center

                filt = ""

                ' The abbreviation is repeated once per unit of the summed quantity for that
                ' course and semester. A sum of 2 gives 'КП, КП', and a sum of zero skips the loop
                ' and leaves the cell empty.
                For kp As Object = 1 To GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=4 and Курс=" & lKurs & " and Семестр=" & lSemestrRP))
                    filt = filt & If(filt = "", "", ", ") & "КП"
                Next

                For kr As Object = 1 To GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=5 and Курс=" & lKurs & " and Семестр=" & lSemestrRP))
                    filt = filt & If(filt = "", "", ", ") & "КР"
                Next

                For k As Object = 1 To GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=6 and Курс=" & lKurs & " and Семестр=" & lSemestrRP))
                    filt = filt & If(filt = "", "", ", ") & "К"
                Next

                ' All three abbreviation kinds share the one buffer, so a semester with one КП and
                ' one К shows 'КП, К'.
                vC.Text = filt
            Next


        End If

        ' Code 11 gets its own plain-layout row, with a fixed label and 'РГР' repeated per unit in
        ' each semester cell.
        If Not bПП And GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=11")) > 0 Then
            'РГР
            vR = New FastReport.Table.TableRow
            vTable.Rows.Add(vR)
            vR.AutoSize = True
            vC = New FastReport.Table.TableCell
            vC.Font = New System.Drawing.Font(FontName, FontSize)
            vR.AddChild(vC)
            vC.Border.Lines = FastReport.BorderLines.All
            vC.HorzAlign = FastReport.HorzAlign.Left
            vC.VertAlign = FastReport.VertAlign.Center

            filt = "Расчетно-графические работы (РГР)"

            vC.Text = filt

            Dim possemdisc As Integer = LastSemDisc(vdis, vDS, False) - FirstSemDisc(vdis, vDS, False) + 1
            For isem As Integer = 1 To possemdisc

                ' определяем курс 
                lKurs = Int((FirstSemDisc(vdis, vDS, False) + isem - 2) / CountI) + 1

                ' определяем семестр 
                lSemestrRP = If(CountS = 0, FirstSemDisc(vdis, vDS, False) + isem - 1 - (lKurs - 1) * CountI, 1)

                vC = New FastReport.Table.TableCell
                vC.Font = New System.Drawing.Font(FontName, FontSize)
                vR.AddChild(vC)
                vC.Border.Lines = FastReport.BorderLines.All
                vC.HorzAlign = FastReport.HorzAlign.Center
                vC.VertAlign = FastReport.VertAlign.Center

                filt = ""

                For kp As Object = 1 To GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=11 and Курс=" & lKurs & " and Семестр=" & lSemestrRP))
                    filt = filt & If(filt = "", "", ", ") & "РГР"
                Next

                vC.Text = filt
            Next


        End If

        ' Codes 10 and 9 share one plain-layout row. The reference is listed before the essay even
        ' though its code is higher.
        If Not bПП And GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and (КодВидаРаботы=10 or КодВидаРаботы=9)")) > 0 Then
            'Рф-Эс
            vR = New FastReport.Table.TableRow
            vTable.Rows.Add(vR)
            vR.AutoSize = True
            vC = New FastReport.Table.TableCell
            vC.Font = New System.Drawing.Font(FontName, FontSize)
            vR.AddChild(vC)
            vC.Border.Lines = FastReport.BorderLines.All
            vC.HorzAlign = FastReport.HorzAlign.Left
            vC.VertAlign = FastReport.VertAlign.Center

            filt = ""
            If GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=10")) > 0 Then
                filt = filt & If(filt = "", "", ", ") & "Реферат(Реф)"
            End If
            If GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=9")) > 0 Then
                filt = filt & If(filt = "", "", ", ") & "Эссе(Эс)"
            End If

            vC.Text = filt

            Dim possemdisc As Integer = LastSemDisc(vdis, vDS, False) - FirstSemDisc(vdis, vDS, False) + 1
            For isem As Integer = 1 To possemdisc

                ' определяем курс 
                lKurs = Int((FirstSemDisc(vdis, vDS, False) + isem - 2) / CountI) + 1

                ' определяем семестр 
                lSemestrRP = If(CountS = 0, FirstSemDisc(vdis, vDS, False) + isem - 1 - (lKurs - 1) * CountI, 1)

                vC = New FastReport.Table.TableCell
                vC.Font = New System.Drawing.Font(FontName, FontSize)
                vR.AddChild(vC)
                vC.Border.Lines = FastReport.BorderLines.All
                vC.HorzAlign = FastReport.HorzAlign.Center
                vC.VertAlign = FastReport.VertAlign.Center

                filt = ""

                For kp As Object = 1 To GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=10 and Курс=" & lKurs & " and Семестр=" & lSemestrRP))
                    filt = filt & If(filt = "", "", ", ") & "Реф"
                Next

                For kr As Object = 1 To GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=9 and Курс=" & lKurs & " and Семестр=" & lSemestrRP))
                    filt = filt & If(filt = "", "", ", ") & "Эс"
                Next

                vC.Text = filt
            Next


        End If

        ' The attestation row is built in both layouts from codes 1, 2 and 3. Only the wording and
        ' the per-semester marks differ between them.
        If GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and (КодВидаРаботы=1 or КодВидаРаботы=2 or КодВидаРаботы=3)")) > 0 Then
            'ФК
            vR = New FastReport.Table.TableRow
            vTable.Rows.Add(vR)
            vR.AutoSize = True
            vC = New FastReport.Table.TableCell
            vC.Font = Font1
            vR.AddChild(vC)
            vC.Border.Lines = FastReport.BorderLines.All
            vC.HorzAlign = FastReport.HorzAlign.Left
            vC.VertAlign = FastReport.VertAlign.Center

            filt = ""
            If GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=1")) > 0 Then
                filt = filt & If(filt = "", "", ", ") & If(Not bПП, "Экзамен(Экз)", "экзамен")
            End If
            If GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=2")) > 0 Then
                filt = filt & If(filt = "", "", ", ") & If(Not bПП, "Зачет(Зач)", "зачет")
            End If
            If GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=3")) > 0 Then
                filt = filt & If(filt = "", "", ", ") & If(Not bПП, "Зачет с оценкой(ЗачО)", "зачет с оценкой")
            End If

            ' The plain layout gives, for example, 'Виды промежуточной аттестации:Экзамен(Экз)'
            ' with no space after the colon. The second layout gives 'Виды промежуточной
            ' аттестации - экзамен'.
            vC.Text = "Виды промежуточной аттестации" & If(Not bПП, ":", " - ") & filt

            ' This extra cell sits in the same column as the plan-total cell of the workload row,
            ' so both rows keep the same number of cells in the second layout.
            If bПП Then
                vC = New FastReport.Table.TableCell
                vC.Font = Font1
                vR.AddChild(vC)
                vC.Border.Lines = FastReport.BorderLines.All
                vC.HorzAlign = FastReport.HorzAlign.Center
                vC.VertAlign = FastReport.VertAlign.Center
                vC.Text = "+"
            End If

            Dim possemdisc As Integer = LastSemDisc(vdis, vDS, False) - FirstSemDisc(vdis, vDS, False) + 1
            For isem As Integer = 1 To possemdisc

                ' определяем курс 
                lKurs = Int((FirstSemDisc(vdis, vDS, False) + isem - 2) / CountI) + 1

                ' определяем семестр 
                lSemestrRP = If(CountS = 0, FirstSemDisc(vdis, vDS, False) + isem - 1 - (lKurs - 1) * CountI, 1)

                vC = New FastReport.Table.TableCell
                vC.Font = Font1
                vR.AddChild(vC)
                vC.Border.Lines = FastReport.BorderLines.All
                vC.HorzAlign = FastReport.HorzAlign.Center
                vC.VertAlign = FastReport.VertAlign.Center

                filt = ""

                ' In the second layout each unit shows '+', so two exams in one semester produce
                ' '+, +'. The plain layout writes 'Экз' instead.
                For new_col As Object = 1 To GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=1 and Курс=" & lKurs & " and Семестр=" & lSemestrRP))
                    filt = filt & If(filt = "", "", ", ") & If(Not bПП, "Экз", "+")
                Next

                For new_col As Object = 1 To GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=2" & " and Курс=" & lKurs & " and Семестр=" & lSemestrRP))
                    filt = filt & If(filt = "", "", ", ") & If(Not bПП, "Зач", "+")
                Next

                For new_col As Object = 1 To GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=3" & " and Курс=" & lKurs & " and Семестр=" & lSemestrRP))
                    filt = filt & If(filt = "", "", ", ") & If(Not bПП, "ЗачО", "+")
                Next

                vC.Text = filt
            Next

        End If

        'Общая трудоемкость и строки с нагрузкой по семестрам
        vR = New FastReport.Table.TableRow
        ' The workload row is added unconditionally, even when no category row above was produced.
        vTable.Rows.Add(vR)
        vR.AutoSize = True
        vC = New FastReport.Table.TableCell
        vR.AddChild(vC)
        vC.Font = Font1
        vC.Border.Lines = FastReport.BorderLines.All
        vC.HorzAlign = FastReport.HorzAlign.Left
        vC.VertAlign = FastReport.VertAlign.Center
        ' The label has three lines in the second layout ('Общая трудоемкость:', 'академические
        ' часы', 'зач.ед.') and two lines in the plain one, where the padding spaces push
        ' 'Зачетные единицы' to the right.
        vC.Text = "Общая трудоемкость:" & If(Not bПП, " Часы", vbCrLf & "академические часы") & vbCrLf & If(Not bПП, "                                      Зачетные единицы", "зач.ед.")

        If bПП Then
            vC = New FastReport.Table.TableCell
            vC.Font = Font1
            vR.AddChild(vC)
            vC.Border.Lines = FastReport.BorderLines.All
            vC.HorzAlign = FastReport.HorzAlign.Center
            vC.VertAlign = FastReport.VertAlign.Center
            ' The leading line break puts the planned hours and ЗЕТфакт on the second and third
            ' label lines. For example, 108 and 3 render as an empty line, then '108', then '3'.
            vC.Text = If(Not bПП, "", vbCrLf) & GetValueIsDBNull(vdis.Item("ЧасовПоПлану")) & vbCrLf & GetValueIsDBNull(vdis.Item("ЗЕТфакт"))
        End If

        ' A different name is needed here because Visual Basic does not allow a method-level local
        ' to share its name with the possemdisc locals declared inside the If blocks above.
        Dim possemdisc2 As Integer = LastSemDisc(vdis, vDS, False) - FirstSemDisc(vdis, vDS, False) + 1
        For isem As Integer = 1 To possemdisc2

            ' определяем курс 
            lKurs = Int((FirstSemDisc(vdis, vDS, False) + isem - 2) / CountI) + 1

            ' определяем семестр 
            lSemestrRP = If(CountS = 0, FirstSemDisc(vdis, vDS, False) + isem - 1 - (lKurs - 1) * CountI, 1)

            vC = New FastReport.Table.TableCell
            vC.Font = Font1
            vR.AddChild(vC)
            vC.Border.Lines = FastReport.BorderLines.All
            vC.HorzAlign = FastReport.HorzAlign.Center
            vC.VertAlign = FastReport.VertAlign.Center
            ' Each semester cell shows the sum for code 1000 on the hours line and the sum for
            ' code 50 on the credit-unit line. It carries the same leading line break as the
            ' plan-total cell, so the values line up in the second layout.
            vC.Text = If(Not bПП, "", vbCrLf) & GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=1000 and Курс=" & lKurs & " and Семестр=" & lSemestrRP)) & vbCrLf & GetValueIsDBNull(vDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & 1 & " and КодОбъекта=" & vdis.Код & " and КодВидаРаботы=50 and Курс=" & lKurs & " and Семестр=" & lSemestrRP))
        Next

    End Sub

End Class
