Imports SOLBEFEN
Imports FlexCell

Partial Public Class CGDGyp

#Region "PivotTab: заполнение"

    ''' <summary>
    ''' The row of a symbol in the pivot table: its own row (Tag of the name cell) or, with isDO,
    ''' its hidden "в том числе ДО" row (Tag "@code" of the long-name cell). 0 when absent.
    ''' </summary>
    Private Function GetRowSymCode(ByVal sym_code As Integer, ByVal isDO As Boolean) As Integer
        With fGridPivotTbl
            For r As Integer = RwPT_First To RwPT_Edu - 1
                If isDO Then
                    If CStr(.Cell(r, ClPT_LongName).Tag) = "@" & sym_code Then Return r
                ElseIf CStr(.Cell(r, ClPT_Name).Tag) = CStr(sym_code) Then
                    Return r
                End If
            Next
        End With
        Return 0
    End Function

    ''' <summary>
    ''' Fills the pivot table laid out by RunDesignerForPivotTable from the schedule: the symbol
    ''' rows, the dispersed-practice rows, the totals, the leap-year flags and the contingent.
    ''' </summary>
    Public Sub FillPivotTable()
        Dim sUpd As String = RemoveHandler_PTGrid()
        Dim summ(CountC, CountI) As Integer
        Dim other(CountC, CountI) As Integer
        For Each s As CSymbol In myGYP.SymbolsColl
            If s.Code <> 13 Then FillPTSymRows(s.Code, summ)
        Next
        ' Dispersed practices and holidays inside theory and exams are parts of rows above.
        For Each code As Integer In New Integer() {24, 25, 26, 27, 44, 51, 52}
            FillPTSymRows(code, other)
        Next
        FillPTSymRows(-1000)
        FillPTSymRows(-3000)

        With fGridPivotTbl
            Dim totEdu, totSumm, totDays As Integer
            For c As Integer = 1 To CountC
                Dim sC As Integer = FirstColToCourse(c)
                Dim fC As Integer = LasttColToCourse(c)
                For i As Integer = 1 To CountI
                    .Cell(RwPT_Itogo, sC + i - 1).Text = myGYP.StringCountSymItemsFromInt(myGYP.Course(c).IMestr(i).SymbolsSumm)
                    .Cell(RwPT_ItogoDays, sC + i - 1).Text = myGYP.Course(c).IMestr(i).CountItogoDays.ToString
                Next
                .Cell(RwPT_Edu, sC).Text = myGYP.StringCountSymItemsFromInt(myGYP.Course(c).CWU_Edu)
                .Cell(RwPT_Itogo, fC).Text = myGYP.StringCountSymItemsFromInt(myGYP.Course(c).SymbolsSumm)
                Dim days As Integer = myGYP.Course(c).CountItogoDays
                .Cell(RwPT_ItogoDays, fC).Text = days.ToString
                ' A course longer than a year is drawn in salmon (OwnerDrawCellPivotTable).
                .Cell(RwPT_ItogoDays, fC).Tag = If(days > 366, "{>366}", "")
                totEdu += myGYP.Course(c).CWU_Edu
                totSumm += myGYP.Course(c).SymbolsSumm
                totDays += days

                Dim sem1 As dsSOLBEFEN.ПланыГрафикиСеместрыRow() = CType(myGYP.RUP.PlanDS.ПланыГрафикиСеместры.Select("КодГрафика=" & myGYP.RUP.MyPlanRow.КодГрафика & " and Курс=" & c & " and Семестр=1"), dsSOLBEFEN.ПланыГрафикиСеместрыRow())
                .Cell(RwPT_Visokos, sC).Text = If(sem1.Length > 0 AndAlso Not sem1(0).IsВисокосныйNull AndAlso sem1(0).Високосный, "1", "0")

                ' The same contingent row fGridPivotTbl_CellChange writes.
                Dim cont As DataRow() = myGYP.RUP.PlanDS.ПланыКонтингент.Select("КодПлана=" & myGYP.RUP.MyPlanRow("Код") & " and IsNull(КодООП,0)=" & GetValueIsDBNull(myGYP.RUP.MyPlanRow("КодАктивногоООП")) & " and Курс=" & c)
                Dim cols As String() = {"ЧислоОбучающихся", "ЧислоСдающихКандидатскиеЭкзамены", "ЧислоСоискателей", "ЧислоПолучДопКвалификацию", "ЧислоГрупп"}
                Dim rows As Integer() = {RwPT_Stud1, RwPT_Stud2, RwPT_Stud3, RwPT_Stud4, RwPT_Group}
                For k As Integer = 0 To cols.Length - 1
                    .Cell(rows(k), sC).Text = If(cont.Length = 0 OrElse cont(0).IsNull(cols(k)), "", CStr(cont(0)(cols(k))))
                Next
            Next
            .Cell(RwPT_Edu, ClPT_Itog).Text = myGYP.StringCountSymItemsFromInt(totEdu)
            .Cell(RwPT_Itogo, ClPT_Itog).Text = myGYP.StringCountSymItemsFromInt(totSumm)
            .Cell(RwPT_ItogoDays, ClPT_Itog).Text = totDays.ToString

            ' View 0 shows weeks (Итого, holidays in weeks), view 1 the lengths in days.
            .Row(RwPT_Itogo).Visible = myGYP.RUP.TypeViewGYPPivot = 0
            .Row(RwPT_ItogoDays).Visible = myGYP.RUP.TypeViewGYPPivot = 1
            If RwPT_Kanik > 0 Then
                .Row(RwPT_Kanik).Visible = myGYP.RUP.TypeViewGYPPivot = 0
                .Row(RwPT_KanikDays).Visible = myGYP.RUP.TypeViewGYPPivot = 1
                FillPTDaysRow(RwPT_KanikDays, 12)
            End If
        End With
        AddHandler_PTGrid(sUpd)
        ChangeViewExDays()
        UpdateDateInPivotTable()
    End Sub

    ''' <summary>
    ''' Writes the days of symbol sym_code per term, course and in all into row r.
    ''' </summary>
    Private Sub FillPTDaysRow(ByVal r As Integer, ByVal sym_code As Integer)
        Dim tot As Integer = 0
        With fGridPivotTbl
            For c As Integer = 1 To CountC
                For i As Integer = 1 To CountI
                    Dim d As Integer = myGYP.Course(c).IMestr(i).CountSymbolDays(sym_code, 0)
                    .Cell(r, FirstColToCourse(c) + i - 1).Text = If(d > 0, d.ToString & " дн", "")
                Next
                Dim dc As Integer = myGYP.Course(c).CountSymbolDays(sym_code, 0)
                .Cell(r, LasttColToCourse(c)).Text = If(dc > 0, dc.ToString & " дн", "")
                tot += dc
            Next
            .Cell(r, ClPT_Itog).Text = If(tot > 0, tot.ToString & " дн", "")
        End With
    End Sub

    ''' <summary>
    ''' Exams in weeks or, in view 1 with ПараметрыПлана.FlagExDaysInGYP, in days (the second exam
    ''' row), as in the printed pivot table.
    ''' </summary>
    Public Sub ChangeViewExDays()
        If RwPT_Ex = 0 Then Exit Sub
        Dim sUpd As String = RemoveHandler_PTGrid()
        Dim exDays As Boolean = GetValueIsDBNull(myGYP.RUP.PlanParamRow("FlagExDaysInGYP"))
        With fGridPivotTbl
            .Row(RwPT_Ex).Visible = myGYP.RUP.TypeViewGYPPivot = 0 OrElse Not exDays
            .Row(RwPT_ExDays).Visible = myGYP.RUP.TypeViewGYPPivot = 1 AndAlso exDays
        End With
        FillPTDaysRow(RwPT_ExDays, 3)
        AddHandler_PTGrid(sUpd)
    End Sub

    ''' <summary>
    ''' New-format schedules: the first and last date of every term in the two date rows.
    ''' </summary>
    Public Sub UpdateDateInPivotTable()
        If Not myGYP.RUP.IsNewGYP Then Exit Sub
        Dim sUpd As String = RemoveHandler_PTGrid()
        With fGridPivotTbl
            For c As Integer = 1 To CountC
                For i As Integer = 1 To CountI
                    .Cell(RwPT_FirstDate, FirstColToCourse(c) + i - 1).Text = myGYP.FirstDate(c, i).ToShortDateString
                    .Cell(RwPT_LastDate, FirstColToCourse(c) + i - 1).Text = myGYP.LastDate(c, i).ToShortDateString
                Next
            Next
        End With
        AddHandler_PTGrid(sUpd)
    End Sub

#End Region

#Region "PivotTab: вид"

    ''' <summary>
    ''' The study-length cell of a course (RwPT_Edu) spans its columns from col; when the term
    ''' columns are hidden the value is also shown in the course total column.
    ''' </summary>
    Private Sub VisEdu(ByVal col As Integer)
        Dim c As Integer = (col - ClPT_First) \ (CountI + 1) + 1
        If c < 1 OrElse c > CountC Then Exit Sub
        With fGridPivotTbl
            Dim txt As String = myGYP.StringCountSymItemsFromInt(myGYP.Course(c).CWU_Edu)
            .Cell(RwPT_Edu, col).Text = txt
            .Cell(RwPT_Edu, LasttColToCourse(c)).Text = If(.Column(col).Visible, .Cell(RwPT_Edu, LasttColToCourse(c)).Text, txt)
        End With
    End Sub

    ''' <summary>
    ''' The schedule's errors: courses longer than a year (366 days), the rule the pivot table marks.
    ''' </summary>
    Private Sub FillErrorList()
        If fFxGridErrorList Is Nothing Then Exit Sub
        With fFxGridErrorList
            .AutoRedraw = False
            .Cols = 2
            .Rows = 1
            .Cell(0, 1).Text = "Ошибки графика"
            For c As Integer = 1 To CountC
                Dim days As Integer = myGYP.Course(c).CountItogoDays
                If days > 366 Then
                    .Rows += 1
                    .Cell(.Rows - 1, 1).Text = "Курс " & c & ": продолжительность " & days & " дн. превышает 366 дней"
                End If
            Next
            .AutoRedraw = True
            .Refresh()
        End With
    End Sub

#End Region


End Class
