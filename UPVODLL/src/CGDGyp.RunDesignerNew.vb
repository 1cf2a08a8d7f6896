' Draws the headers of the schedule grids for the active course and of the session table.
' RunDesignerNew turns the course's first and last dates into a day count and a week count, writes
' day numbers into seven weekday rows with one column per week, merges month titles and partial
' weeks, and adds merged grey rows under the header. ChangeNumWeeks redoes only the week numbers,
' and the session methods build the session header, then its names, then its column visibility.
' Every grid change sits between RemoveHandler_Grid or RemoveHandler_SesGrid and the matching
' AddHandler call, which gets back the string the remove call returned.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports SOLBEFEN
Imports SOLBEFEN.ELTARIOModule
Imports FlexCell
Imports SOLBEFEN.dsSOLBEFEN.АрхПланыГрафикиЯчейкиDataTable
Imports SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиDataTable
Imports SOLBEFEN.dsSOLBEFEN.ИдентификаторыПланаDataTable
Imports DRANOLOR.classes

Partial Public Class CGDGyp
#Region " Variables of class "

#Region "Переменные для работы с грид таблицей"

#End Region 'Переменные для работы с грид таблицей

#End Region 'Variables of class


#Region "__ Методы (функции, процедуры) для работы с грид-таблицей"

    ''' <summary>
    ''' deltaR, deltaC and deltaCourse shift the whole header. The print grid keeps its rows and
    ''' gets 9 + deltaR more, so several headers can be stacked. Any other grid is reset to exactly
    ''' this header. fill = True also runs FillData at the end.
    ''' </summary>
    Public Sub RunDesignerNew(ByRef grid As Grid, Optional ByVal deltaR As Integer = 0, Optional ByVal deltaC As Integer = 0, Optional ByVal fill As Boolean = False, Optional ByVal deltaCourse As Integer = 0)
        ' Grid events are off while the header is rebuilt; oldsll is passed back to
        ' AddHandler_Grid as the last step.
        Dim oldsll As String = RemoveHandler_Grid(grid)
        Dim MonthRow As Integer
        Dim WeekDayFirstRow As Integer
        Dim WeekDayRow As Integer
        Dim i As Integer
        Dim WeekDayFirstCol As Integer
        Dim WeekDays As New List(Of String)
        WeekDays.Add("Пн")
        WeekDays.Add("Вт")
        WeekDays.Add("Ср")
        WeekDays.Add("Чт")
        WeekDays.Add("Пт")
        WeekDays.Add("Сб")
        WeekDays.Add("Вс")

        ' Works out to deltaC: the weekday labels and day numbers start in column deltaC.
        WeekDayFirstCol = 1 + deltaC - 1

#Region " Для определения первой/последней недели, состоящей из 7 или 6 дней"
        Dim Dlina1Week As Boolean = False

        Dim Dlina2Week As Boolean = False
#End Region

        Dim lastDay As Date

#Region "[Shag 1] Определение общего количества дней всего графика ( количество выделенных столбцов таблицы Excel )"

        ' Only for the last course, and only when the cells table has a dated cell for this plan
        ' and course, is the latest such date used as the end of the grid.
        If myGYP.ActiveCourse = myGYP.CountC AndAlso Not IsDBNull(myGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(DateElementGYP)", "КодГрафика=" & myGYP.RUP.MyPlanRow.КодГрафика & " and Курс=" & myGYP.CountC)) Then
            lastDay = myGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(DateElementGYP)", "КодГрафика=" & myGYP.RUP.MyPlanRow.КодГрафика & " and Курс=" & myGYP.CountC)
            ' есть дата последнего дня лета
            Dim DrawDopDayRows() As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиЯчейкиRow
            DrawDopDayRows = myGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("DateElementGYP = #" & lastDay.ToString("MM/dd/yyyy") & "#")
            If DrawDopDayRows.Length > 0 Then
                ' Moves the end date forward by 6 / КоличествоЧастейВНеделе - 1 days. Two parts
                ' gives 2 more days, three parts gives 1, and one part gives 5.
                lastDay = DateAdd(DateInterval.Day, (6 / DrawDopDayRows(0).КоличествоЧастейВНеделе) - 1, lastDay)
            End If
        End If
#End Region

        'Чтение и обработка данных таблицы Справочник ГрафикиСеместры
        '-------------------------------------------------------------------------------------
        'поиск СТАРТОВОГО семестра в ActiveCourse
        Dim s() As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиСеместрыRow = myGYP.RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & myGYP.RUP.MyPlanRow.КодГрафика & " and Курс=" & myGYP.ActiveCourse & " and Семестр=1")
        ' A long first week makes the first two week columns share number 1; see the merge further
        ' down.
        If s.Length > 0 Then Dlina1Week = s(0).ДлиннаяПерваяНеделя
        '---------------------------------------------------------------------------------------

        '---------------------------------------------------------------------------------------
        ' проверка выполнения последнего семестра
        s = myGYP.RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & myGYP.RUP.MyPlanRow.КодГрафика & " and Курс=" & myGYP.ActiveCourse & " and Семестр=" & CountI)
        If s.Length > 0 Then
            ' The flag comes from the row for semester CountI of the active course. If no row
            ' matches, it stays False.
            Dlina2Week = s(0).ДлиннаяПоследняяНеделя
        End If

        '########################################
#Region " БЛОК An47 Для ПОКАЗА В ПОЛЕ ИНФОРМАЦИОННОГО ПАНЕЛЯ ПЕРИОД/ИТ "

        myGYP.VisibleDate = True
        myGYP.VisibleMonth = True

#End Region

        FirstDate = myGYP.FirstDate(myGYP.ActiveCourse, 1)

        uchYear = DatePart(DateInterval.Year, FirstDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)

        ' для ДПО 1 курсы всегда идут летом
        If myGYP.RUP.EduDPO AndAlso myGYP.CountC = 1 Then
            ' In this branch the end date is the last date of semester ActiveImestr, and any date
            ' taken from the cells is dropped.
            lastDay = myGYP.LastDate(myGYP.ActiveCourse, myGYP.ActiveImestr)
        Else
            ' A course that is not the last ends the day before the next course starts; the last
            ' course keeps the date found from its cells, or without dated cells ends with its last semester.
            lastDay = If(myGYP.ActiveCourse < myGYP.CountC,
                         DateAdd(DateInterval.Day, -1, myGYP.FirstDate(myGYP.ActiveCourse + 1, 1)),
                         If(lastDay = Date.MinValue, myGYP.LastDate(myGYP.ActiveCourse, CountI), lastDay))
        End If

        Dim weekCnt As Integer 'для высчитывания количества дней//Недель в выбранном учебном году
        Dim dayCnt As Integer 'для высчитывания количества дней//Недель в выбранном учебном году
        'Временная панель: определение количества дней выделенного курса и года обучения
        weekCnt = DatePart(DateInterval.WeekOfYear, FirstDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)
        ' Both counts include both ends. If FirstDate is a Wednesday and lastDay is the Sunday 11
        ' days later, dayCnt = 12. CountWeeks = 1 Monday crossed + 1 = 2.
        dayCnt = DateDiff(DateInterval.Day, FirstDate, lastDay, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
        CountWeeks = DateDiff(DateInterval.WeekOfYear, FirstDate, lastDay, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) + 1

        myGYP.RUP.needToUpdateGYP = False

        ' пересчет колонок и строк
        If grid.Name <> fGridPrint.Name Then
            grid.Cols = 1 + deltaC
        End If
        ' Adding rows on the print grid leaves the headers of earlier courses in place.
        grid.Rows = If(grid.Name = fGridPrint.Name,
                       grid.Rows + (9 + deltaR),
                       9 + deltaR)

        If grid.Name = fGridPrint.Name Then
            ' The print grid only ever grows wider, so it fits the widest course already drawn.
            If 1 + CountWeeks + deltaC > grid.Cols Then grid.Cols += 1 + CountWeeks + deltaC - grid.Cols
            Dim BaseCol = grid.Cols - 1
            'для варианта с семестром расширить таблицу до конца семестра
            If grid.Cols < If(CountI = 1, 30, 15) Then
                grid.Cols = If(CountI = 1, 30, 15)
                For i = BaseCol To grid.Cols - 1
                    grid.Column(i).Width = grid.Column(BaseCol).Width
                Next
            End If
        Else
            ' Here the column count becomes 1 + CountWeeks, which replaces the 1 + deltaC set
            ' above.
            grid.Cols = 1 + CountWeeks
        End If

        MonthRow = 0 + deltaR + deltaCourse
        WeekDayFirstRow = 1 + deltaR + deltaCourse
        WeekDayRow = 8 + deltaR + deltaCourse

        If grid.Name <> fGridPrint.Name Then
            ' Freezes every row from the month row down to the week-number row.
            grid.FixedRows = WeekDayRow + 1
        End If

        '===============================
        'Заголовок с номерами недель
        '===============================
        grid.Cell(WeekDayRow, 0).Text = "Нед."
        grid.Row(WeekDayRow).Visible = myGYP.VisibleNum

        For i = 1 To grid.Cols - 1
            ' With deltaC = 0 and no long first week, column i shows i. With a long first week,
            ' columns 1 and 2 both show 1 and column 3 shows 2, so the numbers still end at the
            ' right week.
            grid.Cell(WeekDayRow, i).Text = i - 1 - deltaC + If(Dlina1Week And i > 1, 0, 1)
            grid.Cell(WeekDayRow, i).BackColor = Color.White
            With grid.Column(i)
                .Width = 20
                .Alignment = AlignmentEnum.CenterGeneral
            End With
        Next
        If Dlina1Week Then grid.Range(WeekDayRow, 1, WeekDayRow, 2).Merge()
        ' When the grid is exactly as wide as the weeks, the last two columns are merged. On a
        ' widened print grid, columns CountWeeks and CountWeeks + 1 are merged instead.
        If Dlina2Week Then
            grid.Range(WeekDayRow,
                       If(grid.Cols = 1 + CountWeeks,
                          grid.Cols - 2,
                          1 + CountWeeks - 1),
                       WeekDayRow,
                       If(grid.Cols = 1 + CountWeeks,
                          grid.Cols - 1,
                          1 + CountWeeks)
                      ).Merge()
        End If

        '===============================
        ' "Строка с номерами месяцев"
        '===============================

        grid.Cell(MonthRow, WeekDayFirstCol).Text = "Мес."
        grid.Row(MonthRow).Height = 25
        'Формирование названий дней недели
        '=========================================
        grid.Range(WeekDayFirstRow, 0, WeekDayFirstRow + WeekDays.Count - 1, 0).MergeCells = False
        For i = 0 To WeekDays.Count - 1
            grid.Cell(WeekDayFirstRow + i, WeekDayFirstCol).Text = WeekDays(i)
        Next
        ' The last label (Вс) gets the same colour the loop below uses for days off.
        grid.Cell(WeekDayFirstRow + WeekDays.Count - 1, WeekDayFirstCol).ForeColor = Color.FromArgb(&HD6, &H2F, &H29)
        For j = 0 To WeekDays.Count - 1
            grid.Row(WeekDayFirstRow + j).Visible = True
            grid.Row(WeekDayFirstRow + j).Height = 20
        Next
        grid.Row(MonthRow).Visible = True

        Dim begCol As Integer
        begCol = 1
        'для расчета дней
        Dim wd As Integer
        'текущий день
        Dim currDate As Date
        currDate = FirstDate
        Dim iCol As Integer     'текущий столбец
        Dim begiCol As Integer  'начальный столбец текущей недели
        Dim curM As Integer     'текущий номер месяца
        currDate = FirstDate
        iCol = 1
        begiCol = iCol
        curM = DatePart(DateInterval.Month, currDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)
        dtNPDTable = clsNPD.FillData(Constants.OfflineDB)

        ' There is one step per day, and the day number goes in the row of its weekday (Monday =
        ' 1). iCol moves to the next column only after a Sunday or after the last day, so each
        ' column holds one week.
        For wd = 1 To dayCnt
            Dim weekDayNum As Integer = DatePart(DateInterval.Weekday, currDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)
            grid.Cell(WeekDayFirstRow + weekDayNum - 1, WeekDayFirstCol + iCol).Text = currDate.Day
            '===============================
            ' "Выходные дни помечать красным"
            '===============================
            If myGYP.RUP.PlanDS.ПланыГрафикиЯчейки.Select("DateElementGYP=#" & currDate.ToString("MM/dd/yyyy") & "# and КодВидаДеятельности=" & 15).Length > 0 Then
                grid.Cell(WeekDayFirstRow + weekDayNum - 1, WeekDayFirstCol + iCol).ForeColor = Color.FromArgb(&HD6, &H2F, &H29)
            End If
            If weekDayNum = 7 OrElse wd = dayCnt Then
                If weekDayNum = 7 Then
                    '===============================
                    ' "Выходные дни помечать красным"
                    '===============================
                    grid.Cell(WeekDayFirstRow + weekDayNum - 1, WeekDayFirstCol + iCol).ForeColor = Color.FromArgb(&HD6, &H2F, &H29)
                End If
                'Определение номера месяца+заполнение заголовок месяца
                If Not (DatePart(DateInterval.Month, currDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = curM) Or (Not (DatePart(DateInterval.Month, DateAdd(DateInterval.Day, 1, currDate), FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = curM)) Or wd = dayCnt Then
                    ' Merges the month row over the weeks from begiCol to iCol. begCol and begiCol
                    ' start equal and move by the same amount, so they stay equal.
                    grid.Range(MonthRow, WeekDayFirstCol + begCol, MonthRow, WeekDayFirstCol + begCol + (iCol - begiCol)).Merge()
                    'Формирование заголовка месяца
                    If (iCol - begiCol) > 1 Then
                        ' The month name is written only when the block is at least three week
                        ' columns wide. Narrower blocks are merged but left blank.
                        grid.Cell(MonthRow, WeekDayFirstCol + begCol).Text = MonthName(curM, False)
                    End If
                    begCol = begCol + (iCol - begiCol) + 1
                    begiCol = iCol + 1
                    ' The next block takes the month of the week just ended if that changed, or
                    ' else the month of the following day.
                    curM = If(DatePart(DateInterval.Month, currDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) <> curM,
                              DatePart(DateInterval.Month, currDate,
                                       FirstDayOfWeek.Monday,
                                       FirstWeekOfYear.Jan1),
                              DatePart(DateInterval.Month,
                                       DateAdd(DateInterval.Day, 1, currDate),
                                       FirstDayOfWeek.Monday,
                                       FirstWeekOfYear.Jan1
                                      )
                             )
                End If
                iCol += 1
            End If
            currDate = DateAdd(DateInterval.Day, 1, currDate)
        Next

        ' If the course does not start on a Monday, the empty weekday cells above the first day in
        ' column 1 are merged. A Wednesday start merges the Monday and Tuesday rows.
        If DatePart(DateInterval.Weekday, FirstDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) > 1 Then
            grid.Range(WeekDayFirstRow, WeekDayFirstCol + 1,
                       DatePart(DateInterval.Weekday, FirstDate,
                           FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 1 + deltaR + deltaCourse,
                       WeekDayFirstCol + 1).Merge()
        End If

        'Объединяем ячейки в последней строке недели
        If DatePart(DateInterval.Weekday, DateAdd(DateInterval.Day, dayCnt - 1, FirstDate), FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) < 7 Then
            ' If the last day falls before Sunday, the cells below it in the last week column are
            ' merged down to the Sunday row. A Friday end merges Saturday and Sunday.
            grid.Range(DatePart(DateInterval.Weekday, DateAdd(DateInterval.Day, dayCnt - 1, FirstDate), FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) + 1 + deltaR + deltaCourse, 1 + CountWeeks + deltaC - 1, 7 + deltaR + deltaCourse, 1 + CountWeeks + deltaC - 1).Merge()
        End If

        Dim RowsAdd As Integer
        ' One thin separator row plus CountD rows of grey, merged columns.
        RowsAdd = CountD + 1

        grid.Rows += RowsAdd

        ' pr is the first row below the week-number row, at the same offsets as the header.
        Dim pr As Integer = 9
        pr += deltaR + deltaCourse

        grid.Row(pr).Height = 2
        grid.Range(pr, 1, pr, 1 + grid.Cols - 2).Borders(EdgeEnum.InsideVertical) = LineStyleEnum.None
        ' Each week column becomes one tall grey cell covering the CountD rows below the
        ' separator.
        For j = 1 + deltaC To grid.Cols - 1
            With grid.Range(pr + 1, j, pr + RowsAdd - 1, j)
                .Merge()
                .BackColor = cLightGray
            End With
        Next

        ' Because c must be below 6, only Пн to Сб are written into column 0 here.
        For c = 0 To WeekDays.Count - 1
            If c < WeekDays.Count - 1 Then
                grid.Cell(pr + c + 1, 0).Text = WeekDays(c)
            End If
        Next

        If grid.Name = fGridPrint.Name Then
            grid.Range(MonthRow, 0, grid.Rows - 1, grid.Cols - 1).Borders(EdgeEnum.InsideVertical Or EdgeEnum.InsideHorizontal) = LineStyleEnum.Thin
            grid.Range(MonthRow, 0, grid.Rows - 1, grid.Cols - 1).Borders(EdgeEnum.Left Or EdgeEnum.Top Or EdgeEnum.Right Or EdgeEnum.Bottom) = LineStyleEnum.Thin
            If grid.Cols > 1 + CountWeeks Then
                ' Columns past the weeks are cleared through the separator block. The first
                ' cleared column is CountWeeks + 2 when deltaC ≠ 0 and CountWeeks + 1 otherwise.
                For colIdx = 1 + CountWeeks + 1 - If(deltaC <> 0, 0, 1) To grid.Cols - 1
                    grid.Range(MonthRow, colIdx, pr + WeekDays.Count - 1, colIdx).ClearAll()
                Next
            End If
        End If

        grid.Row(WeekDayRow).Height = 20

        If fill Then FillData()

        AddHandler_Grid(grid, oldsll)

    End Sub

    ''' <summary>
    ''' Renumbers only the week row of Grid and leaves the rest of the header alone. It assumes that
    ''' row is row 8, that is, no deltaR or deltaCourse offset.
    ''' </summary>
    Public Sub ChangeNumWeeks()
        Dim gr As Grid = Grid
        Dim oldsll As String = RemoveHandler_Grid(Grid)
        Dim Dlina1Week As Boolean = False
        Dim Dlina2Week As Boolean = False
        Dim sem1GYP() As SOLBEFEN.dsSOLBEFEN.ПланыГрафикиСеместрыRow = myGYP.RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & myGYP.RUP.MyPlanRow.КодГрафика & " and Курс=" & myGYP.ActiveCourse & " and Семестр=1")
        If sem1GYP.Length > 0 Then Dlina1Week = sem1GYP(0).ДлиннаяПерваяНеделя
        sem1GYP = myGYP.RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & myGYP.RUP.MyPlanRow.КодГрафика & " and Курс=" & myGYP.ActiveCourse & " and Семестр=" & CountI)
        If sem1GYP.Length > 0 Then Dlina2Week = sem1GYP(0).ДлиннаяПоследняяНеделя

        ' Both possible merges are undone first, so clearing a flag takes its merge away.
        gr.Range(8, 1, 8, 2).MergeCells = False
        gr.Range(8, gr.Cols - 2, 8, gr.Cols - 1).MergeCells = False

        For i = 1 To gr.Cols - 1
            ' Uses the same numbering rule as RunDesignerNew with deltaC = 0. A long last week
            ' needs no renumbering, only the merge below.
            gr.Cell(8, i).Text = (i - 1) + If(Dlina1Week And i > 1, 0, 1)
            gr.Cell(8, i).BackColor = Color.White
            With gr.Column(i)
                .Width = 20
                .Alignment = AlignmentEnum.CenterGeneral
            End With
        Next
        If Dlina1Week Then
            gr.Range(8, 1, 8, 2).Merge()
        End If
        If Dlina2Week Then
            gr.Range(8, gr.Cols - 2, 8, gr.Cols - 1).Merge()
        End If

        AddHandler_Grid(Grid, oldsll)
    End Sub

    ''' <summary>
    ''' The new layout has 9 header rows and the old one 3, and each course adds CountD + 1 rows. In
    ''' the new layout with CountD = 7, course 2 starts at 9 + 16 = 25.
    ''' </summary>
    Private Function StartCourseRow(ByVal numCourse As Integer) As Integer
        Return If(myGYP.RUP.IsNewGYP, 9, 3) + _
                numCourse * (CountD + 1)
    End Function

    Private Function FirstRowWeek(ByVal week As CWeekItem) As Integer
        Dim w As Integer = week.Num
        Dim c As Integer = week.ParentImestr.ParentCourse.Num
        'корректировка номера недели в переходном году
        Dim tmpyear = 0
        ' tmpyear is 0, so these loops move any week number into 1 to 52 and shift the course by
        ' one for each 52 weeks moved. Week 60 of course 1 becomes week 8 of course 2, and week 0
        ' becomes week 52 of the previous course.
        While w <= 52 * tmpyear
            c -= 1
            w += 52
        End While
        While w > 52 * (tmpyear + 1)
            w -= 52
            c += 1
        End While
        ' Only the adjusted course number is used in the result. The week number itself does not
        ' change the row.
        Return StartCourseRow(c) + 1   'add Номер строки с заголовком дат недель сдвигаем на 1 вправо и вниз
    End Function


#Region "ПОБАЙТОВАЯ ОБРАБОТКА ДРУГИХ СТОЛБЦОВ ИНФОРМАЦИОННОЙ ГРАФИКИ"


    '-------------------------------------------------------------------
    ' SetRowsSize(ByVal s As String) - - - - - - - - - - - - - - - - - -
    ' процедура установки размера строк при увеличении или уменьшении
    '-------------------------------------------------------------------
    Public Sub SetRowsSize(ByVal s As String)
        Dim gr As Grid
        gr = fGrid
        Dim oldsll As String = RemoveHandler_Grid(fGrid)
        Dim i As Integer
        ' Each pass sets fZoom to the same value, so the loop sets fZoom to 1 for "+" and 0 for
        ' any other string. If CountC is below 1, fZoom is left as it was.
        For i = 1 To CountC ' в цикле по числу курсов
            '-----------------------------------------------------------------------------
            Select Case s
                Case "+"
                    'увеличение размера
                    fZoom = 1
                Case Else
                    'уменьшение размера
                    fZoom = 0
            End Select
        Next

        ' The row-height routine has to match the layout that RunDesigner or RunDesignerNew built.
        If myGYP.RUP.IsNewGYP Then
            SetHeightRowsCourseNew(fGrid, 0, 0, 0)
        Else
            SetHeightRowsCourses(fGrid, 0, 0)
        End If

        AddHandler_Grid(fGrid, oldsll)

    End Sub

    Public Sub ReDrawHeaderGraf()
        '===============
        'Перерисовка новой шапки
        '===============
        If myGYP.RUP.IsNewGYP Then
            ' Empty arguments keep the default offsets of 0, and True fills the grid again after
            ' the header.
            RunDesignerNew(fGrid, , , True)
        Else
            RunDesigner(fGrid, 0, 0, True)
        End If

    End Sub
#End Region


#End Region 'Методы (функции, процедуры) для работы с грид-таблицей

#Region "Сессии"
    ''' <summary>
    ''' The order matters: names from Заезды overwrite the default names written by the header step,
    ''' and FillSession fills the cells that the header just created.
    ''' </summary>
    Public Sub RebuildSession()
        'пересоздание шапки грида сессии
        RunDesignerForSessionTable()
        'заполнение названий сессии из заездов
        ChangeSessionName()
        'перезаполняем таблицу сессии
        FillSession()
    End Sub

    'инициализация шапки таблицы сессий
    Public Sub RunDesignerForSessionTable()
        Dim gr As Grid
        Dim oldsll As String
        Dim PeriodSesRow, WeekStartSesRow, WeekStopSesRow As Integer
        Dim i, j As Integer
        Dim SessViewCourses As Integer = 0
        ' определение видимых курсов
        gr = fGridSession
        oldsll = RemoveHandler_SesGrid()
        ' Cutting the grid down to one column first clears the old session columns and their
        ' merges before new ones are added.
        gr.Cols = 1
        For i = 1 To CountC
            ' Counts the courses whose Settings entry is False. Columns are hidden below for every
            ' course number greater than this count.
            If Not myGYP.RUP.Settings(i) Then SessViewCourses += 1
        Next
        ' кол-во строк и столбцов таблицы
        '---------------------------------
        gr.Rows = 5
        ' Each session has a pair of columns: a value column and a narrow week-number column. For
        ' course i and session k the value column is (i - 1) * CountS * 2 + 2k - 1. With CountS =
        ' 3, session 1 of course 2 is in column 7 and its week number in column 8.
        gr.Cols = (CountC * CountS * 2) + 1 '+1 -для итоговой строки
        ' кол-во статических столбцов и строк
        '------------------------------------
        gr.FixedRows = 2
        gr.FixedCols = 1
        ' номера строк
        PeriodSesRow = 2
        ' Row 0 holds the course title, row 1 the session name, and rows 2 to 4 the duration,
        ' start and end.
        WeekStartSesRow = 3
        WeekStopSesRow = 4
        'объединение ячеек для статического текста
        gr.Range(0, 0, 1, 0).Merge()
        gr.Column(0).Width = 200
        gr.Column(0).Alignment = AlignmentEnum.LeftCenter
        gr.Cell(PeriodSesRow, 0).Text = "Продолжительность"
        gr.Cell(WeekStartSesRow, 0).Text = "Дата начала/Номер недели"
        gr.Cell(WeekStopSesRow, 0).Text = "Дата окончания/Номер недели"
        For i = 1 To CountC
            gr.Range(0, 1 + ((i - 1) * CountS * 2), 0, (i * CountS * 2)).Merge()
            gr.Cell(0, 1 + ((i - 1) * CountS * 2)).Alignment = AlignmentEnum.CenterCenter
            gr.Cell(0, 1 + ((i - 1) * CountS * 2)).Text = "Курс " & i.ToString
            For j = 1 To CountS * 2 Step 2
                gr.Column((i - 1) * CountS * 2 + j).Width = 110
                gr.Column((i - 1) * CountS * 2 + j + 1).Width = 25
                gr.Range(1, (i - 1) * CountS * 2 + j, 1, (i - 1) * CountS * 2 + j + 1).Merge()
                gr.Cell(1, (i - 1) * CountS * 2 + j).Alignment = AlignmentEnum.CenterCenter
                gr.Cell(1, (i - 1) * CountS * 2 + j).FontSize = 8
                ' название сессии 
                gr.Cell(1, (i - 1) * CountS * 2 + j).Text = myGYP.RUP.NameSession(i, (j + 1) \ 2, False)
                ' строка "Продолжительность"
                gr.Range(PeriodSesRow, (i - 1) * CountS * 2 + j, PeriodSesRow, (i - 1) * CountS * 2 + j + 1).Merge()
                gr.Cell(PeriodSesRow, (i - 1) * CountS * 2 + j).Alignment = AlignmentEnum.CenterCenter
                gr.Cell(PeriodSesRow, (i - 1) * CountS * 2 + j).BackColor = cPaleGreen
                gr.Cell(PeriodSesRow, (i - 1) * CountS * 2 + j).Mask = MaskEnum.Decimal
                ' MaxLength is set on the whole column, so the start and end cells below the
                ' duration are limited to 3 characters too.
                gr.Column((i - 1) * CountS * 2 + j).MaxLength = 3
                gr.Cell(PeriodSesRow, (i - 1) * CountS * 2 + j).Tag = "{PeriodSes}"
                gr.Cell(PeriodSesRow, (i - 1) * CountS * 2 + j).FontSize = 8
                ' итоговая сессия курса не редактируется
                If j = CountS * 2 - 1 Then
                    gr.Cell(PeriodSesRow, (i - 1) * CountS * 2 + j).BackColor = Color.WhiteSmoke
                    gr.Cell(PeriodSesRow, (i - 1) * CountS * 2 + j).Locked = True
                End If
                ' строка "Неделя начала сессии"
                gr.Cell(WeekStartSesRow, (i - 1) * CountS * 2 + j).Alignment = AlignmentEnum.CenterCenter
                gr.Cell(WeekStartSesRow, (i - 1) * CountS * 2 + j).BackColor = cPaleGreen
                ' Only the start date can be entered. The end date and both week-number cells are
                ' locked and grey.
                gr.Cell(WeekStartSesRow, (i - 1) * CountS * 2 + j).CellType = CellTypeEnum.Date
                gr.Cell(WeekStartSesRow, (i - 1) * CountS * 2 + j).Tag = "{WeekBeginSes}"
                gr.Cell(WeekStartSesRow, (i - 1) * CountS * 2 + j).FontSize = 8
                gr.Cell(WeekStartSesRow, (i - 1) * CountS * 2 + j + 1).Alignment = AlignmentEnum.CenterCenter
                gr.Cell(WeekStartSesRow, (i - 1) * CountS * 2 + j + 1).BackColor = Color.WhiteSmoke
                gr.Cell(WeekStartSesRow, (i - 1) * CountS * 2 + j + 1).Locked = True
                gr.Cell(WeekStartSesRow, (i - 1) * CountS * 2 + j + 1).FontSize = 8
                ' строка "Неделя окончания сессии"
                gr.Cell(WeekStopSesRow, (i - 1) * CountS * 2 + j).Alignment = AlignmentEnum.CenterCenter
                gr.Cell(WeekStopSesRow, (i - 1) * CountS * 2 + j).BackColor = Color.WhiteSmoke
                gr.Cell(WeekStopSesRow, (i - 1) * CountS * 2 + j).CellType = CellTypeEnum.Date
                gr.Cell(WeekStopSesRow, (i - 1) * CountS * 2 + j).Locked = True
                gr.Cell(WeekStopSesRow, (i - 1) * CountS * 2 + j).FontSize = 8

                gr.Cell(WeekStopSesRow, (i - 1) * CountS * 2 + j + 1).Alignment = AlignmentEnum.CenterCenter
                gr.Cell(WeekStopSesRow, (i - 1) * CountS * 2 + j + 1).BackColor = Color.WhiteSmoke
                gr.Cell(WeekStopSesRow, (i - 1) * CountS * 2 + j + 1).Locked = True
                gr.Cell(WeekStopSesRow, (i - 1) * CountS * 2 + j + 1).FontSize = 8

                ' A pair is hidden when its course number is above SessViewCourses, when
                ' СкрытьПериод has a type-2 row whose Номер is (i - 1) * CountS + session, or when
                ' the new layout shows a course other than the active one.
                If i > SessViewCourses Or myGYP.RUP.PlanDS.СкрытьПериод.Select("КодПлана=" & myGYP.RUP.MyPlanRow.Код & " and Номер=" & (i - 1) * CountS + (j + 1) \ 2 & " and Тип=" & 2).Length > 0 Or (myGYP.RUP.IsNewGYP And Not i = myGYP.ActiveCourse) Then
                    gr.Column((i - 1) * CountS * 2 + j).Visible = False
                    gr.Column((i - 1) * CountS * 2 + j + 1).Visible = False
                End If
            Next
        Next i
        AddHandler_SesGrid(oldsll)
    End Sub
    'замена названий сессий в шапки из названий заездов
    Public Sub ChangeSessionName()
        ' Only rows with a course, a session from 1 to CountS and a non-empty name are used. The
        ' rows are not checked against CountC.
        Dim Zs() As dsSOLBEFEN.ЗаездыRow = myGYP.RUP.PlanDS.Заезды.Select("IsNull(Курс,0)>0 and IsNull(Сессия,0)>0 and IsNull(Сессия,0)<=" & CountS & " and Название<>'' and not Название is null")
        For Each Z As dsSOLBEFEN.ЗаездыRow In Zs
            ' Writes into the name cell (row 1) of the session's value column. Course 2, session 3
            ' with CountS = 3 goes to column 6 + 4 + 1 = 11.
            fGridSession.Cell(1, (Z.Курс - 1) * CountS * 2 + ((Z.Сессия - 1) * 2) + 1).Text = Z.Название
        Next
    End Sub
    'изменение видимости сессий в шапке таблицы сессий
    Public Sub ChangeVisibleSession()
        Dim gr As Grid
        Dim oldsll As String
        Dim i, j As Integer
        gr = fGridSession
        oldsll = RemoveHandler_SesGrid()
        For i = 1 To CountC
            For j = 1 To CountS * 2 Step 2
                ' Both columns of a pair always get the same visibility, because they use the same
                ' test.
                gr.Column((i - 1) * CountS * 2 + j).Visible = Not (myGYP.RUP.PlanDS.СкрытьПериод.Select("КодПлана=" & myGYP.RUP.MyPlanRow.Код & " and Номер=" & (i - 1) * CountS + (j + 1) \ 2 & " and Тип=" & 2).Length > 0 Or (myGYP.RUP.IsNewGYP And Not i = myGYP.ActiveCourse))
                gr.Column((i - 1) * CountS * 2 + j + 1).Visible = Not (myGYP.RUP.PlanDS.СкрытьПериод.Select("КодПлана=" & myGYP.RUP.MyPlanRow.Код & " and Номер=" & (i - 1) * CountS + (j + 1) \ 2 & " and Тип=" & 2).Length > 0 Or (myGYP.RUP.IsNewGYP And Not i = myGYP.ActiveCourse))
            Next
        Next
        AddHandler_SesGrid(oldsll)
    End Sub


#End Region

    'название условного обозначения по коду
    Private Function GetSymName(ByVal code As Integer) As String
        ' Gives an empty string when no symbol has this code. Otherwise the special name is used
        ' when GetSpecSymName returns a non-empty one, and sym.Name when it does not.
        Dim sym As CSymbol = myGYP.Symbol(code)
        If sym Is Nothing Then
            Return ""
        Else
            Dim specName As String = myGYP.GetSpecSymName(sym.Code)
            Return If(specName = "", sym.Name, specName)
        End If
    End Function
End Class
