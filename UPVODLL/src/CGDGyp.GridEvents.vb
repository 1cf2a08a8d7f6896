' Handles events for the grids on this form: the session grid, the pivot table and the main
' schedule grid. Each CellChange handler first detaches the grid's handlers with
' RemoveHandler_SesGrid or RemoveHandler_PTGrid, keeping the returned string, and passes that
' string back to the matching AddHandler call at the end. This lets cell text written inside the
' handler avoid raising CellChange again. Session edits go through myGYP.RUP.ModulPlan and are
' then redrawn, pivot edits are stored in ПланыКонтингент rows, and key presses are mapped to
' symbol codes for InsertSymbolInCells. ContQuery and HasContingent build the row filter for that
' contingent table.
Imports SOLBEFEN.ELTARIOModule
Imports FlexCell
Imports UPVODLL.Main
Imports SOLBEFEN

Partial Public Class CGDGyp

    ''' <summary>
    ''' Row 2 holds session durations and row 3 holds session start dates. Each course spans
    ''' CountS*2 columns. For example, with CountS=3, column 7 gives Cs=(6\6)+1=2 and
    ''' Ss=((7-6)\2)+1=1, while column 8 gives Cs=2 and Ss=((8-6)\2)+1=2.
    ''' </summary>
    Private Sub fGridSession_CellChange(Sender As Object, e As FlexCell.Grid.CellChangeEventArgs) Handles fGridSession.CellChange
        Dim dtwb As DateTime = Nothing
        Dim Value As Integer = Nothing
        Dim Cs As Integer = Nothing
        Dim Ss As Integer = Nothing
        ' The returned string must reach AddHandler_SesGrid at the end, so no path in this handler
        ' may return before that call.
        Dim TmpHandStop As String = RemoveHandler_SesGrid()
        Dim gBuf As FlexCell.Grid = fGridSession
        If gBuf.Cell(e.Row, e.Col).Tag.Contains("{PeriodSes}") And e.Row = 2 Then
            Cs = ((e.Col - 1) \ (CountS * 2)) + 1
            Ss = ((e.Col - (Cs - 1) * CountS * 2) \ 2) + 1
            ' An empty cell leaves Value at 0, so clearing a cell stores a duration of 0.
            If gBuf.Cell(e.Row, e.Col).Text <> "" Then Value = gBuf.Cell(e.Row, e.Col).Text
            ' The allowed maximum is the course norm minus its Doroga value, less the durations of
            ' the other sessions of the course. The sum leaves out null or zero sessions, session
            ' CountS and the session being edited. For example, a norm of 40 with Doroga 4 and 20
            ' days in other sessions gives 16, so typing 20 shows the warning and stores 16.
            Dim mxVal As Integer = myGYP.RUP.Norms(Cs - 1) - myGYP.RUP.Norms.Doroga(Cs - 1)
            mxVal = mxVal - GetValueIsDBNull(myGYP.RUP.PlanDS.Заезды.Compute("Sum(Продолжительность)", "КодПлана=" & myGYP.RUP.MyPlanRow.Код & " and Курс=" & Cs & " and IsNull(Сессия,0)<>0 and Сессия<>" & CountS & " and Сессия<>" & Ss))
            If mxVal < Value Then
                MsgBox("Общее количество дней на сессии на " & Cs & " курсе превосходит максимальное значение, указанное в листе ""Нормы""", vbExclamation)
                Value = mxVal
                ' This write does not re-enter the handler because the handlers are detached. A
                ' clamped value of 0 is shown as an empty cell.
                gBuf.Cell(e.Row, e.Col).Text = If(Value = 0, "", Value)
            End If
            ' The duration is stored first, then the course's day counts are recalculated, then
            ' the course columns are refilled, so the redraw reads the updated data.
            myGYP.RUP.ModulPlan.UpdatePeriodSession(Cs, Ss, Value)
            myGYP.RUP.ModulPlan.ReCalcDayOnSession(Cs)
            FillSession(Cs)
        End If
        If gBuf.Cell(e.Row, e.Col).Tag.Contains("{WeekBeginSes}") And e.Row = 3 Then
            Cs = ((e.Col - 1) \ (CountS * 2)) + 1
            Ss = ((e.Col - (Cs - 1) * CountS * 2) \ 2) + 1
            Dim prdtwb As Date = Nothing
            If Ss > 1 Then
                ' Finds the row of the previous session in the same course. Its last day is the
                ' start date plus the duration minus one. For example, a start of 10 January with
                ' 5 days ends on 14 January.
                Dim Rows As dsSOLBEFEN.ЗаездыRow() = myGYP.RUP.PlanDS.Заезды.Select("КодПлана=" & myGYP.RUP.MyPlanRow.Код & " and Курс=" & Cs & " and Сессия=" & Ss - 1)
                If Rows.Length > 0 AndAlso GetValueIsDBNull(Rows(0)("Продолжительность")) > 0 Then
                    prdtwb = DateAdd(DateInterval.Day, Rows(0).Продолжительность - 1, Rows(0).ДатаНачала)
                End If
            End If
            ' For the first session, or when the previous session has no positive duration, prdtwb
            ' stays at its default value, so the check on the earlier-date limit has no effect. An
            ' empty cell passes the default date to UpdateBeginSession.
            If gBuf.Cell(e.Row, e.Col).Text <> "" Then
                dtwb = gBuf.Cell(e.Row, e.Col).Text
                ' A year of three digits or fewer gets a "0" appended to the cell text and is
                ' parsed again. For example, text ending in ".202" becomes ".2020".
                If dtwb.Year <= 999 Then dtwb = gBuf.Cell(e.Row, e.Col).Text & "0"
                ' Years before 1945 or more than 100 years ahead are replaced by 1945, keeping the
                ' entered month and day.
                If dtwb.Year < 1945 Or dtwb.Year > Date.Now.Year + 100 Then dtwb = New DateTime(1945, dtwb.Month, dtwb.Day)
                ' A start on or before the previous session's last day moves to the following day.
                ' In the example above, that is 15 January.
                If dtwb <= prdtwb Then dtwb = DateAdd(DateInterval.Day, 1, prdtwb)
            End If
            myGYP.RUP.ModulPlan.UpdateBeginSession(Cs, Ss, dtwb)
            FillSession(Cs, Ss)
        End If
        gBuf = Nothing
        ' Runs after every change to the session grid, even when the edited cell matched neither
        ' tag.
        FillCoursesWithUpdate()
        AddHandler_SesGrid(TmpHandStop)
    End Sub

    ''' <summary>
    ''' Handles the pivot table. The long-name column renames a special symbol. Cells to the right
    ''' of ClPT_Name and below RwPT_ItogoDays update the leap-year flag or the contingent counts of
    ''' a course.
    ''' </summary>
    Private Sub fGridPivotTbl_CellChange(Sender As Object, e As FlexCell.Grid.CellChangeEventArgs) Handles fGridPivotTbl.CellChange
        Dim gBuf As FlexCell.Grid = fGridPivotTbl
        Dim TmpHandStop As String = RemoveHandler_PTGrid()
        If e.Col = ClPT_LongName Then
            Dim SSID As Integer = 0
            ' The symbol id is read from the Tag of the name cell in the same row. A non-numeric
            ' tag means the edit is not saved.
            If Integer.TryParse(gBuf.Cell(e.Row, ClPT_Name).Tag, SSID) Then
                myGYP.SetSpecSymName(SSID, gBuf.Cell(e.Row, e.Col).Text)
                gBuf.Row(e.Row).AutoFit()
            End If
        Else
            'Если изменили число обуч, число групп по строкам, то выходим
            If e.Row <= RwPT_ItogoDays Or e.Col <= ClPT_Name Then
                ' Handlers must be restored before this early return, or the grid would stop
                ' reacting to edits.
                AddHandler_PTGrid(TmpHandStop)
                Exit Sub
            End If
            If e.Row = RwPT_Visokos Then
                ' Each course occupies 1+CountI columns starting at ClPT_First. For example, with
                ' ClPT_First=3 and CountI=2, column 6 gives (3\3)+1=2. After FillPivotTable,
                ' execution continues into the contingent block below, which may create a
                ' contingent row for that course.
                Dim Course = ((e.Col - ClPT_First) \ (1 + CountI)) + 1
                Dim tmpbool As Boolean = gBuf.Cell(e.Row, e.Col).BooleanValue
                myGYP.UpdateInfoCourseGYP(Course, tmpbool)
                FillPivotTable()
            End If

            Dim C As Integer = ((e.Col - ClPT_First) \ (1 + CountI)) + 1
            Dim Value As Integer = gBuf.Cell(e.Row, e.Col).IntegerValue
            ' Looks up the contingent row for this plan, the active OOP (a null OOP counts as 0)
            ' and course C.
            Dim Rows = myGYP.RUP.PlanDS.ПланыКонтингент.Select("КодПлана=" & myGYP.RUP.MyPlanRow("Код") & " and IsNull(КодООП,0)=" & GetValueIsDBNull(myGYP.RUP.MyPlanRow("КодАктивногоООП")) & " and Курс=" & C)
            Dim rCont As DataRow
            ' When no row exists, a new row is added with all counts set to null, so only the
            ' edited count is filled in by the Select below.
            If Rows.Length = 0 Then
                'Не нашли строку контингента для этого курса создаем ее
                rCont = myGYP.RUP.PlanDS.ПланыКонтингент.NewRow
                rCont("КодПлана") = myGYP.RUP.MyPlanRow("Код")
                rCont("КодООП") = myGYP.RUP.MyPlanRow("КодАктивногоООП")
                rCont("Курс") = C
                rCont("ЧислоГрупп") = DBNull.Value
                rCont("ЧислоОбучающихся") = DBNull.Value
                rCont("ЧислоПолучДопКвалификацию") = DBNull.Value
                rCont("ЧислоСоискателей") = DBNull.Value
                rCont("ЧислоСдающихКандидатскиеЭкзамены") = DBNull.Value
                myGYP.RUP.PlanDS.ПланыКонтингент.Rows.Add(rCont)
            Else
                'Нашли строку запоминаем ее
                rCont = Rows(0)
            End If
            Select Case e.Row
                Case RwPT_Group                 'Если изменили число групп, то запоминаем в соответствующем столбце контингента
                    rCont("ЧислоГрупп") = SetValueIsDBNull(Value)
                Case RwPT_Stud1                 'Если изменили число обуч, то запоминаем в соответствующем столбце контингента
                    rCont("ЧислоОбучающихся") = SetValueIsDBNull(Value)
                Case RwPT_Stud2                 'Если изменили число сдающих кандидатские экзамены, то запоминаем в соответствующем столбце контингента
                    rCont("ЧислоСдающихКандидатскиеЭкзамены") = SetValueIsDBNull(Value)
                Case RwPT_Stud3                 'Если изменили число соискателей, то запоминаем в соответствующем столбце контингента
                    rCont("ЧислоСоискателей") = SetValueIsDBNull(Value)
                Case RwPT_Stud4                 'Если изменили число получающих доп квалификацию, то запоминаем в соответствующем столбце контингента
                    rCont("ЧислоПолучДопКвалификацию") = SetValueIsDBNull(Value)
            End Select
            ' Runs for every edit that reaches this point, including rows that the Select above
            ' does not handle.
            myGYP.RUP.ModulPlan.UpdateContKP_KR(C)
        End If
        AddHandler_PTGrid(TmpHandStop)
        gBuf = Nothing
    End Sub

    ''' <summary>
    ''' Before the long-name combo opens, fills it with the names allowed for the symbol in that
    ''' row. The current name always comes first, and Locked is set on the combo. The item lists and
    ''' widths depend on the symbol id and on the education level and standard flags of the plan.
    ''' Ids not listed here leave the combo untouched.
    ''' </summary>
    Private Sub fGridPivotTbl_ComboDropDown(Sender As Object, e As FlexCell.Grid.ComboDropDownEventArgs) Handles fGridPivotTbl.ComboDropDown
        Dim gBuf As FlexCell.Grid = fGridPivotTbl

        If e.Col = ClPT_LongName Then
            Dim SSID As Integer = 0
            If Integer.TryParse(gBuf.Cell(e.Row, ClPT_Name).Tag, SSID) Then
                If SSID = 7 Then
                    gBuf.Column(ClPT_LongName).CellType = CellTypeEnum.ComboBox
                    Dim cmb As FlexCell.ComboBox = gBuf.ComboBox(ClPT_LongName)
                    cmb.Locked = True
                    ' The width is 500 for standard 3.75, otherwise 750 for EduAsp plans and 650
                    ' for others. The SPO and DPO branches below set it to 300.
                    cmb.DropDownWidth = If(myGYP.RUP.OST = 3.75F, 500, If(myGYP.RUP.EduAsp, 750, 650))
                    cmb.Items.Clear()
                    cmb.Items.Add(myGYP.Symbol(SSID)?.Name)
                    If myGYP.RUP.EduAsp Then
                        cmb.Items.Add("Представление научного доклада об основных результатах подготовленной научно-квалификационной работы (диссертации)")
                    ElseIf myGYP.RUP.EduSPO_NPO Then
                        cmb.DropDownWidth = 300
                        cmb.Items.Add("Защита дипломного проекта (работы)")
                        cmb.Items.Add("Защита дипломной работы")
                    ElseIf myGYP.RUP.EduDPO Then
                        cmb.DropDownWidth = 300
                        cmb.Items.Add("Выполнение выпускной работы")
                    End If
                    ' Only VPO plans go on to the items that depend on the standard. The others
                    ' keep the list built so far.
                    If Not myGYP.RUP.EduVPO Then Exit Sub
                    ' 3.75 and 3.5 are exact binary fractions, so these Single equality tests
                    ' match the stored values exactly.
                    If myGYP.RUP.OST = 3.75F Then
                        cmb.Items.Add("Выполнение и защита выпускной квалификационной работы")
                        cmb.Items.Add("Выполнение, подготовка к процедуре защиты и защита выпускной квалификационной работы")
                    End If
                    If myGYP.RUP.OST = 3.5F Then
                        cmb.Items.Add("Защита выпускной квалификационной работы, включая подготовку к защите и процедуру защиты")
                        cmb.Items.Add("Защита выпускной квалификационной работы")
                        cmb.Items.Add("Подготовка к процедуре защиты и процедура защиты выпускной квалификационной работы")
                    End If
                    If myGYP.RUP.OST < 3.5F Then
                        cmb.Items.Add("Защита выпускной квалификационной работы")
                    End If
                    cmb = Nothing
                ElseIf SSID = 8 Then
                    gBuf.Column(ClPT_LongName).CellType = CellTypeEnum.ComboBox
                    Dim cmb As FlexCell.ComboBox = gBuf.ComboBox(ClPT_LongName)
                    cmb.Locked = True
                    cmb.DropDownWidth = 320
                    cmb.Items.Clear()
                    cmb.Items.Add(myGYP.Symbol(SSID)?.Name)
                    cmb.Items.Add("Подготовка к защите дипломного проекта (работы)")
                    cmb.Items.Add("Подготовка к дипломной работе")
                    cmb = Nothing
                ElseIf SSID = 3 Then
                    gBuf.Column(ClPT_LongName).CellType = CellTypeEnum.ComboBox
                    Dim cmb As FlexCell.ComboBox = gBuf.ComboBox(ClPT_LongName)
                    cmb.Locked = True
                    cmb.DropDownWidth = 250
                    cmb.Items.Clear()
                    If myGYP.RUP.asAspFGT2022 Then
                        cmb.DropDownWidth = 320
                        cmb.Items.Add(myGYP.Symbol(SSID)?.Name)
                        cmb.Items.Add("Кандидатские экзамены")
                        cmb.Items.Add("Кандидатские экзамены и(или) промежуточная аттестация")
                    Else
                        cmb.Items.Add(myGYP.Symbol(SSID)?.Name)
                        cmb.Items.Add("Промежуточная аттестация")
                        cmb.Items.Add("Зачетно-экзаменационные сессии")
                    End If
                    cmb = Nothing
                ElseIf SSID = 11 Then
                    gBuf.Column(ClPT_LongName).CellType = CellTypeEnum.ComboBox
                    Dim cmb As FlexCell.ComboBox = gBuf.ComboBox(ClPT_LongName)
                    cmb.Locked = True
                    ' The width is 650 only when the standard is 3.5 or higher and EduOrd_Int is
                    ' off, otherwise 250. The SPO branch then sets 270.
                    cmb.DropDownWidth = If(myGYP.RUP.OST >= 3.5F And Not myGYP.RUP.EduOrd_Int, 650, 250)
                    cmb.Items.Clear()
                    cmb.Items.Add(myGYP.Symbol(SSID)?.Name)
                    If myGYP.RUP.EduOrd_Int Then
                        cmb.Items.Add("Подготовка и сдача государственного экзамена")
                    ElseIf myGYP.RUP.EduSPO_NPO Then
                        cmb.DropDownWidth = 270
                        cmb.Items.Add("Демонстрационный экзамен")
                        cmb.Items.Add("Проведение демонстрационного экзамена")
                        cmb.Items.Add("Государственный экзамен")
                    ElseIf myGYP.RUP.EduDPO Then
                        cmb.Items.Add("Экзамен")
                        cmb.Items.Add("Итоговый экзамен")
                        cmb.Items.Add("Выпускной экзамен")
                        cmb.Items.Add("Итоговый зачет")
                    ElseIf myGYP.RUP.OST >= 3.5F Then
                        cmb.Items.Add("Подготовка и сдача государственного экзамена")
                        cmb.Items.Add("Государственный экзамен")
                        cmb.Items.Add("Подготовка к сдаче и сдача государственного экзамена по направлению подготовки")
                        cmb.Items.Add("Подготовка к сдаче и сдача государственных экзаменов по направлению подготовки")
                        cmb.Items.Add("Подготовка к сдаче и сдача государственных экзаменов по иностранному языку и направлению подготовки")
                    Else
                        cmb.Items.Add("Государственный экзамен")
                    End If
                    cmb = Nothing
                ElseIf SSID = 50 Then
                    gBuf.Column(ClPT_LongName).CellType = CellTypeEnum.ComboBox
                    Dim cmb As FlexCell.ComboBox = gBuf.ComboBox(ClPT_LongName)
                    cmb.Locked = True
                    cmb.DropDownWidth = 270
                    cmb.Items.Clear()
                    cmb.Items.Add(myGYP.Symbol(SSID)?.Name)
                    cmb.Items.Add("Подготовка к демонстрационному экзамену")
                    cmb = Nothing
                ElseIf SSID = 5 AndAlso myGYP.RUP.EduSPO_NPO Then
                    gBuf.Column(ClPT_LongName).CellType = CellTypeEnum.ComboBox
                    Dim cmb As FlexCell.ComboBox = gBuf.ComboBox(ClPT_LongName)
                    cmb.Locked = True
                    cmb.DropDownWidth = 350
                    cmb.Items.Clear()
                    cmb.Items.Add(myGYP.Symbol(SSID)?.Name)
                    cmb.Items.Add("Производственная практика")
                    cmb = Nothing
                ElseIf SSID = 45 AndAlso myGYP.RUP.EduSPO_NPO Then
                    gBuf.Column(ClPT_LongName).CellType = CellTypeEnum.ComboBox
                    Dim cmb As FlexCell.ComboBox = gBuf.ComboBox(ClPT_LongName)
                    cmb.Locked = True
                    cmb.DropDownWidth = 250
                    cmb.Items.Clear()
                    cmb.Items.Add(myGYP.Symbol(SSID)?.Name)
                    cmb.Items.Add("Преддипломная практика")
                    ' For standard 4.5 the width grows to fit the two longer practice names.
                    If myGYP.RUP.OST = 4.5F Then
                        cmb.DropDownWidth = 350
                        cmb.Items.Add("Производственная практика (по профилю специальности)")
                        cmb.Items.Add("Практика по профилю специальности")
                    End If
                    cmb = Nothing
                ElseIf SSID = 1 AndAlso myGYP.RUP.EduDPO Then
                    gBuf.Column(ClPT_LongName).CellType = CellTypeEnum.ComboBox
                    Dim cmb As FlexCell.ComboBox = gBuf.ComboBox(ClPT_LongName)
                    cmb.Locked = True
                    cmb.DropDownWidth = 250
                    cmb.Items.Clear()
                    cmb.Items.Add(myGYP.Symbol(SSID)?.Name)
                    cmb.Items.Add("Обучение")
                    cmb = Nothing
                End If
            End If
        End If
        gBuf = Nothing
    End Sub

    ''' <summary>
    ''' Maps keys on the main grid to actions. Most keys call InsertSymbolInCells with a symbol code
    ''' and 0. Digits 4, 5 and 7 are matched but run nothing.
    ''' </summary>
    Private Sub fGrid_KeyDown(Sender As Object, e As KeyEventArgs) Handles fGrid.KeyDown
        Select Case e.KeyCode
            ' Delete and Backspace write symbol code 1, which the existing comment treats as
            ' removing the symbol.
            Case Keys.Delete, Keys.Back : InsertSymbolInCells(1, 0) '- УДАЛИТЬ   - SpecSym_NotSetted
            Case Keys.D1, Keys.NumPad1 : MergeCells()           '- ВЫДЕЛЕНИЕ ЯЧЕЕК
            Case Keys.D2, Keys.NumPad2 : UnMergeCells(2)        '- СНЯТЬ ВЫДЕЛЕНИ ЯЧЕЕК (для периодов каникул)
            Case Keys.D3, Keys.NumPad3 : UnMergeCells(3)        '- СНЯТЬ ГЛАВНЫЙ СИМВОЛ С ЯЧЕЕК
            Case Keys.D4, Keys.NumPad4 'SpecSym_KP
            Case Keys.D5, Keys.NumPad5 'SpecSym_KR
            Case Keys.D6, Keys.NumPad6 : UnMergeCells(6)        '- РАЗРЫВ СКОБКИ
            Case Keys.D7, Keys.NumPad7 'SpecSym_GIA
            Case Keys.D8, Keys.H, Keys.Multiply : InsertSymbolInCells(15, 0)       '- УЧ. ПРАКТИКА (*)
            Case Keys.Oemplus : InsertSymbolInCells(13, 0)    'SpecSym_ITOGOALLEKZ
            ' Passes -3, a negative code, unlike the other keys, which pass symbol ids.
            Case Keys.O : InsertSymbolInCells(-3, 0)               '- НОВЫЙ СИМВОЛ ОПРЕДЕЛЬНЫЙ
            Case Keys.F4 : RepairPeriodGYP()                    '- Замена установленных символов в столбцах для выделенных ячеек
            Case Keys.A : InsertSymbolInCells(49, 0) 'SpecSym_AttMA
            Case Keys.Y : InsertSymbolInCells(4, 0) 'SpecSym_Practyka
            Case Keys.G : InsertSymbolInCells(11, 0) 'SpecSym_GAK
            Case Keys.K : InsertSymbolInCells(12, 0) 'SpecSym_DipProekt
            Case Keys.N : InsertSymbolInCells(18, 0) 'SpecSym_Predgos
            Case Keys.R : InsertSymbolInCells(45, 0) 'SpecSym_Preddypl
            Case Keys.D : InsertSymbolInCells(7, 0) 'SpecSym_DeiExam
            Case Keys.P : InsertSymbolInCells(5, 0) 'SpecSym_Proizvodstvpr
            Case Keys.E : InsertSymbolInCells(3, 0) 'SpecSym_Ekzamen
        End Select
    End Sub

    ''' <summary>
    ''' Enables the unmerge toolbar button according to the week item under the first selected
    ''' column of the active course.
    ''' </summary>
    Private Sub fGrid_SelChange(Sender As Object, e As FlexCell.Grid.SelChangeEventArgs) Handles fGrid.SelChange
        Dim Course As Integer
        Dim IMestr As Integer
        Dim WeekIndex As Integer
        Dim WI As CWeekItem
        Dim FirstAR As Integer = FirstActiveCRow()
        'Определяем активную строку
        If FirstAR < 0 Then Exit Sub
        ' The tag is read from the row just below the course's starting row. It encodes the
        ' course, the semester and the week index.
        Dim FirstRow As Integer = StartCourseRow(FirstAR)
        Dim FirstCol As Integer = fGrid.Selection.FirstCol
        Dim tmp As String = fGrid.Cell(FirstRow + 1, FirstCol)?.Tag
        If tmp Is Nothing Then Exit Sub
        Course = GetCourseInTag(tmp)
        IMestr = GetIMestrInTag(tmp)
        WeekIndex = GetWeekIndexInTag(tmp)
        ' Needs a course of 0 or more and a semester above 0. Otherwise the button keeps its
        ' current state.
        If Not (Course >= 0 And IMestr > 0) Then Exit Sub
        ' Any exception while indexing myGYP is ignored, so the button keeps its previous state.
        Try
            WI = myGYP(Course)(IMestr)(WeekIndex)
            Form.tsbUnMerge.Enabled = Not WI.TwoParent
        Catch ex As Exception
        End Try
    End Sub

#Region "Условия выборки ЧислоГрупп, ЧислоОбучающихся"
    ''' <summary>
    ''' Returns a filter on the contingent table. It keeps rows of the current plan that have at
    ''' least one positive count and whose OOP matches the active OOP, with null counted as 0.
    ''' </summary>
    Private ReadOnly Property ContQuery As String
        Get
            'Возвращаем выражение, описывающее условия выбора строк из таблицы КОНТИНГЕНТ в режиме формирования графиков 
            Return "(КодПлана=" & myGYP.RUP.MyPlanRow.Код & " AND (ЧислоГрупп > 0 OR ЧислоОбучающихся > 0 OR ЧислоПолучДопКвалификацию > 0 OR ЧислоСдающихКандидатскиеЭкзамены > 0 OR ЧислоСоискателей > 0) and IsNull(КодООП,0)=" & GetValueIsDBNull(myGYP.RUP.MyPlanRow("КодАктивногоООП")) & ")"
        End Get
    End Property

    ''' <summary>
    ''' Returns True when the plan has at least one contingent row for course C that passes
    ''' ContQuery.
    ''' </summary>
    Private Function HasContingent(C As Integer) As Boolean
        Return myGYP.RUP.PlanDS.ПланыКонтингент.Select(ContQuery & " AND Курс=" & C).Length > 0
    End Function


#End Region

End Class
