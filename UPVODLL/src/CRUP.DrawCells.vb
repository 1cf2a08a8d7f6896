' Fills FastReport tables for the CRUP report: the helpers append rows of bordered TableCell
' objects to a TableObject, fill placeholder and grading text, and adjust semester column widths.
' They also format a study duration as Russian year and month wording, and spread an hour total
' across an array. Several row builders share first-column or criteria cells across calls. The
' first call places a caller-owned cell in its row; later calls put a blank cell in that position
' and grow the shared cell's RowSpan. The caller must therefore pass the same cell objects to
' consecutive calls on one table.
Option Strict Off
Imports VB = Microsoft.VisualBasic
Imports FastReport
Imports FastReport.Table
Imports SOLBEFEN.DB
Imports DRANOLOR
Imports CRIP

Partial Public Class CRUP

    ''' <summary>
    ''' Appends a four-cell row with a 10pt font and all four borders: the number k centred, then
    ''' str1, a fixed prompt text, and str2, each left-aligned. AutoSize lets the row height follow
    ''' the wrapped text.
    ''' </summary>
    Private Sub RowPPVor(ByRef tbTZPK As TableObject, k As Integer, str1 As String, str2 As String)
        Dim row As TableRow
        Dim cell As TableCell

        Dim font As Font = New Font("Times New Roman", 10)

        row = New TableRow
        tbTZPK.AddChild(row)
        row.AutoSize = True

        cell = New TableCell
        row.AddChild(cell)
        cell.Font = font
        cell.VertAlign = VertAlign.Center
        cell.HorzAlign = HorzAlign.Center
        cell.Border.Lines = (BorderLines.Left Or BorderLines.Right Or BorderLines.Top Or BorderLines.Bottom)
        cell.Text = k.ToString

        cell = New TableCell
        row.AddChild(cell)
        cell.Font = font
        cell.VertAlign = VertAlign.Center
        cell.HorzAlign = HorzAlign.Left
        cell.Border.Lines = (BorderLines.Left Or BorderLines.Right Or BorderLines.Top Or BorderLines.Bottom)
        cell.Text = str1

        cell = New TableCell
        row.AddChild(cell)
        cell.Font = font
        cell.VertAlign = VertAlign.Center
        cell.HorzAlign = HorzAlign.Left
        cell.Border.Lines = (BorderLines.Left Or BorderLines.Right Or BorderLines.Top Or BorderLines.Bottom)
        cell.Text = "Введите выполняемые виды работ"

        cell = New TableCell
        row.AddChild(cell)
        cell.Font = font
        cell.VertAlign = VertAlign.Center
        cell.HorzAlign = HorzAlign.Left
        cell.Border.Lines = (BorderLines.Left Or BorderLines.Right Or BorderLines.Top Or BorderLines.Bottom)
        cell.Text = str2

    End Sub

    ''' <summary>
    ''' Returns an empty string when vFormType is positive and differs from Me.FormType; the default
    ''' 0 always renders. Reads СрокОбучения and СрокОбученияМесяцев from the first row of Планы, so
    ''' that table needs at least one row. Example: values 4 and 6 give "4 года и 6 м.", or "4 года
    ''' и 6 месяцев" when LongMonth is True.
    ''' </summary>
    Public Function SrokNice(Optional ds As SOLBEFEN.dsSOLBEFEN = Nothing, Optional LongMonth As Boolean = False, Optional vFormType As Integer = 0) As String
        Dim vds As SOLBEFEN.dsSOLBEFEN
        vds = ds
        If ds Is Nothing Then vds = Me.PlanDS
        Dim strYears As String = ""
        Dim strMonth As String = ""
        If (vFormType > 0) Then
            If (vFormType <> Me.FormType) Then
                Return ""
            End If
        End If

        ' The unit word follows Russian number agreement for 1, 2–4 and 5–9. Any other value, such
        ' as 10 or an empty field, leaves strYears empty, so the result is just the raw value
        ' followed by a space.
        Select Case (vds.Планы(0))("СрокОбучения").ToString
            Case "1"
                strYears = "год"
            Case "2", "3", "4"
                strYears = "года"
            Case "5", "6", "7", "8", "9"
                strYears = "лет"
        End Select

        strYears = (vds.Планы(0))("СрокОбучения").ToString + " " + strYears
        strMonth = ""
        ' Only month values 1–12 select a word. For 0, empty or anything else strMonth stays "",
        ' and the " и …" month part below is skipped entirely.
        Select Case (vds.Планы(0))("СрокОбученияМесяцев").ToString
            Case "1"
                strMonth = "месяц"
            Case "2", "3", "4"
                strMonth = "месяца"
            Case "5", "6", "7", "8", "9", "10", "11", "12"
                strMonth = "месяцев"
        End Select

        If strMonth <> "" Then
            strYears = strYears + " и " + (vds.Планы(0))("СрокОбученияМесяцев").ToString + If(LongMonth = False, " м.", " " + strMonth)
        End If

        Return strYears
    End Function

    ''' <summary>
    ''' Applies the same year and month wording as SrokNice to the integers passed in, rather than
    ''' to plan data. Example: 2 and 0 give "2 года"; 1 and 3 with LongMonth give "1 год и 3
    ''' месяца". The ds argument has no effect on the returned text.
    ''' </summary>
    Public Function SrokForOPOP(vSrokYears As Integer, vSrokMonth As Integer, Optional ds As SOLBEFEN.dsSOLBEFEN = Nothing, Optional LongMonth As Boolean = False) As String
        Dim vds As SOLBEFEN.dsSOLBEFEN
        vds = ds
        If ds Is Nothing Then vds = Me.PlanDS
        Dim strYears As String = ""
        Dim strMonth As String = ""

        Select Case vSrokYears.ToString
            Case "1"
                strYears = "год"
            Case "2", "3", "4"
                strYears = "года"
            Case "5", "6", "7", "8", "9"
                strYears = "лет"
        End Select

        strYears = vSrokYears.ToString + " " + strYears
        strMonth = ""
        Select Case vSrokMonth.ToString
            Case "1"
                strMonth = "месяц"
            Case "2", "3", "4"
                strMonth = "месяца"
            Case "5", "6", "7", "8", "9", "10", "11", "12"
                strMonth = "месяцев"
        End Select

        If strMonth <> "" Then
            strYears = strYears + " и " + vSrokMonth.ToString + If(LongMonth = False, " м.", " " + strMonth)
        End If

        Return strYears
    End Function

    ''' <summary>
    ''' Adapts a report's semester header table, named by sNum, to a discipline's semester span n =
    ''' LastSemDisc − FirstSemDisc + 1, with nine slots available. Example: first 3, last 5 gives n
    ''' = 3. Columns Col{sNum}4..9 are hidden, and myCell{sNum}1..3 get "3", "4" and "5". Col{sNum}0
    ''' widens by 6·w·0.45 = 2.7w, and each of Col{sNum}1..3 widens by (9/3 − 1)·w·0.2 = 0.4w, where
    ''' w is the width of the last header cell filled.
    ''' </summary>
    Private Sub DiscSemColl(ByRef rep As FastReport.Report, vdis As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow, sNum As String, Optional ds As SOLBEFEN.dsSOLBEFEN = Nothing)
        Dim cell As TableCell = New TableCell
        Dim col As TableColumn = New TableColumn

        ' Starts just past the last used slot, so every column beyond the span is hidden. Columns
        ' missing from the report are skipped by the FindObject check rather than raising an
        ' error.
        For jj As Integer = LastSemDisc(vdis, ds, False) - FirstSemDisc(vdis, ds, False) + 2 To 9

            If (Not (IsNothing(rep.FindObject("Col" & sNum & (jj))))) Then
                CType(rep.FindObject("Col" & sNum & (jj)), TableColumn).Visible = False
            End If
        Next

        Dim wcell As Single = 0
        ' Unlike the hiding loop, this loop casts FindObject's result without a null check, so
        ' cells myCell{sNum}1..n must exist in the report.
        For ii As Integer = 1 To LastSemDisc(vdis, ds, False) - FirstSemDisc(vdis, ds, False) + 1

            cell = New TableCell
            cell = CType(rep.FindObject("myCell" & sNum & (ii)), TableCell)
            wcell = cell.Width
            cell.Text = If(Me.CountS > 0, CStr(FirstSemDisc(vdis, ds, False) + ii - 1), CStr(FirstSemDisc(vdis, ds, False) + ii - 1))
        Next

        ' Width is redistributed only when the span leaves unused slots. The freed width goes
        ' partly to column 0 and partly, divided evenly, to the visible semester columns; "/" is
        ' floating-point division here.
        If LastSemDisc(vdis, ds, False) - FirstSemDisc(vdis, ds, False) + 1 < 9 Then
            col = New TableColumn

            col = CType(rep.FindObject("Col" & sNum & (0)), TableColumn)
            col.Width = col.Width + (9 - (LastSemDisc(vdis, ds, False) - FirstSemDisc(vdis, ds, False) + 1)) * wcell * 0.45

            For jj As Integer = 1 To LastSemDisc(vdis, ds, False) - FirstSemDisc(vdis, ds, False) + 1

                col = New TableColumn
                col = CType(rep.FindObject("Col" & sNum & (jj)), TableColumn)
                col.Width = col.Width + (9 / (LastSemDisc(vdis, ds, False) - FirstSemDisc(vdis, ds, False) + 1) - 1) * wcell * 0.2

            Next

        End If

    End Sub

    ''' <summary>
    ''' Sums every value in varr and appends that total as one bold, centred, bordered 9pt cell to
    ''' the end of the row. An empty array yields "0".
    ''' </summary>
    Private Sub cellItogMIMEFEN(ByRef row As TableRow, varr As Single())
        Dim hh As Single = 0
        Dim cell As TableCell
        For i As Integer = 0 To varr.Length - 1
            hh = hh + varr(i)
        Next

        cell = New TableCell
        row.AddChild(cell)
        cell.Font = New Font("Times New Roman", 9, FontStyle.Bold)
        cell.Text = CStr(hh)
        cell.VertAlign = VertAlign.Center
        cell.HorzAlign = HorzAlign.Center
        cell.Border.Lines = (BorderLines.Left Or BorderLines.Right Or BorderLines.Top Or BorderLines.Bottom)
    End Sub

    ''' <summary>
    ''' Builds one eight-cell row: the caller's cell1 with the index, a new cell2 holding the
    ''' section-name prompt, a content prompt, and five value cells for s0..s4. cell2 is ByRef, so
    ''' the caller receives the newly created cell. The trailing line breaks on the prompt texts
    ''' keep the row tall enough for later manual entry.
    ''' </summary>
    Private Sub rowRazdelVor(ByRef myTable As TableObject, s0 As Single, s1 As Single, s2 As Single, s3 As Single, s4 As Single, ind As Integer, ByRef cell1 As TableCell, ByRef cell2 As TableCell)
        Dim row As TableRow
        Dim font As Font = New Font("Times New Roman", 9)

        Dim varr(4) As Single
        Dim cell As TableCell

        row = New TableRow
        cell = New TableCell

        varr(0) = s0
        varr(1) = s1
        varr(2) = s2
        varr(3) = s3
        varr(4) = s4

        myTable.AddChild(row)
        row.AutoSize = True


        row.AddChild(cell1)
        cell1.Font = font

        ' Option Strict Off lets the integer ind convert implicitly to text here.
        cell1.Text = ind
        cell1.VertAlign = VertAlign.Top
        cell1.HorzAlign = HorzAlign.Center
        cell1.Border.Lines = (BorderLines.Left Or BorderLines.Right Or BorderLines.Top Or BorderLines.Bottom)


        cell2 = New TableCell
        cell2.Font = font
        row.AddChild(cell2)
        cell2.Text = "Укажите наименование раздела" + vbCrLf + vbCrLf + vbCrLf + vbCrLf + vbCrLf + vbCrLf + vbCrLf
        cell2.VertAlign = VertAlign.Top
        cell2.HorzAlign = HorzAlign.Center
        cell2.Border.Lines = (BorderLines.Left Or BorderLines.Right Or BorderLines.Top Or BorderLines.Bottom)

        cell = New TableCell
        row.AddChild(cell)
        cell.Font = font
        cell.Text = "Заполните содержание раздела" + vbCrLf + vbCrLf + vbCrLf + vbCrLf + vbCrLf + vbCrLf + vbCrLf
        cell.VertAlign = VertAlign.Top
        cell.HorzAlign = HorzAlign.Center
        cell.Border.Lines = (BorderLines.Left Or BorderLines.Right Or BorderLines.Top Or BorderLines.Bottom)

        For ii As Integer = 0 To 4

            cell = New TableCell
            cell.Font = font
            row.AddChild(cell)
            cell.VertAlign = VertAlign.Center
            cell.HorzAlign = HorzAlign.Center
            cell.Border.Lines = (BorderLines.Left Or BorderLines.Right Or BorderLines.Top Or BorderLines.Bottom)

            ' A zero value is shown as "-" instead of "0".
            cell.Text = If(varr(ii) = 0, "-", CStr(varr(ii)))
        Next ii

    End Sub

    ''' <summary>
    ''' Appends a four-cell assessment row. The zero-based i is shown as i + 1, followed by a topic
    ''' placeholder, the competence text, and a fixed list of assessment forms.
    ''' </summary>
    Private Sub rowRazdelOcenka(ByRef myTable As TableObject,
                                font As Font,
                                i As Integer,
                                strComp As String)


        Dim row As TableRow
        row = New TableRow
        row.AutoSize = True
        myTable.AddChild(row)

        CellRazd(row, font, CStr(i + 1))
        CellRazd(row, font, "(наименование темы из раздела 5.1)")
        CellRazd(row, font, strComp)
        CellRazd(row, font, "Тест, контрольная работа, защита лабораторных работ, защита реферата, требования к курсовому проекту….")
    End Sub

    ''' <summary>
    ''' Creates a top, left-aligned, fully bordered cell, appends it to the row, and applies the
    ''' given font and text. It is shared by the assessment row builder.
    ''' </summary>
    Private Sub CellRazd(ByRef vrow As TableRow, Font As Font, str As String)
        Dim cell As TableCell


        cell = New TableCell
        vrow.AddChild(cell)
        cell.Font = Font
        cell.VertAlign = VertAlign.Top
        cell.HorzAlign = HorzAlign.Left
        cell.Border.Lines = (BorderLines.Left Or BorderLines.Right Or BorderLines.Top Or BorderLines.Bottom)
        cell.Text = str

    End Sub

    ''' <summary>
    ''' Spreads allH across varr in steps of ds, visiting elements round-robin from index 0 upward
    ''' when bPor is True, or from the last index downward otherwise. Any overshoot is then taken
    ''' off the starting element. Example: length 3, allH 5, ds 2, bPor True gives 2,2,2, a sum of
    ''' 6, and then varr(0) becomes 1, so the result is [1,2,2]. When allH is 0 or less, every
    ''' element stays 0. varr must be non-empty whenever allH is positive.
    ''' </summary>
    Private Sub RaspredHousre(ByRef varr As Single(), allH As Single, bPor As Boolean, Optional iStep As Integer = 2)
        Dim iSum As Single = 0
        Dim Razmer As Integer = varr.Length

        ' The step is 2 by default and drops to 1 when the form type is 2 or when the caller
        ' passes iStep = 1.
        Dim ds As Single = 2
        If (Me.FormType = 2 Or iStep = 1) Then
            ds = 1
        End If

        For i As Integer = 0 To Razmer - 1
            varr(i) = 0
        Next i
        Dim iCurrent As Integer = If(bPor, 0, Razmer - 1)
        Do While iSum < allH
            varr(iCurrent) = varr(iCurrent) + ds
            iSum = iSum + ds
            iCurrent = iCurrent + If(bPor, 1, -1)
            If bPor Then
                If iCurrent = Razmer Then
                    iCurrent = 0
                End If
            Else
                If iCurrent = -1 Then
                    iCurrent = Razmer - 1
                End If
            End If
        Loop

        ' The correction always lands on the starting element (index 0 or the last index), even
        ' when the final increment fell elsewhere.
        If iSum > allH Then
            If bPor Then
                varr(0) = varr(0) - (iSum - allH)
            Else
                varr(Razmer - 1) = varr(Razmer - 1) - (iSum - allH)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Appends a two-column row to a table grouped by competence. A non-empty str1 places the
    ''' caller's myCell as the row's first cell. An empty str1 inserts a blank cell instead and
    ''' extends myCell's RowSpan by one, so the earlier cell visually covers this row. The first
    ''' call for a group must therefore carry a non-empty str1. The second cell gets str2 padded
    ''' with three line breaks.
    ''' </summary>
    Public Sub Draw3CEll(ByRef myTable As TableObject,
                         ByRef myCell As TableCell,
                         Font As Font,
                         str1 As String,
                         str2 As String)

        Dim cell As TableCell = New TableCell
        Dim row As TableRow

        row = New TableRow
        myTable.AddChild(row)
        row.AutoSize = True

        If str1 <> "" Then
            row.AddChild(myCell)
            CellComp(myCell, Font, str1)

        Else
            cell = New TableCell
            row.AddChild(cell)
            CellComp(cell, Font, str1)
            myCell.RowSpan = myCell.RowSpan + 1
        End If

        cell = New TableCell
        row.AddChild(cell)
        CellComp(cell, Font, str2 + vbCrLf + vbCrLf + vbCrLf)
    End Sub

    ''' <summary>
    ''' Applies the common cell style used by the row builders: the given font, top-left alignment,
    ''' all four borders, and the text. It does not add the cell to a row.
    ''' </summary>
    Private Sub CellComp(ByRef vCell As TableCell, ByVal Font As Font, ByVal str As String)

        vCell.Font = Font
        vCell.VertAlign = VertAlign.Top
        vCell.HorzAlign = HorzAlign.Left
        vCell.Border.Lines = (BorderLines.Left Or BorderLines.Right Or BorderLines.Top Or BorderLines.Bottom)
        vCell.Text = str

    End Sub

    ''' <summary>
    ''' Uses the same first-column grouping as Draw3CEll, then appends str2, str3 and the grading
    ''' criteria cells. With flag True, the criteria depend on an exact match of str3 against three
    ''' assessment names. A table named "tComp3" gets four graded levels, and any other table gets
    ''' two. If str3 matches none of the names, no criteria cells are added and the row stays
    ''' shorter. With flag False, two fixed deadline criteria are added whatever str3 holds.
    ''' </summary>
    Public Sub Draw8CEll(ByRef vrep As Report,
                         ByRef myTable As TableObject,
                         ByRef myCell As TableCell,
                         Font1 As Font,
                         str1 As String,
                         str2 As String,
                         Optional flag As Boolean = False,
                         Optional str3 As String = "")

        Dim cell As TableCell = New TableCell
        Dim row As TableRow

        row = New TableRow
        myTable.AddChild(row)
        row.AutoSize = True

        If str1 <> "" Then
            row.AddChild(myCell)
            CellComp(myCell, Font1, str1)

        Else
            cell = New TableCell
            row.AddChild(cell)
            CellComp(cell, Font1, str1)
            myCell.RowSpan = myCell.RowSpan + 1
        End If

        cell = New TableCell
        row.AddChild(cell)
        CellComp(cell, Font1, str2)

        cell = New TableCell
        row.AddChild(cell)
        CellComp(cell, Font1, str3)

        If flag = True Then

            If str3 = "Тест" Then
                If myTable.Name = "tComp3" Then
                    CellNull(row, "Выполнение теста на 90-100%", Font1)
                    CellNull(row, "Выполнение теста на 80-90%", Font1)
                    CellNull(row, "Выполнение теста на 70-80%", Font1)
                    CellNull(row, "В тесте менее 70% правильных ответов", Font1)
                Else
                    CellNull(row, "Выполнение теста на 70-100%", Font1)
                    CellNull(row, "Выполнение менее 70%", Font1)

                End If

            End If

            If str3 = "Решение стандартных практических задач" Then
                If myTable.Name = "tComp3" Then
                    CellNull(row, "Задачи решены в полном объеме и получены верные ответы", Font1)
                    CellNull(row, "Продемонстрирован верный ход решения всех, но не получен верный ответ во всех задачах", Font1)
                    CellNull(row, "Продемонстрирован верный ход решения в большинстве задач", Font1)
                    CellNull(row, "Задачи не решены", Font1)

                Else
                    CellNull(row, "Продемонстрирован верный ход решения в большинстве задач", Font1)
                    CellNull(row, "Задачи не решены", Font1)
                End If
            End If

            If str3 = "Решение прикладных задач в конкретной предметной области" Then
                If myTable.Name = "tComp3" Then
                    CellNull(row, "Задачи решены в полном объеме и получены верные ответы", Font1)
                    CellNull(row, "Продемонстрирован верный ход решения всех, но не получен верный ответ во всех задачах", Font1)
                    CellNull(row, "Продемонстрирован верный ход решения в большинстве задач", Font1)
                    CellNull(row, "Задачи не решены", Font1)

                Else
                    CellNull(row, "Продемонстрирован верный ход решения в большинстве задач", Font1)
                    CellNull(row, "Задачи не решены", Font1)

                End If
            End If

        Else
            CellNull(row, "Выполнение работ в срок, предусмотренный в рабочих программах", Font1)
            CellNull(row, "Невыполнение работ в срок, предусмотренный в рабочих программах", Font1)
        End If

    End Sub
    ''' <summary>
    ''' Builds the same leading cells as Draw8CEll, and adds the four score-band cells only for a
    ''' table named "tComp3". bOne is ByRef and records whether Cell5..Cell2 have been placed. On
    ''' the first call they are added with their percentage bands and bOne is set True. On later
    ''' calls each band position gets a blank cell, and the matching shared cell's RowSpan grows by
    ''' one, so the bands span all the rows. The caller must reset bOne to False and supply fresh
    ''' cells for each new table.
    ''' </summary>
    Public Sub Draw8CEll_RPP(ByRef bOne As Boolean,
                             ByRef vrep As Report,
                             ByRef myTable As TableObject,
                             ByRef myCell As TableCell,
                             ByRef Cell5 As TableCell,
                             Cell4 As TableCell,
                             ByRef Cell3 As TableCell,
                             ByRef Cell2 As TableCell,
                             Font1 As Font,
                             str1 As String,
                             str2 As String,
                             Optional str3 As String = "")

        Dim cell As TableCell = New TableCell
        Dim row As TableRow

        row = New TableRow
        myTable.AddChild(row)
        row.AutoSize = True

        If str1 <> "" Then
            row.AddChild(myCell)
            CellComp(myCell, Font1, str1)

        Else
            cell = New TableCell
            row.AddChild(cell)
            CellComp(cell, Font1, str1)
            myCell.RowSpan = myCell.RowSpan + 1
        End If

        cell = New TableCell
        row.AddChild(cell)
        CellComp(cell, Font1, str2)

        cell = New TableCell
        row.AddChild(cell)
        CellComp(cell, Font1, str3)


        If myTable.Name = "tComp3" Then

            If bOne = False Then
                row.AddChild(Cell5)
                CellComp(Cell5, Font1, "Более 80% от максимально возможного количества баллов")

                row.AddChild(Cell4)
                CellComp(Cell4, Font1, "61%-80% от максимально возможного количества баллов")

                row.AddChild(Cell3)
                CellComp(Cell3, Font1, "41%-60% от максимально возможного количества баллов")

                row.AddChild(Cell2)
                CellComp(Cell2, Font1, "Менее 41% от максимально возможного количества баллов")
                bOne = True
            Else

                ' The loop counts down from 5 to 2 so the blank cells fill the same column order
                ' in which Cell5, Cell4, Cell3 and Cell2 were first added.
                For ii As Integer = 5 To 2 Step -1
                    cell = New TableCell
                    row.AddChild(cell)
                    CellComp(cell, Font1, "")

                    Select Case ii
                        Case 5
                            Cell5.RowSpan = Cell5.RowSpan + 1
                        Case 4
                            Cell4.RowSpan = Cell4.RowSpan + 1
                        Case 3
                            Cell3.RowSpan = Cell3.RowSpan + 1
                        Case 2
                            Cell2.RowSpan = Cell2.RowSpan + 1

                    End Select

                Next


            End If
        End If

    End Sub

    ''' <summary>
    ''' Appends a word-wrapped, top-centred, fully bordered criteria cell to the row, using the
    ''' given font and text.
    ''' </summary>
    Private Sub CellNull(ByRef vrow As TableRow, str As String, Font1 As Font)
        Dim cell As TableCell

        cell = New TableCell
        cell.Border.Lines = (BorderLines.Left Or BorderLines.Right Or BorderLines.Top Or BorderLines.Bottom)

        vrow.AddChild(cell)
        cell.Font = Font1
        cell.WordWrap = True
        cell.VertAlign = VertAlign.Top
        cell.HorzAlign = HorzAlign.Center
        cell.Border.Lines = (BorderLines.Left Or BorderLines.Right Or BorderLines.Top Or BorderLines.Bottom)
        cell.Text = str

    End Sub

End Class
