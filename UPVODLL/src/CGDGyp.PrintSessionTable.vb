' Appends a session schedule ("График сессий") to the print grid fGridPrint. It first counts, for
' each course, the sessions that pass the print settings and the hide rules. It then lays courses
' side by side in blocks of up to N sessions, and each block gets its own label columns and rows
' filled from fGridSession. Grid handlers are detached at the start and reattached before either
' return. The function returns the number of blocks drawn, or 0 when no session qualifies.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraTreeList

Partial Public Class CGDGyp

    Private Function PrintGrid_SessionTable(Optional ByVal indiv As String = "") As Integer ' Дорабатываем заглавную таблицу
        Dim fGrid As FlexCell.Grid
        Dim tmpstr As String

        fGrid = fGridPrint

        ' The returned string is what AddHandler_Grid needs to restore the handlers, so both exit
        ' paths pass it back.
        tmpstr = RemoveHandler_Grid(fGridPrint)

        ' PSesC(cc) is the count of printable sessions of course cc; index 0 is unused, and later
        ' loops skip courses whose count stays 0.
        Dim PSesC(CountC) As Integer
        Dim result As Boolean = False

        For cc = 1 To CountC
            PSesC(cc) = 0
            ' Проверяем, если в плане не задействован ни один курс - не выводим информацию о сессиях
            If myGYP.RUP.Settings(cc) = False Then
                Dim cRows As DataRow()
                ' Contingent rows for this plan, its active ООП (a null code is compared as 0) and
                ' course cc; they matter only when GYP_PrintCoursesWithCont is set.
                cRows = myGYP.RUP.PlanDS.ПланыКонтингент.Select( _
                  "КодПлана=" & myGYP.RUP.MyPlanRow.Код & _
                  " And IsNull(КодООП, 0) = " & GetValueIsDBNull(myGYP.RUP.MyPlanRow.Item("КодАктивногоООП")) & _
                  " And Курс=" & cc)
                ' Проверяем если в печать включены только не пустые курсы, то рассматриваем курс только если он не пуст
                If myGYP.RUP.Settings.Print.GYP_PrintActiveCourse = False OrElse cc = myGYP.ActiveCourse Then
                    If myGYP.RUP.Settings.Print.GYP_PrintCoursesWithCont = False OrElse cRows.Length <> 0 Then
                        For ss = 1 To CountS
                            ' A session is numbered (cc-1)*CountS+ss in СкрытьПериод, and its pair
                            ' of columns in fGridSession ends at (cc-1)*CountS*2+(ss-1)*2+2. For
                            ' example, with CountS=2, course 3 session 2 is number 6 and column
                            ' 12.
                            If myGYP.RUP.PlanDS.СкрытьПериод.Select("КодПлана=" & myGYP.RUP.PlanParamRow.КодПлана & _
                            " And Номер=" & (cc - 1) * CountS + ss & " And Тип=" & 2).Length = 0 And _
                            Not (fGridSession.Cell(3, (cc - 1) * CountS * 2 + (ss - 1) * 2 + 2).Text = "" And myGYP.RUP.Settings.Print.GYP_HideSesWithoutDate) Then
                                PSesC(cc) += 1
                                result = True
                            End If
                        Next
                    End If
                End If
            End If
        Next
        If result = False Then
            AddHandler_Grid(fGridPrint, tmpstr)
            Return 0
        End If

        ' The title row is the last of RowsC_PrintGYPSesTHeaderSize rows added past the current
        ' end of the grid.
        Dim StrPeriodRow As Integer = fGrid.Rows + RowsC_PrintGYPSesTHeaderSize - 1
        Dim SubHeaderRow As Integer = fGrid.Rows + RowsC_PrintGYPSesTHeaderSize + 1 - 1
        Dim firstbodyRow As Integer = SubHeaderRow + 1
        Dim H, D, N As Integer
        Dim hStart As Integer = 1
        Dim nStart As Integer

        Dim DurRow, BeginRow, EndRow As Integer ' Строки, где будет текст "курс n", "продолжительность", номер недели начала
        ' Each block has H label columns, then D columns per session, with up to N sessions per
        ' block.
        H = 8 ' Столбцов для заголовка
        D = 7 ' Столбцов на каждую сессию
        ' Число сессий, выводимых на одной странице
        N = 8

        ' Добавляем строки в таблицу
        fGrid.Rows = StrPeriodRow + 1

        ' Выбишаем количество таблиц рядом с каждой учебной неделей
        Dim MaxNumOfTab As Integer = 0
        ' This replays the block packing of the drawing loop to find the widest block. For
        ' example, with counts 3,3,3: 3, 6, then 9>8 restarts at 3, so the maximum is 6 and
        ' H+D*6=50 columns are needed. A single course with more than N sessions still fills a
        ' block alone, so the result can exceed N.
        Dim CickNumOfTab As Integer = 0
        For cc = 1 To CountC
            If PSesC(cc) = 0 OrElse myGYP.RUP.Settings(cc) = True Then Continue For
            If CickNumOfTab + PSesC(cc) <= N Then
                CickNumOfTab += PSesC(cc)
            Else
                CickNumOfTab = PSesC(cc)
            End If
            If MaxNumOfTab < CickNumOfTab Then
                MaxNumOfTab = CickNumOfTab
            End If
        Next
        ' Добавляем недостающее число столбцов
        If H + D * MaxNumOfTab > fGrid.Cols - 1 Then
            ' Only columns added here get width 20; existing widths are kept.
            Dim old As Integer = fGrid.Cols
            fGrid.Cols = H + D * MaxNumOfTab + 1
            For cw = old To fGrid.Cols - 1
                fGrid.Column(cw).Width = 20
            Next
        End If

        Dim r As FlexCell.Range
        ' The title spans every column, including any just added.
        r = fGrid.Range(StrPeriodRow, 1, StrPeriodRow, fGrid.Cols - 1)
        r.BackColor = Color.White
        r.MergeCells = True

        With fGrid.Cell(StrPeriodRow, 1)
            .Text = "График сессий"
            .FontUnderline = True
            .FontName = "Arial"
            .FontSize = If(PDes.RUP.Settings.Print.GYP_Personal, 10, 13)
            .Alignment = FlexCell.AlignmentEnum.LeftCenter
        End With
        fGrid.Row(StrPeriodRow).Height = If(PDes.RUP.Settings.Print.GYP_Personal, 24, 40)

        Dim weebstart As Integer = 0
        nStart = H
        CickNumOfTab = 0
        Dim NumOfTab As Integer = 0

        ' Выводим курсы и сессии
        For cc = 1 To CountC
            If PSesC(cc) = 0 OrElse myGYP.RUP.Settings(cc) = True Then Continue For

            ' Courses accumulate into the current block until adding one would exceed N.
            CickNumOfTab += PSesC(cc)

            ' Новая страница
            If CickNumOfTab = PSesC(cc) Or CickNumOfTab > N Then
                NumOfTab += 1
                CickNumOfTab = PSesC(cc)
                nStart = H
                ' Each block starts below the rows already present. Setting Rows to firstbodyRow+4
                ' makes EndRow the last row of the grid.
                SubHeaderRow = fGrid.Rows + RowsC_PrintGYPSesTHeaderSize - 1
                firstbodyRow = SubHeaderRow + 1
                DurRow = SubHeaderRow + 2
                BeginRow = SubHeaderRow + 3
                EndRow = SubHeaderRow + 4
                fGrid.Rows = firstbodyRow + 4

                fGrid.Range(SubHeaderRow, hStart, firstbodyRow, H).Merge()
                fGrid.Range(DurRow, hStart, DurRow, H).Merge()
                fGrid.Range(BeginRow, hStart, BeginRow, H).Merge()
                fGrid.Range(EndRow, hStart, EndRow, H).Merge()

                With fGrid.Cell(DurRow, hStart)
                    .Text = "Продолжительность"
                    .Alignment = FlexCell.AlignmentEnum.LeftCenter
                End With
                With fGrid.Cell(BeginRow, hStart)
                    .Text = "Дата начала/Номер недели"
                    .Alignment = FlexCell.AlignmentEnum.LeftCenter
                End With
                With fGrid.Cell(EndRow, hStart)
                    .Text = "Дата окончания/Номер недели"
                    .Alignment = FlexCell.AlignmentEnum.LeftCenter
                End With
            End If

            ' weebstart is the 1-based position of this course's first session within its block,
            ' and it is used to locate the border range.
            weebstart = CickNumOfTab - PSesC(cc) + 1

            ' nStart moves to the first free column: H+1 in a new block, or one past the previous
            ' course's last column.
            nStart = nStart + 1
            ' The header width PSesC(cc)*D only fits if the loop below draws exactly PSesC(cc)
            ' sessions, which holds because its skip test repeats the counting test.
            fGrid.Range(SubHeaderRow, nStart, SubHeaderRow, nStart + PSesC(cc) * D - 1).Merge()
            With fGrid.Cell(SubHeaderRow, nStart)
                .Alignment = FlexCell.AlignmentEnum.CenterCenter
                .Text = "Курс " & cc.ToString
            End With
            For ss2 = 1 To CountS
                'Добавление ячеек с датами начала и конца сессий
                Dim Column As Integer = (cc - 1) * CountS * 2 + (ss2 - 1) * 2 + 1
                Dim ColumnEnd As Integer = (cc - 1) * CountS * 2 + (ss2 - 1) * 2 + 2

                'Если не нужно выводить сессию - не выводим ее в план
                If myGYP.RUP.PlanDS.СкрытьПериод.Select("КодПлана=" & myGYP.RUP.PlanParamRow.КодПлана & _
                               " And Номер=" & (cc - 1) * CountS + ss2 & " And Тип=" & 2).Length > 0 Or _
                   (fGridSession.Cell(3, ColumnEnd).Text = "" And myGYP.RUP.Settings.Print.GYP_HideSesWithoutDate) Then

                Else
                    fGrid.Range(firstbodyRow, nStart, firstbodyRow, nStart + D - 1).Merge()
                    With fGrid.Cell(firstbodyRow, nStart)
                        .Alignment = FlexCell.AlignmentEnum.CenterCenter
                        .FontSize = 8
                        .Text = myGYP.RUP.NameSession(cc, ss2, False)
                    End With
                    fGrid.Range(DurRow, nStart, DurRow, nStart + D - 1).Merge()
                    With fGrid.Cell(DurRow, nStart)
                        .Alignment = FlexCell.AlignmentEnum.CenterCenter
                        .BackColor = Constants.PrintSelColor
                        .Mask = FlexCell.MaskEnum.UpperAll
                        .Tag = "{PeriodSes}"
                        .FontSize = 8
                        ' The duration cell of the course's last session is greyed and locked,
                        ' unlike the others.
                        If ss2 = CountS Then
                            .BackColor = Color.WhiteSmoke
                            .Locked = True
                        End If
                    End With
                    ' The start date is an editable calendar over D-1 columns, and its week number
                    ' sits in a separate locked final column.
                    fGrid.Range(BeginRow, nStart, BeginRow, nStart + D - 2).Merge()
                    With fGrid.Cell(BeginRow, nStart)
                        .Alignment = FlexCell.AlignmentEnum.CenterCenter
                        .BackColor = Constants.PrintSelColor
                        .CellType = FlexCell.CellTypeEnum.Calendar
                        .Tag = "{WeekBeginSes}"
                        .FontSize = 8
                    End With
                    With fGrid.Cell(BeginRow, nStart + D - 1)
                        .Alignment = FlexCell.AlignmentEnum.CenterCenter
                        .BackColor = Color.WhiteSmoke
                        .Locked = True
                        .FontSize = 8
                    End With
                    fGrid.Range(EndRow, nStart, EndRow, nStart + D - 2).Merge()
                    ' The end date is also a calendar cell, but it is locked and grey.
                    With fGrid.Cell(EndRow, nStart)
                        .Alignment = FlexCell.AlignmentEnum.CenterCenter
                        .BackColor = Color.WhiteSmoke
                        .CellType = FlexCell.CellTypeEnum.Calendar
                        .Locked = True
                        .FontSize = 8
                    End With
                    With fGrid.Cell(EndRow, nStart + D - 1)
                        .Alignment = FlexCell.AlignmentEnum.CenterCenter
                        .BackColor = Color.WhiteSmoke
                        .Locked = True
                        .FontSize = 8
                    End With

                    ' The values are copied from fGridSession rows 2, 3 and 4 into the duration,
                    ' start and end rows.
                    fGrid.Cell(DurRow, nStart).Text = fGridSession.Cell(2, Column).Text
                    fGrid.Cell(BeginRow, nStart).Text = fGridSession.Cell(3, Column).Text
                    fGrid.Cell(BeginRow, nStart + D - 1).Text = fGridSession.Cell(3, ColumnEnd).Text
                    fGrid.Cell(EndRow, nStart).Text = fGridSession.Cell(4, Column).Text
                    fGrid.Cell(EndRow, nStart + D - 1).Text = fGridSession.Cell(4, ColumnEnd).Text

                    ' The "^" appended to the duration and week cells is the delimiter that the
                    ' inline comment ties to the data check when saving to PDF.
                    If myGYP.RUP.Settings.Print.GYP_ReadablePDF Then 'Ограничитель проверки данных при сохранении в PDF
                        fGrid.Cell(DurRow, nStart).Text &= "^"
                        fGrid.Cell(BeginRow, nStart + D - 1).Text &= "^"
                        fGrid.Cell(EndRow, nStart + D - 1).Text &= "^"
                    End If

                    nStart = nStart + D
                End If

            Next
            ' After the session loop nStart is one past the course's last column, so it steps back
            ' to that column.
            nStart = nStart - 1
            ' Borders cover the course from its header row to EndRow. With a previous course of 3
            ' sessions in the block, weebstart=4 and the range starts at column H+21+1=30, which
            ' is this course's first column.
            fGrid.Range(SubHeaderRow, H + (weebstart - 1) * D + 1, fGrid.Rows - 1, nStart).Borders(FlexCell.EdgeEnum.Inside) = FlexCell.LineStyleEnum.Thin
            fGrid.Range(SubHeaderRow, H + (weebstart - 1) * D + 1, fGrid.Rows - 1, nStart).Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin

        Next

        ' The label columns get borders only if any block rows were added below the title.
        If StrPeriodRow + 1 < fGrid.Rows Then
            ' Рисуем линии вокруг основной таблицы
            fGrid.Range(StrPeriodRow + 1, hStart, fGrid.Rows - 1, H).Borders(FlexCell.EdgeEnum.Inside) = FlexCell.LineStyleEnum.Thin
            fGrid.Range(StrPeriodRow + 1, hStart, fGrid.Rows - 1, H).Borders(FlexCell.EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin

        End If


        AddHandler_Grid(fGridPrint, tmpstr)

        ' NumOfTab counts blocks, not sessions or courses.
        Return NumOfTab

    End Function

End Class
