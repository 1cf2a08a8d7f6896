' Fills a FlexCell grid with a schedule of activity symbols, with one column per week and one
' block of rows per course, and adds merges, borders, colours, session marks and cell tags.
' FillCourses walks every course, semester and week, placing each week in its course block and
' carrying week numbers above 52 or below 1 into the next or previous block. FillActiveCourse
' draws only the active course into a fixed block that starts at row 10. When DeltaR is 0, both
' methods unlock the target region before writing and lock it again afterwards. Both call
' AddSesInWeek or RemoveSesInWeek before writing the day cells, so the ";Ses" tag suffix is still
' there when each cell tag is rebuilt as an s, d or p prefix followed by course, semester and week
' index. They finish by setting row heights and, for the print grid only, formatting a label
' column.
Imports FlexCell
Imports System.Windows.Forms

Partial Public Class CGDGyp

    ''' <summary>
    ''' Заполняет сетку фидбэк по всем курсам
    ''' </summary>
    ''' <param name="DeltaR">работает только для DeltaR = 0</param>
    Public Sub FillCourses(ByVal Grid As Grid, Optional ByVal DeltaR As Integer = 0, Optional ByVal DeltaC As Integer = 0, Optional ByVal CopyT As Integer = 0)
        ' 1 - для Word, 2 - для PDF
        With Grid
            myGYP.ChangeFirstAndLastCellCourses()
            Dim hasOutOfBorderContent As Boolean = False

            ' Rows per course block are one header row at StartCourseRow plus CountD day rows.
            ' With CountD = 6 a block spans seven rows, and its day rows are StartCourseRow + 1
            ' through StartCourseRow + 6.
            Dim CountM As Integer = CountD + 1

            Dim ActiveSymbol = myGYP(1)(1)
            ' DCol - 1 equals DeltaC and is added to every week number. Week 1 therefore lands in
            ' column 1 + DeltaC, and the 52 week columns run from DCol to DCol + 51.
            Dim DCol As Integer = 1 + DeltaC

            Dim SesSelector As Integer = 0

            If DeltaR = 0 Then
                ' With DeltaR = 0 the data region loses all borders and is unlocked so its cells
                ' can be rewritten. The region starts at row 9 in the new layout or row 3
                ' otherwise, and runs to row Rows - 1 and column Cols - 1. It is locked again once
                ' every course is written.
                .Range(If(myGYP.RUP.IsNewGYP, 9, 3), 1, .Rows - 1, .Cols - 1).Borders(EdgeEnum.Inside) = LineStyleEnum.None
                .Range(If(myGYP.RUP.IsNewGYP, 9, 3), 1, .Rows - 1, .Cols - 1).Borders(EdgeEnum.Outside) = LineStyleEnum.None
                .Range(If(myGYP.RUP.IsNewGYP, 9, 3), 1, .Rows - 1, .Cols - 1).Locked = False
            End If

            Dim currentSesInWeek As List(Of Integer) = Nothing
            Dim difPr As List(Of Integer) = Nothing
            For Each curs As CCourse In myGYP.AllCourses 'Для каждого курса:
                For Each semestr As CImestr In curs.AllIMestrs
                    semestr.SetSesInfo()
                    For Each week As CWeekItem In semestr.AllWeeks    'И для каждой недели:
                        ' Course 0 has each week number reset to the week's position, so its weeks
                        ' are placed by index rather than by their stored number.
                        If curs.Num = 0 And week.Index <> week.Num Then
                            week.Num = week.Index
                        End If

                        If week.Index = 1 Then
                            Dim first As Integer = week.Num
                        End If

                        Dim Course As Integer = curs.Num
                        Dim weekCol As Integer = week.Num
                        ' Week numbers past 52 spill into the next course row, and numbers below 1
                        ' into the previous one. For example, week 55 of course 1 lands in column
                        ' 3 of course 2, and week 0 of course 2 lands in column 52 of course 1.
                        ' The loops stop at course 0 and just past CountC.
                        If weekCol > 52 Then
                            Do While Course <= CountC And Course >= 0 And weekCol > 52
                                weekCol -= 52
                                Course += 1
                            Loop
                        ElseIf weekCol < 1 Then
                            Do While Course <= CountC And Course > 0 And weekCol < 1
                                weekCol += 52
                                Course -= 1
                            Loop
                        End If
                        ' When the wrap pushes a week past the last course block, nothing is drawn
                        ' for it. hasOutOfBorderContent is raised only if that week holds
                        ' something other than symbol 13.
                        If Course > CountC Then ' Это произойдёт, если количество курсов в графике превышает максимальное
                            For J As Integer = semestr.AllWeeks.Count To week.Index Step -1
                                If Not week.HasOnlySymbol(13) Then hasOutOfBorderContent = True
                                semestr.AllWeeks.Remove(week.Index)
                            Next J
                        Else
                            Dim RowF As Integer, RowL As Integer
                            Dim NeedMerge As Integer
                            ' For StartCourseRow(2) = 20 and CountD = 6, RowF is 21 and RowL is 26
                            ' before the DeltaR shift.
                            RowF = StartCourseRow(Course) + 1
                            RowL = StartCourseRow(Course) + CountM - 1
                            RowF += DeltaR
                            RowL += DeltaR
                            ' Turns the week number into a grid column. Week 5 goes to column 5
                            ' with DeltaC 0, or to column 6 with DeltaC 1.
                            weekCol += DCol - 1
                            ' The division yields a Double that VB rounds to even when it is
                            ' stored in the Integer. CountD 6 over 3 week days gives 2 grid rows
                            ' per day, 6 over 6 gives 1, and 6 over 4 (1.5) gives 2.
                            NeedMerge = CountD / week.CountD

                            If week.Entire Then
                                ' A week marked Entire shows one value, so its whole column in the
                                ' block becomes a single merged cell.
                                .Range(RowF, weekCol, RowL, weekCol).Merge()
                            Else
                                ' Unmerging first clears any merge left by an earlier fill, for
                                ' example when the week was Entire before.
                                .Range(RowF, weekCol, RowL, weekCol).MergeCells = False
                                If NeedMerge > 1 Then
                                    ' Merges consecutive groups of NeedMerge rows. Rows 21 to 26
                                    ' with NeedMerge 2 become 21–22, 23–24 and 25–26. The check
                                    ' below skips a final group that would run past RowL: with
                                    ' NeedMerge 4, rows 21–24 merge but 25–28 is skipped.
                                    For c = RowF To RowL Step NeedMerge
                                        If (c + NeedMerge - 1 <= RowL) Then
                                            .Range(c, weekCol, c + NeedMerge - 1, weekCol).Merge()
                                        End If
                                    Next
                                End If

                                If DeltaR <> 0 Then
                                    .Range(RowF, weekCol, RowL, weekCol).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                                    .Range(RowF, weekCol, RowL, weekCol).Borders(EdgeEnum.Inside) = LineStyleEnum.Thin
                                End If
                                'если начало не сходится, то сдвигаем 
                                If week.Index = 1 Then
                                    ' RowF moves past leading empty days of a semester's first
                                    ' week, so the thick border drawn below starts at the first
                                    ' filled day. With days 1 and 2 empty and NeedMerge 1, RowF
                                    ' goes from 21 to 23.
                                    For i As Integer = 1 To week.CountD
                                        If week.Day(i) IsNot Nothing Then Exit For
                                        RowF += NeedMerge
                                    Next
                                End If
                            End If 'If week.Entire

                            If Not week.HasOnlySymbol(13) Then
                                ' Only courses other than 0 get the thick outline on a semester's
                                ' first week, and only on the print grid, or on fGrid when CountI
                                ' is above 0.
                                If week.Index = 1 And curs.Num <> 0 And (Grid.Name = fGridPrint.Name Or (Grid.Name = fGrid.Name And CountI > 0)) Then
                                    .Range(RowF, weekCol, RowL, weekCol).Borders(EdgeEnum.Outside) = LineStyleEnum.Thick
                                End If
                                ' Session suffixes are set before the day cells are written. The
                                ' prefix step below prepends to the tag, so the ";Ses" it leaves
                                ' stays readable when the full tag is rebuilt.
                                If week.IsSes Then
                                    AddSesInWeek(Grid, week, weekCol, DeltaR, 0)
                                Else
                                    RemoveSesInWeek(Grid, week, weekCol, DeltaR, 0)
                                End If
                            Else
                                RemoveSesInWeek(Grid, week, weekCol, DeltaR, 0)
                            End If


                            SetColorInWeek(Grid, week, weekCol)
                            ' RowF is reset to the block's first day row, because the empty-day
                            ' shift above may have moved it and day cells are addressed from the
                            ' top of the block.
                            RowF = StartCourseRow(Course) + 1
                            RowF += DeltaR
                            For Dl As Integer = 1 To week.CountD
                                If week.Day(Dl) IsNot Nothing Then
                                    Dim C As Cell
                                    ' Day Dl sits at the top row of its merged group. With RowF 21
                                    ' and NeedMerge 2, day 3 is written to row 25.
                                    C = .Cell(RowF + ((Dl - 1) * NeedMerge), weekCol)
                                    ' If no symbol matches the day's activity code, the cell keeps
                                    ' its text and tag unchanged, including session marks and the
                                    ' s, d or p prefix.
                                    Dim Symb As CSymbol = myGYP.Symbol(week.Day(Dl).КодВидаДеятельности)
                                    If Symb IsNot Nothing Then
                                        C.Text = Symb.Symbol
                                        C.FontName = Symb.FontName
                                        If Symb.Code = 1 Then
                                            ' Both lists are recreated for every day with symbol
                                            ' code 1, so codes collected for one day do not leak
                                            ' into the next.
                                            difPr = New List(Of Integer)
                                            currentSesInWeek = New List(Of Integer)
                                            If CountS > 0 Then
                                                'если графики в семестре ссылаются на одинаковые сессии из ссылочных графиков, то заполняем только один день сессии
                                                If Not myGYP.RUP.PlanDS.ПараметрыПлана(0).DifPrInSes Then
                                                    ' A single 0 entry makes the loop below run once for
                                                    ' the day, with session 0.
                                                    currentSesInWeek.Add(0)
                                                ElseIf myGYP.RUP.PlanDS.ПараметрыПлана(0).DifPrInSes Then
                                                    'Если стоит галочка "Разные практики в сессии для разных групп", то будем обходить
                                                    currentSesInWeek = week.InSes(Dl)

                                                    ' If the day belongs to no session, the nearest
                                                    ' session is used, provided NearSes returns a
                                                    ' positive number. Otherwise the list stays empty,
                                                    ' difPr stays empty, and the cell keeps the plain
                                                    ' symbol.
                                                    If currentSesInWeek.Count = 0 Then
                                                        SesSelector = week.NearSes(Dl)

                                                        If SesSelector > 0 Then
                                                            currentSesInWeek.Add(SesSelector)
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                currentSesInWeek.Add(0)
                                            End If

                                            ' Course 0 collects no codes, so its cells keep the
                                            ' plain symbol.
                                            If curs.Num > 0 Then
                                                For Each SessionInSemester In currentSesInWeek
                                                    If myGYP.EduForm = 7 Then
                                                        'практики в сессии за заочной форме могут быть только технологическая и преддипломная
                                                        'но на тот случай, перестраховываемся
                                                        AddDifPrIfNeed(difPr, 7, curs, semestr, SessionInSemester, week.Day(Dl).Код)
                                                        AddDifPrIfNeed(difPr, 15, curs, semestr, SessionInSemester, week.Day(Dl).Код)
                                                        AddDifPrIfNeed(difPr, 8, curs, semestr, SessionInSemester, week.Day(Dl).Код)
                                                    ElseIf myGYP.EduForm = 11 Or myGYP.EduForm = 10 Then
                                                        AddDifPrIfNeed(difPr, 7, curs, semestr, SessionInSemester, week.Day(Dl).Код)
                                                        AddDifPrIfNeed(difPr, 22, curs, semestr, SessionInSemester, week.Day(Dl).Код)
                                                    Else
                                                        AddDifPrIfNeed(difPr, 6, curs, semestr, SessionInSemester, week.Day(Dl).Код)
                                                        AddDifPrIfNeed(difPr, 8, curs, semestr, SessionInSemester, week.Day(Dl).Код)
                                                        AddDifPrIfNeed(difPr, 7, curs, semestr, SessionInSemester, week.Day(Dl).Код)
                                                        AddDifPrIfNeed(difPr, 72, curs, semestr, SessionInSemester, week.Day(Dl).Код)
                                                        AddDifPrIfNeed(difPr, 15, curs, semestr, SessionInSemester, week.Day(Dl).Код)
                                                    End If
                                                Next
                                            End If

                                            ' The replacement text has a fixed position for each
                                            ' code, with a letter when the code was collected and
                                            ' a dash when it was not. In the general case {7, 15}
                                            ' gives "tdp-P--D". With EduForm 7, {8} gives
                                            ' "tdp--N--". With EduForm 10 or 11, {22} gives
                                            ' "tdp--S".
                                            If difPr.Count > 0 Then
                                                If myGYP.EduForm = 7 Then
                                                    C.Text = "tdp-" + If(difPr.Contains(7), "P", "-") + If(difPr.Contains(8), "N", "-") + If(difPr.Contains(15), "D", "-") + "-"
                                                ElseIf myGYP.EduForm = 11 Or myGYP.EduForm = 10 Then
                                                    C.Text = "tdp-" + If(difPr.Contains(7), "P", "-") + If(difPr.Contains(22), "S", "-")
                                                Else
                                                    C.Text = "tdp" + If(difPr.Contains(6), "Y", "-") + If(difPr.Contains(7), "P", "-") + If(difPr.Contains(8), "N", "-") + If(difPr.Contains(72), "R", "-") + If(difPr.Contains(15), "D", "-")
                                                End If
                                            End If
                                        End If

                                        ' The ".", "#" and "@" text marks are added only for CopyT
                                        ' 1, or for CopyT 2 when the readable-PDF print setting is
                                        ' on. Otherwise the day is distinguished by its tag prefix
                                        ' alone.
                                        Dim notFeedback As Boolean = CopyT = 2 AndAlso myGYP.RUP.Settings.Print.GYP_ReadablePDF

                                        ' The "." session mark is added only for courses other
                                        ' than 0, checked against the single day Dl.
                                        If (curs.Num > 0) And week.ContainsElementInSes(Dl, Dl) Then
                                            If CopyT = 1 OrElse notFeedback Then
                                                C.Text &= "."
                                            End If
                                        End If
                                        ' A re-attested day gets the "s" prefix even if it is also
                                        ' marked IsDist. Otherwise "d" is used for IsDist and "p"
                                        ' for all other days. The prefix is prepended to whatever
                                        ' tag the cell already carries.
                                        If week.Day(Dl).Переаттестована Then
                                            C.Tag = "s" + C.Tag
                                            If CopyT = 1 OrElse notFeedback Then
                                                C.Text &= "#"
                                            End If
                                        Else
                                            If week.Day(Dl).IsDist Then
                                                C.Tag = "d" + C.Tag
                                                If CopyT = 1 OrElse notFeedback Then
                                                    C.Text &= "@"
                                                End If
                                            Else
                                                C.Tag = "p" + C.Tag
                                            End If
                                        End If
                                    End If
                                    C = Nothing
                                End If
                            Next Dl

                            ' Only the first day cell of the week gets the full tag, keyed on day
                            ' 1's flags. For day 1 regular, course 2, semester 3, week index 4 and
                            ' a cell tag holding ";Ses", the tag becomes "p2;3;4;Ses". If day 1 is
                            ' Nothing, the cell tags keep only their prefixes.
                            If week.Day(1) IsNot Nothing Then
                                Dim newTag As String = If(week.Day(1).Переаттестована, "s", If(week.Day(1).IsDist, "d", "p"))

                                newTag += curs.Num & ";" & semestr.Num & ";" & week.Index & If(.Cell(RowF, weekCol).Tag.Contains(";Ses"), ";Ses", "")

                                .Cell(RowF, weekCol).Tag = newTag
                            End If
                        End If
                    Next week
                    ' The flag is not reset between semesters. Once an overflowing week sets it,
                    ' the message appears after this semester's weeks and again after every later
                    ' semester of this call.
                    If hasOutOfBorderContent Then MessageBox.Show("График превышает максимальное количество курсов, поэтому был усечен." & vbNewLine &
                        "Пожалуйста, перестройте график с учетом максимально возможного количества курсов, либо сообщите разработчику о том, что Вам нужно большее количество курсов(e-mail: plan@vendor.example).",
                                                                  "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Next semestr
            Next curs
            ' Locks the same region that was unlocked at the start, once all courses are drawn.
            If DeltaR = 0 Then
                .Range(If(myGYP.RUP.IsNewGYP, 9, 3), 1, .Rows - 1, .Cols - 1).Locked = True
            End If
            ' Row heights are set only after every cell has been written and merged.
            SetHeightRowsCourses(Grid, DeltaR, DeltaC)

            If Grid.Name = fGridPrint.Name Then 'А вот номера месяцев, дат и недель имеет смысл рисовать лишь в случае, когда мы заполняем fGridPrint!
                If myGYP.RUP.Settings.Print.GYP_HideEmptyCourses Then
                    ' For each course block, the 52 week columns are scanned. hasSymbolNotQuestion
                    ' starts True and turns False at the first cell whose text differs from symbol
                    ' 13's text, which ends the scan.
                    For CI As Integer = 0 To CountC
                        Dim RowF As Integer, RowL As Integer
                        RowF = StartCourseRow(CI) + 1 + DeltaR
                        RowL = StartCourseRow(CI) + CountM - 1 + DeltaR
                        Dim hasSymbolNotQuestion As Boolean = True

                        For colIdx As Integer = DCol To DCol + 52 - 1
                            ' A merged first cell stands for the whole column of the block, so
                            ' only its text is compared. Otherwise each day row is checked.
                            If .Cell(RowF, colIdx).MergeCell Then
                                If .Cell(RowF, colIdx).Text <> myGYP.Symbol(13).Symbol Then hasSymbolNotQuestion = False
                            Else
                                For rowIdx As Integer = RowF To RowL
                                    If .Cell(rowIdx, colIdx).Text <> myGYP.Symbol(13).Symbol Then
                                        hasSymbolNotQuestion = False
                                        Exit For
                                    End If
                                Next
                            End If
                            If Not hasSymbolNotQuestion Then Exit For
                        Next

                        ' Inside this branch GYP_HideEmptyCourses is already True, so the first
                        ' clause reduces to the block holding something other than symbol 13.
                        ' hideRows is assigned to Visible, so True keeps the rows shown. A block
                        ' of only symbol 13 is hidden, as is any course without contingent when
                        ' GYP_PrintCoursesWithCont is set.
                        Dim hideRows As Boolean = (Not hasSymbolNotQuestion OrElse (Not myGYP.RUP.Settings.Print.GYP_HideEmptyCourses)) AndAlso
                            (Not myGYP.RUP.Settings.Print.GYP_PrintCoursesWithCont OrElse HasContingent(CI))

                        ' RowF - 1 is the block's header row, which is shown or hidden together
                        ' with its day rows.
                        .Row(RowF - 1).Visible = hideRows

                        For rowIdx As Integer = RowF To RowL
                            .Row(rowIdx).Visible = hideRows
                        Next
                    Next CI
                End If

                Dim col As Integer = 1 + DeltaC
                ' The label column is inserted after all week cells are placed, so every week
                ' column moves one column right on the print grid.
                .InsertCol(col, 1)
                .Column(col).Width = 35
                .Column(col).Alignment = CType(8, AlignmentEnum)

                ' The range is given bottom row first and covers header rows 0 to 2, shifted by
                ' DeltaR.
                .Range(2 + DeltaR, col, 0 + DeltaR, col).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Range(2 + DeltaR, col, 0 + DeltaR, col).Borders(EdgeEnum.Inside) = LineStyleEnum.Thin

                .Cell(0 + DeltaR, col).Text = "Мес"
                .Cell(1 + DeltaR, col).Text = "Числа"
                .Cell(2 + DeltaR, col).Text = "Нед"

                ' Each course block's label cell is merged over its day rows and outlined together
                ' with the header row above it.
                For cl As Integer = 0 To CountC
                    Dim RowF As Integer, RowL As Integer
                    RowF = StartCourseRow(cl) + 1
                    RowL = StartCourseRow(cl) + CountM - 1
                    RowF += DeltaR
                    RowL += DeltaR
                    .Range(RowF, col, RowL, col).Merge()

                    ' Only courses 1 to 11 get a Roman numeral; course 0 and any higher course get
                    ' an empty label.
                    Select Case cl
                        Case 1
                            .Cell(RowF, col).Text = "I"
                        Case 2
                            .Cell(RowF, col).Text = "II"
                        Case 3
                            .Cell(RowF, col).Text = "III"
                        Case 4
                            .Cell(RowF, col).Text = "IV"
                        Case 5
                            .Cell(RowF, col).Text = "V"
                        Case 6
                            .Cell(RowF, col).Text = "VI"
                        Case 7
                            .Cell(RowF, col).Text = "VII"
                        Case 8
                            .Cell(RowF, col).Text = "VIII"
                        Case 9
                            .Cell(RowF, col).Text = "IX"
                        Case 10
                            .Cell(RowF, col).Text = "X"
                        Case 11
                            .Cell(RowF, col).Text = "XI"
                    End Select
                    .Range(RowF - 1, col, RowL, col).Borders(EdgeEnum.Inside) = LineStyleEnum.Thin
                    .Range(RowF - 1, col, RowL, col).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                Next cl

            End If
        End With
    End Sub

    ''' <summary>
    ''' Draws only myGYP.ActiveCourse into one fixed block whose header row is 9 and whose day cells
    ''' start at row 10. Both are shifted by DeltaR and deltaCourse, and isInsertFCol decides
    ''' whether a label column is inserted at column 1 or the existing column 1 is reused. Week
    ''' numbers are not wrapped here, and every present day cell gets the full tag, not only day 1.
    ''' </summary>
    Public Sub FillActiveCourse(ByVal Grid As Grid, Optional DeltaR As Integer = 0, Optional ByVal DeltaC As Integer = 0, Optional ByVal CopyT As Integer = 0, Optional ByVal deltaCourse As Integer = 0, Optional isInsertFCol As Boolean = False)
        ' 1 - для Word, 2 - для PDF
        With Grid
            Dim hasOutOfBorderContent As Boolean = False

            Dim CountM As Integer = CountD + 1

            Dim ActiveSymbol = myGYP(1)(1)

            ' DatePart with Monday as the first day returns 7 for a Sunday. If the active course's
            ' first date for semester 1 is a Sunday, every week moves one column to the right.
            Dim DCol As Integer = 1 + DeltaC + If(DatePart(Microsoft.VisualBasic.DateInterval.Weekday, myGYP.FirstDate(myGYP.ActiveCourse, 1), FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = 7, 1, 0)

            Dim SesSelector As Integer = 0

            ' Unlike FillCourses, the region always starts at row 9 plus deltaCourse, whatever the
            ' layout flag says.
            If DeltaR = 0 Then
                .Range((9) + deltaCourse, 1, .Rows - 1, .Cols - 1).Borders(EdgeEnum.Inside) = LineStyleEnum.None
                .Range((9) + deltaCourse, 1, .Rows - 1, .Cols - 1).Borders(EdgeEnum.Outside) = LineStyleEnum.None
                .Range((9) + deltaCourse, 1, .Rows - 1, .Cols - 1).Locked = False
            End If

            Dim currentSesInWeek As List(Of Integer) = Nothing
            Dim difPr As List(Of Integer) = Nothing

            'We only append data from active course
            'so we create new Enumerator
            Dim activeCourse As CCourse = myGYP.Course(myGYP.ActiveCourse)
            For Each semestr As CImestr In activeCourse.AllIMestrs
                semestr.SetSesInfo()
                For Each week As CWeekItem In semestr.AllWeeks    'И для каждой недели:
                    ' RowL = 9 + CountD, so with CountD = 7 the day rows are 10 to 16 before the
                    ' offsets.
                    Dim RowF As Integer = 10
                    Dim RowL As Integer = 9 + CountM - 1

                    Dim weekCol As Integer = week.Num

                    RowF += DeltaR + deltaCourse
                    RowL += DeltaR + deltaCourse

                    weekCol += DCol - 1
                    Dim NeedMerge As Integer = CountD / week.CountD

                    If week.Entire Then
                        .Range(RowF, weekCol, RowL, weekCol).Merge()
                    Else
                        .Range(RowF, weekCol, RowL, weekCol).MergeCells = False
                        If NeedMerge > 1 Then
                            For c = RowF To RowL Step NeedMerge
                                If (c + NeedMerge - 1 <= RowL) Then
                                    .Range(c, weekCol, c + NeedMerge - 1, weekCol).Merge()
                                End If
                            Next
                        End If

                        If DeltaR <> 0 Then
                            .Range(RowF, weekCol, RowL, weekCol).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                            .Range(RowF, weekCol, RowL, weekCol).Borders(EdgeEnum.Inside) = LineStyleEnum.Thin
                        End If

                        'если начало не сходится, то сдвигаем 
                        If week.Index = 1 Then
                            For i As Integer = 1 To week.CountD
                                If week.Day(i) IsNot Nothing Then Exit For
                                ' Leading empty days of a semester's first week move RowF down, so
                                ' the thick outline starts at the first filled day. RowF is reset
                                ' to row 10 before the day cells are written.
                                RowF += NeedMerge
                            Next
                        End If
                    End If 'If week.Entire

                    If Not week.HasOnlySymbol(13) Then
                        ' There is no course-number check here, so the active course gets the
                        ' first-week outline even when it is course 0.
                        If week.Index = 1 And (Grid.Name = fGridPrint.Name Or (Grid.Name = fGrid.Name And CountI > 0)) Then
                            .Range(RowF, weekCol, RowL, weekCol).Borders(EdgeEnum.Outside) = LineStyleEnum.Thick
                        End If
                        If week.IsSes Then
                            AddSesInWeek(Grid, week, weekCol, DeltaR, deltaCourse)
                        Else
                            RemoveSesInWeek(Grid, week, weekCol, DeltaR, deltaCourse)
                        End If
                    Else
                        RemoveSesInWeek(Grid, week, weekCol, DeltaR, deltaCourse)
                    End If

                    SetColorInWeek(Grid, week, weekCol)
                    RowF = 10

                    RowF += DeltaR + deltaCourse
                    ' firstD records the row of the first missing day. lastD records the row of
                    ' the first present day after that gap, or one group past the last day if the
                    ' gap runs to the end.
                    Dim firstD As Integer = 0
                    Dim lastD As Integer = 0
                    For Dl As Integer = 1 To week.CountD
                        If week.Day(Dl) IsNot Nothing Then
                            ' lastD is set only once, at the first present day after the first
                            ' gap. Later gaps do not change either value.
                            If firstD > 0 And lastD = 0 Then
                                lastD = RowF + (Dl - 1) * NeedMerge
                            End If
                            Dim C As Cell
                            C = .Cell(RowF + (Dl - 1) * NeedMerge, weekCol)
                            Dim Symb As CSymbol = myGYP.Symbol(week.Day(Dl).КодВидаДеятельности)
                            If Symb IsNot Nothing Then
                                C.Text = Symb.Symbol
                                C.FontName = Symb.FontName
                                If Symb.Code = 1 Then
                                    difPr = New List(Of Integer)
                                    currentSesInWeek = New List(Of Integer)
                                    If CountS > 0 Then
                                        If Not myGYP.RUP.PlanDS.ПараметрыПлана(0).DifPrInSes Then
                                            currentSesInWeek.Add(0)
                                        ElseIf myGYP.RUP.PlanDS.ПараметрыПлана(0).DifPrInSes Then
                                            'Pokazhem raznye praktiki v sessii dlya raznyh gupp na feedbeke
                                            currentSesInWeek = week.InSes(Dl)

                                            If currentSesInWeek.Count = 0 Then
                                                SesSelector = week.NearSes(Dl)

                                                If SesSelector > 0 Then
                                                    currentSesInWeek.Add(SesSelector)
                                                End If
                                            End If
                                        End If
                                    Else
                                        currentSesInWeek.Add(0)
                                    End If

                                    For Each SessionInSemester In currentSesInWeek
                                        If myGYP.EduForm = 7 Then
                                            'практики в сессии за заочной форме могут быть только технологическая и преддипломная
                                            'но на тот случай, перестраховываемся
                                            AddDifPrIfNeed(difPr, 7, activeCourse, semestr, SessionInSemester, week.Day(Dl).Код)
                                            AddDifPrIfNeed(difPr, 15, activeCourse, semestr, SessionInSemester, week.Day(Dl).Код)
                                            AddDifPrIfNeed(difPr, 8, activeCourse, semestr, SessionInSemester, week.Day(Dl).Код)
                                        ElseIf myGYP.EduForm = 11 Or myGYP.EduForm = 10 Then
                                            AddDifPrIfNeed(difPr, 7, activeCourse, semestr, SessionInSemester, week.Day(Dl).Код)
                                            AddDifPrIfNeed(difPr, 22, activeCourse, semestr, SessionInSemester, week.Day(Dl).Код)
                                        Else
                                            AddDifPrIfNeed(difPr, 6, activeCourse, semestr, SessionInSemester, week.Day(Dl).Код)
                                            AddDifPrIfNeed(difPr, 8, activeCourse, semestr, SessionInSemester, week.Day(Dl).Код)
                                            AddDifPrIfNeed(difPr, 7, activeCourse, semestr, SessionInSemester, week.Day(Dl).Код)
                                            AddDifPrIfNeed(difPr, 72, activeCourse, semestr, SessionInSemester, week.Day(Dl).Код)
                                            AddDifPrIfNeed(difPr, 15, activeCourse, semestr, SessionInSemester, week.Day(Dl).Код)
                                        End If
                                    Next

                                    If difPr.Count > 0 Then
                                        If myGYP.EduForm = 7 Then
                                            C.Text = "tdp-" + If(difPr.Contains(7), "P", "-") + If(difPr.Contains(8), "N", "-") + If(difPr.Contains(15), "D", "-") + "-"
                                        ElseIf myGYP.EduForm = 11 Or myGYP.EduForm = 10 Then
                                            C.Text = "tdp-" + If(difPr.Contains(7), "P", "-") + If(difPr.Contains(22), "S", "-")
                                        Else
                                            C.Text = "tdp" + If(difPr.Contains(6), "Y", "-") + If(difPr.Contains(7), "P", "-") + If(difPr.Contains(8), "N", "-") + If(difPr.Contains(72), "R", "-") + If(difPr.Contains(15), "D", "-")
                                        End If
                                    End If
                                End If

                                ' Every grid row of the day's merged group gets the colour. Days
                                ' whose symbol code is 15 get the RGB (214, 47, 41) text colour,
                                ' and all others get black.
                                For clr As Integer = RowF + (Dl - 1) * NeedMerge To RowF + Dl * NeedMerge - 1
                                    .Cell(clr, weekCol).ForeColor = If((Symb.Code = 15), System.Drawing.Color.FromArgb(214, 47, 41), System.Drawing.Color.Black)
                                Next

                                ' The text marks below follow the same CopyT rule as in
                                ' FillCourses. The "." check has no course-number condition here.
                                Dim notFeedback As Boolean = CopyT = 2 AndAlso myGYP.RUP.Settings.Print.GYP_ReadablePDF

                                If week.ContainsElementInSes(Dl, Dl) Then
                                    If CopyT = 1 OrElse notFeedback Then
                                        C.Text &= "."
                                    End If
                                End If
                                If week.Day(Dl).Переаттестована Then
                                    C.Tag = "s" + C.Tag
                                    If CopyT = 1 OrElse notFeedback Then
                                        C.Text &= "#"
                                    End If
                                Else
                                    If week.Day(Dl).IsDist Then
                                        C.Tag = "d" + C.Tag
                                        If CopyT = 1 OrElse notFeedback Then
                                            C.Text &= "@"
                                        End If
                                    Else
                                        C.Tag = "p" + C.Tag
                                    End If
                                End If
                            End If
                            C = Nothing
                        ElseIf firstD = 0 Then
                            firstD = RowF + (Dl - 1) * NeedMerge
                        End If
                    Next Dl
                    ' Example: with RowF 10, NeedMerge 1 and CountD 7, days 1–3 present and 4–7
                    ' missing give firstD 13. Because the gap runs to the end, lastD becomes 17.
                    If firstD > 0 And lastD = 0 Then
                        lastD = RowF + CountD * NeedMerge
                    End If

                    ' Fills in a partial first or last week. In semester 1, week 1 with days 1–2
                    ' missing gives firstD 10 and lastD 12, and 12 < 17 merges rows 10–11 in grey.
                    ' In the final semester's last week, the example above (13 > 10) merges rows
                    ' 13–16 in grey.
                    If ((semestr.Num = 1 And week.Num = 1 And lastD < RowF + CountD) Or
                        (semestr.Num = activeCourse.AllIMestrs.Count And week.Num = semestr.LastWeek.Num And firstD > RowF)) And
                        firstD > 0 And lastD > 0 And firstD < lastD Then
                        .Range(firstD, weekCol, lastD - 1, weekCol).Merge()
                        .Range(firstD, weekCol, lastD - 1, weekCol).BackColor = cLightGray
                    End If

                    ' Each present day gets the full tag built from its own flags, using the week
                    ' index rather than its number. Active course 3, semester 5, week index 2 and
                    ' a distance day give "d3;5;2", with ";Ses" kept if the cell had it.
                    For Dl As Integer = 1 To week.CountD
                        If week.Day(Dl) IsNot Nothing Then
                            Dim newTag As String = If(week.Day(Dl).Переаттестована, "s", If(week.Day(Dl).IsDist, "d", "p"))

                            newTag += myGYP.ActiveCourse & ";" & semestr.Num & ";" & week.Index & If(.Cell(RowF + (Dl - 1) * NeedMerge, weekCol).Tag.Contains(";Ses"), ";Ses", "")

                            .Cell(RowF + (Dl - 1) * NeedMerge, weekCol).Tag = newTag
                        End If
                    Next Dl
                Next week
                If hasOutOfBorderContent Then MessageBox.Show("График превышает максимальное количество курсов, поэтому был усечен." & vbNewLine &
                    "Пожалуйста, перестройте график с учетом максимально возможного количества курсов, либо сообщите разработчику о том, что Вам нужно большее количество курсов(e-mail: plan@vendor.example).",
                                                            "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Next semestr
            If DeltaR = 0 Then
                .Range((9) + deltaCourse, 1, .Rows - 1, .Cols - 1).Locked = True
            End If

            ' The row height routine here takes deltaCourse, matching the fixed block layout.
            SetHeightRowsCourseNew(Grid, DeltaR, DeltaC, deltaCourse)

            If Grid.Name = fGridPrint.Name Then 'А вот номера месяцев, дат и недель имеет смысл рисовать лишь в случае, когда мы заполняем fGridPrint!
                Dim weekNames As New List(Of String)({"Пн", "Вт", "Ср", "Чт", "Пт", "Сб", "Вс"})
                Dim col As Integer = 1
                ' Without isInsertFCol, column 1 is reformatted and its label text overwritten in
                ' place rather than shifting the week columns.
                If isInsertFCol = True Then
                    .InsertCol(col, 1)
                End If
                .Column(col).Width = 35
                .Column(col).Alignment = CType(8, AlignmentEnum)
                ' Header rows 0 to 8 are labelled with the month row at 0, the seven day names at
                ' rows 1 to 7, and the week row at 8.
                .Range(8 + DeltaR + deltaCourse, col, 0 + DeltaR + deltaCourse, col).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
                .Range(8 + DeltaR + deltaCourse, col, 0 + DeltaR + deltaCourse, col).Borders(EdgeEnum.Inside) = LineStyleEnum.Thin
                .Cell(0 + DeltaR + deltaCourse, col).Text = "Мес"
                For dayForWeek As Integer = 0 To weekNames.Count - 1
                    .Cell(1 + DeltaR + dayForWeek + deltaCourse, col).Text = weekNames(dayForWeek)
                Next
                .Cell(8 + DeltaR + deltaCourse, col).Text = "Нед"

                Dim RowF As Integer
                Dim RowL As Integer
                RowF = 10
                RowL = 9 + CountM - 1

                RowF += DeltaR + deltaCourse
                RowL += DeltaR + deltaCourse
                ' The loop stops at Count - 2, so the first six day names are written down the day
                ' rows starting at RowF.
                For dayF As Integer = 0 To weekNames.Count - 2
                    .Cell(RowF + dayF, col).Text = weekNames(dayF)
                Next
                .Range(RowF - 1, col, RowL, col).Borders(EdgeEnum.Inside) = LineStyleEnum.Thin
                .Range(RowF - 1, col, RowL, col).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin

            End If
        End With
    End Sub

    ''' <summary>
    ''' Marks the cells of a week's days with a ";Ses" tag suffix when their rows fall in a session,
    ''' and strips it when they do not. Rows start at row 10 in the new layout or at FirstRowWeek
    ''' otherwise, plus the offsets. Days that are Nothing are left untouched.
    ''' </summary>
    Private Sub AddSesInWeek(ByVal grid As Grid, ByVal Week As CWeekItem, ByVal Cl As Integer, deltaR As Integer, deltaCourse As Integer)
        With grid
            Dim RowF As Integer = If(myGYP.RUP.IsNewGYP, 10, FirstRowWeek(Week)) + deltaR + deltaCourse
            Dim NeedMerge As Integer = CountD / Week.CountD
            If Week.ParentImestr.ParentCourse.Num = 5 Then Dim s As String = .Cell(RowF, Cl).Tag
            ' An Entire week checks only its first cell, using element range 1 to NeedMerge,
            ' because that cell is merged over the whole column.
            For Dl As Integer = 0 To If(Week.Entire, 0, Week.CountD - 1)
                If Week.Day(1 + Dl) IsNot Nothing Then
                    ' The session check takes grid-row units. With NeedMerge 2, loop step Dl 1
                    ' tests elements 3 to 4 and tags cell RowF + 2. Appending does not check for
                    ' an existing suffix, while Replace removes every occurrence.
                    If Week.ContainsElementInSes(Dl * NeedMerge + 1, Dl * NeedMerge + NeedMerge) Then
                        .Cell(RowF + (Dl * NeedMerge), Cl).Tag &= ";Ses"
                    Else
                        .Cell(RowF + (Dl * NeedMerge), Cl).Tag = .Cell(RowF + (Dl * NeedMerge), Cl).Tag.Replace(";Ses", "")
                    End If
                End If
            Next Dl
        End With
    End Sub

    ''' <summary>
    ''' Strips the ";Ses" suffix from the tags of a week's present day cells, using the same row
    ''' origin and grouping as AddSesInWeek. It is used for non-session weeks and for weeks holding
    ''' only symbol 13.
    ''' </summary>
    Private Sub RemoveSesInWeek(ByVal grid As Grid, ByVal Week As CWeekItem, ByVal Cl As Integer, deltaR As Integer, deltaCourse As Integer)
        With grid
            Dim RowF As Integer
            RowF = If(myGYP.RUP.IsNewGYP, 10, FirstRowWeek(Week)) + deltaR + deltaCourse
            Dim NeedMerge As Integer = CountD / Week.CountD

            ' Only the first cell is cleared for an Entire week, since that cell spans the whole
            ' column.
            For Dl As Integer = 0 To If(Week.Entire, 0, Week.CountD - 1)
                If Week.Day(1 + Dl) IsNot Nothing Then
                    .Cell(RowF + (Dl * NeedMerge), Cl).Tag = .Cell(RowF + (Dl * NeedMerge), Cl).Tag.Replace(";Ses", "")
                End If
            Next Dl
        End With
    End Sub

End Class
