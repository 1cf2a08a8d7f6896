' Keeps the plan's study-schedule grid in step with its practice weeks, and supplies helpers for
' work-kind columns, norms and competence indicator codes. UpdatePracticesInGYP walks each course
' and semester from the plan's start to the end found by LastCourse and LastImestr. For four
' practice kinds it compares the week total in RUP.GYP with PlanCWE_Sum and lets ChangeWeekPr
' recode cells in ПланыГрафикиЯчейки, then reloads the grid once. The work-kind helpers add or
' remove a kind together with its selection row and per-period hour values. IndexIndicator builds
' an indicator's code from its parent competence according to the plan's IndicatorMode.
Imports SOLBEFEN
Imports DevExpress.XtraRichEdit
Imports System.Drawing
Imports System.ComponentModel

Partial Public Class CPlanModule
    Sub UpdatePracticesInGYP()
        Dim LastC As Integer = RUP.MyPlanRow.КурсНачалаОбуч
        Dim vLastChangeCourseNum As Integer = LastCourse
        Dim LastI As Integer = RUP.MyPlanRow.СеместрНачалаОбуч
        Dim vLastChangeSemNum As Integer = LastImestr
        Dim CweInGYP As Integer
        Dim CweInPlan As Integer
        Dim needToReloadGYP As Boolean = False
        For C = LastC To vLastChangeCourseNum
            ' Only the first course starts at the plan's starting semester and only the last
            ' course stops at LastImestr; every other course runs semesters 1 to RUP.CountI.
            For I = If(C = LastC, LastI, 1) To If(C = vLastChangeCourseNum, vLastChangeSemNum, RUP.CountI)
                ' Surpluses are removed in this first pass and deficits filled in the second, so
                ' cells returned to code 1 by removals are already free when additions look for
                ' code-1 cells.
                For Each Vidpr As DataRow In RUP.PlanDS.СправочникВидыПрактик.Rows
                    ' Only practice kinds 6, 8, 7 and 72 are synced, each mapped to the activity
                    ' code used in the grid (6→4, 8→18, 7→5, 72→45).
                    If Vidpr("Код") = 6 OrElse Vidpr("Код") = 8 OrElse Vidpr("Код") = 7 OrElse Vidpr("Код") = 72 Then

                        Dim vCode As Integer = 0
                        Select Case Vidpr("Код")
                            Case 6
                                vCode = 4
                            Case 8
                                vCode = 18
                            Case 7
                                vCode = 5
                            Case 72
                                vCode = 45
                        End Select
                        ' CWUsym gives the grid's current total for the activity code, and
                        ' PlanCWE_Sum gives the plan's total for the practice kind in the same
                        ' course and semester.
                        CweInGYP = RUP.GYP(C)(I).CWUsym(vCode)
                        CweInPlan = PlanCWE_Sum(C, I, Vidpr("Код"), 0, False, False)
                        If CweInGYP > CweInPlan Then
                            needToReloadGYP = True
                            ChangeWeekPr(CweInGYP, CweInPlan, vCode, C, I, GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")))
                        End If
                    End If
                Next
                For Each Vidpr As DataRow In RUP.PlanDS.СправочникВидыПрактик.Rows
                    If Vidpr("Код") = 6 OrElse Vidpr("Код") = 8 OrElse Vidpr("Код") = 7 OrElse Vidpr("Код") = 72 Then
                        Dim vCode As Integer = 0
                        Select Case Vidpr("Код")
                            Case 6
                                vCode = 4
                            Case 8
                                vCode = 18
                            Case 7
                                vCode = 5
                            Case 72
                                vCode = 45
                        End Select
                        CweInGYP = RUP.GYP(C)(I).CWUsym(vCode)
                        CweInPlan = PlanCWE_Sum(C, I, Vidpr("Код"), 0, False, False)
                        If CweInGYP < CweInPlan Then
                            needToReloadGYP = True
                            ChangeWeekPr(CweInGYP, CweInPlan, vCode, C, I, GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")))
                        End If
                    End If
                Next
            Next
        Next
        ' The flag makes Read_GYP_DS run once after the whole walk rather than after each recoded
        ' semester.
        If needToReloadGYP Then
            RUP.Read_GYP_DS()
        End If

    End Sub
    ''' <summary>
    ''' Closes the gap between the grid's and the plan's totals by recoding cells of course C and
    ''' semester I, working back from the latest week. A surplus turns the last cells with Code into
    ''' code 1, and a deficit turns the last code-1 cells into Code. A whole week is worth 6, so a
    ''' cell in a week of n parts is worth 6 / n, rounded on assignment to Integer (2 parts → 3, 4
    ''' parts → 1.5 → 2). The loop ends when the gap reaches 0 or no source cell is left, so part of
    ''' a deficit can remain.
    ''' </summary>
    Private Sub ChangeWeekPr(vCWE_GYP As Integer, vCWE_Plan As Integer, Code As Integer, C As Integer, I As Integer, vIDProfil As Integer)
        Dim deltaCWE As Integer = 0
        If vCWE_GYP > vCWE_Plan Then
            deltaCWE = vCWE_GYP - vCWE_Plan
            While deltaCWE > 0 AndAlso RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & C & " and Семестр=" & I & " and КодВидаДеятельности=" & Code).Length > 0
                ' Finds the last week that holds Code and, within it, the highest part with Code;
                ' the cell at that week and part is the next one recoded.
                Dim vWeek As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & C & " and Семестр=" & I & " and КодВидаДеятельности=" & Code))
                Dim vWeekPart As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерЧастиНедели)", "Курс=" & C & " and Семестр=" & I & " and НомерНедели=" & vWeek & " and КодВидаДеятельности=" & Code))
                Dim GRow() As dsSOLBEFEN.ПланыГрафикиЯчейкиRow = RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & C & " and Семестр=" & I & " and НомерНедели=" & vWeek & " and НомерЧастиНедели=" & vWeekPart)
                If GRow.Length > 0 Then
                    Dim vRemove As Integer = 6 / GRow(0).КоличествоЧастейВНеделе
                    ' Example: gap 4 in a two-part week. The first cell is worth 3 ≤ 4, so it is
                    ' recoded and the gap becomes 1. The next is worth 3 > 1, so its week goes to
                    ' UnMerge(6, True) and the loop looks again for the latest cell.
                    If vRemove <= deltaCWE Then
                        GRow(0).КодВидаДеятельности = 1
                        deltaCWE -= vRemove
                    Else
                        RUP.GYP(C)(I)(vWeek).UnMerge(6, True)
                    End If
                End If
            End While
        ElseIf vCWE_GYP < vCWE_Plan Then
            deltaCWE = vCWE_Plan - vCWE_GYP
            ' For a deficit the donors are code-1 cells, taken from the end of the semester
            ' backwards in the same way.
            While deltaCWE > 0 AndAlso RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & C & " and Семестр=" & I & " and КодВидаДеятельности=" & 1).Length > 0
                Dim vWeek As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & C & " and Семестр=" & I & " and КодВидаДеятельности=" & 1))
                Dim vWeekPart As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерЧастиНедели)", "Курс=" & C & " and Семестр=" & I & " and НомерНедели=" & vWeek & " and КодВидаДеятельности=" & 1))
                Dim GRow() As dsSOLBEFEN.ПланыГрафикиЯчейкиRow = RUP.PlanDS.ПланыГрафикиЯчейки.Select("Курс=" & C & " and Семестр=" & I & " and НомерНедели=" & vWeek & " and НомерЧастиНедели=" & vWeekPart)
                If GRow.Length > 0 Then
                    Dim vRemove As Integer = 6 / GRow(0).КоличествоЧастейВНеделе
                    If vRemove <= deltaCWE Then
                        GRow(0).КодВидаДеятельности = Code
                        deltaCWE -= vRemove
                    Else
                        RUP.GYP(C)(I)(vWeek).UnMerge(6, True)
                    End If
                End If
            End While
        End If
    End Sub
    ''' <summary>
    ''' From starting semester 1, the last course is the start course plus the rounded-up duration
    ''' minus 1. Only the months are divided by 12: start course 1 with 3 years 6 months gives
    ''' Ceiling(3.5) = 4, so course 4.
    ''' </summary>
    ReadOnly Property LastCourse As Integer
        Get
            Dim res As Integer
            If RUP.MyPlanRow.СеместрНачалаОбуч = 1 Then
                res = RUP.MyPlanRow.КурсНачалаОбуч + Math.Ceiling(GetValueIsDBNull(fRUP.MyPlanRow("СрокОбучения")) + GetValueIsDBNull(fRUP.MyPlanRow("СрокОбученияМесяцев")) / 12) - 1
            Else
                ' Otherwise the duration becomes weeks at 4.354 per month. Non-13 first-part cells
                ' of the start course from the starting semester on are subtracted, and the rest
                ' is split into years of 52.248 weeks (12 × 4.354).
                Dim vCountWeek As Integer = (GetValueIsDBNull(fRUP.MyPlanRow("СрокОбучения")) * 12 + GetValueIsDBNull(fRUP.MyPlanRow("СрокОбученияМесяцев"))) * 4.354
                Dim vCountDopWeek As Integer = GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Count(НомерНедели)", "Курс=" & RUP.MyPlanRow.КурсНачалаОбуч & " and Семестр>=" & RUP.MyPlanRow.СеместрНачалаОбуч & " and НомерЧастиНедели=1 and КодВидаДеятельности<>" & 13))
                vCountWeek -= vCountDopWeek

                ' A year fraction below 0.1 is dropped and anything larger adds a course. Example:
                ' 4 years from course 1, semester 2, with 26 such cells: 48 × 4.354 → 209, minus
                ' 26 gives 183, and 183 / 52.248 ≈ 3.50, so 1 + 3 + 1 = 5.
                res = RUP.MyPlanRow.КурсНачалаОбуч + Int(vCountWeek / 4.354 / 12) + If((vCountWeek / 4.354 / 12) - Int(vCountWeek / 4.354 / 12) < 0.1, 0, 1)
            End If
            Return res
        End Get
    End Property
    ''' <summary>
    ''' Semester of LastCourse where study ends, which is 1 when a course has one semester.
    ''' Otherwise the remaining week count from LastCourse's method is reduced by 53
    ''' (Math.Ceiling(52.248)) for each whole year it still covers, at most once per year of
    ''' duration.
    ''' </summary>
    ReadOnly Property LastImestr As Integer
        Get
            Dim res As Integer
            If fRUP.CountI = 1 Then
                res = fRUP.CountI
            Else
                Dim vCountWeek As Integer = (GetValueIsDBNull(fRUP.MyPlanRow("СрокОбучения")) * 12 + GetValueIsDBNull(fRUP.MyPlanRow("СрокОбученияМесяцев"))) * 4.354
                Dim vCountDopWeek As Integer = GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Count(НомерНедели)", "Курс=" & RUP.MyPlanRow.КурсНачалаОбуч & " and Семестр>=" & RUP.MyPlanRow.СеместрНачалаОбуч & " and НомерЧастиНедели=1 and КодВидаДеятельности<>" & 13))
                vCountWeek -= vCountDopWeek
                For I As Integer = 1 To GetValueIsDBNull(fRUP.MyPlanRow("СрокОбучения"))
                    If vCountWeek < Math.Ceiling(52.248) Then
                        Exit For
                    Else
                        vCountWeek -= Math.Ceiling(52.248)
                    End If
                Next
                ' A remainder under 3 weeks counts as a full final course, so the last semester is
                ' CountI.
                If vCountWeek < 3 Then
                    res = fRUP.CountI
                Else
                    ' The remainder is spent semester by semester over LastCourse's non-13
                    ' first-part cells, and the first semester whose count covers it is returned.
                    ' Example: remainder 20 with 18 and 19 such cells: 20 > 18 leaves 2, and 19 ≥
                    ' 2 returns semester 2.
                    Dim LC As Integer = LastCourse
                    For I As Integer = 1 To fRUP.CountI
                        vCountDopWeek = GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Count(НомерНедели)", "Курс=" & LC & " and Семестр=" & I & " and НомерЧастиНедели=1 and КодВидаДеятельности<>" & 13))
                        If vCountDopWeek >= vCountWeek Then
                            Return I
                        Else
                            vCountWeek -= vCountDopWeek
                        End If
                    Next
                    res = fRUP.CountI
                End If
            End If
            Return res
        End Get
    End Property
    ''' <summary>
    ''' Opens the competence dialog modally for a row that must supply ID, LevelNum and Name. Only
    ''' on OK is the list refilled and fRUP flagged to update its competence list.
    ''' </summary>
    Sub CheckedCmpt(row As System.Data.DataRow)
        Dim id As Integer
        id = row("ID")
        Dim frmCheckCmpt As New DialogCompetence(Me, id, row("LevelNum"))
        frmCheckCmpt.Text = "Формируемые компетенции"
        frmCheckCmpt.sName = row("Name")
        frmCheckCmpt.ShowDialog()
        If frmCheckCmpt.DialogResult = Windows.Forms.DialogResult.OK Then
            FillCmptList(id, row("LevelNum"), True)
            fRUP.needToUpdateCmpt_ListCmpt = True
        End If
    End Sub
    ''' <summary>
    ''' Does nothing when work kind vID is already selected. A missing directory row is created,
    ''' with HasInter and HasDistr set for classroom or contact work; an existing one keeps its
    ''' attributes. With IsAddSelectVZ the kind is then selected for the current plan, which makes a
    ''' later call with the same vID do nothing.
    ''' </summary>
    Sub AddNewVZColumnInDS(plds As dsSOLBEFEN, vID As Integer, vNameColumn As String, vAbbr As String, vTypeWork As Integer, Optional vIsKontact As Boolean = False, Optional vIsAud As Boolean = False, Optional vIsSelect As Boolean = False, Optional IsAddSelectVZ As Boolean = False)
        If plds.ВыбранныеВидыРабот.Select("КодВидаРабот=" & vID).Length <= 0 Then
            Dim newColumn As dsSOLBEFEN.СправочникВидыРаботRow = plds.СправочникВидыРабот.FindByКод(vID)
            If newColumn Is Nothing Then
                newColumn = plds.СправочникВидыРабот.NewRow()
                newColumn("Код") = vID
                newColumn("Название") = vNameColumn
                newColumn("Аббревиатура") = vAbbr
                newColumn("Контактный") = vIsKontact
                newColumn("Аудиторный") = vIsAud
                newColumn("КодТипРабот") = vTypeWork
                newColumn("Отображать") = vIsSelect
                newColumn.HasInter = vIsAud Or vIsKontact
                newColumn.HasDistr = vIsAud Or vIsKontact
                newColumn.HasPrPreparing = True
                plds.СправочникВидыРабот.Rows.Add(newColumn)
            End If
            If IsAddSelectVZ Then
                Dim vysr As dsSOLBEFEN.ВыбранныеВидыРаботRow = plds.ВыбранныеВидыРабот.NewВыбранныеВидыРаботRow()
                vysr.КодВидаРабот = newColumn.Код
                vysr.КодПлана = fRUP.MyPlanRow.Код
                plds.ВыбранныеВидыРабот.AddВыбранныеВидыРаботRow(vysr)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes a selected work kind found by abbreviation (first match; with no match vid stays 0)
    ''' along with its TableVZ row, its hour rows and the values they wrote into the module-plan
    ''' grids.
    ''' </summary>
    Sub DeleteColumnForAbbr(plds As dsSOLBEFEN, vAbbr As String)
        Dim vRows() As dsSOLBEFEN.СправочникВидыРаботRow = plds.СправочникВидыРабот.Select("Аббревиатура='" & vAbbr & "'")
        Dim vid As Integer = 0
        If vRows.Length > 0 Then
            vid = vRows(0).Код
        End If
        If plds.ВыбранныеВидыРабот.Select("КодВидаРабот=" & vid.ToString).Length > 0 Then

            If fRUP.Plan.TableVZ.Rows.Find(vid) IsNot Nothing Then
                fRUP.Plan.TableVZ.Rows.Find(vid).Delete()
            End If
            Dim rows() As DataRow = plds.ПланыНовыеЧасы.Select("КодВидаРаботы=" & vid.ToString)
            For Each Row As dsSOLBEFEN.ПланыНовыеЧасыRow In rows
                Dim crows() As DataRow = fRUP.ModulPlan(Row.ПланыСтрокиRow.УровеньВложения).Select("ID =" & Row.КодОбъекта)
                If crows.Length > 0 Then
                    ' A failed write, such as a missing column, is ignored so that the hour row is
                    ' still deleted.
                    Try
                        ' The column name is the abbreviation plus a running period number,
                        ' (course − 1) × periods per course + period, counted by semesters when
                        ' CountS is 0 and by sessions otherwise. Example: course 2, 2 semesters,
                        ' semester 1 gives abbreviation & "3".
                        If fRUP.CountS = 0 Then
                            crows(0)(vAbbr & ((Row.Курс - 1) * fRUP.CountI + Row.Семестр)) = DBNull.Value
                        Else
                            crows(0)(vAbbr & ((Row.Курс - 1) * fRUP.CountS + Row.Сессия)) = DBNull.Value
                        End If
                    Catch ex As Exception

                    End Try
                End If
                ' Deletion comes last because the row's parent row and fields are read above, and
                ' a deleted DataRow's current values can no longer be read.
                Row.Delete()
            Next
            ' The earlier Select check guarantees this selection row exists.
            plds.ВыбранныеВидыРабот.Select("КодВидаРабот=" & vid.ToString)(0).Delete()
        End If
    End Sub
    ''' <summary>
    ''' Appends a norm row to the current plan. Course, source and target work kinds, hours and rule
    ''' are stored directly, while object type, practice kind and work ID pass through
    ''' SetValueIsDBNull first.
    ''' </summary>
    Sub AddNewNormRow(vCourse As Integer, vTypeObject As Integer, vVidPr As Integer, vIDWork As Integer, vIDWorkTo As Integer, vIDWorkFrom As Integer, vHours As Single, vRule As String)
        Dim NewRow As dsSOLBEFEN.ПланыНормативыRow = fRUP.PlanDS.ПланыНормативы.NewПланыНормативыRow
        NewRow.КодПлана = fRUP.MyPlanRow.Код
        NewRow("Курс") = vCourse
        NewRow("ТипОбъекта") = SetValueIsDBNull(vTypeObject)
        NewRow("ВидПрактики") = SetValueIsDBNull(vVidPr)
        NewRow("КодРаботы") = SetValueIsDBNull(vIDWork)
        NewRow.КодВидаРаботыКуда = vIDWorkTo
        NewRow.КодВидаРаботыОткуда = vIDWorkFrom
        NewRow.Количество = vHours
        NewRow.Правило = vRule
        fRUP.PlanDS.ПланыНормативы.AddПланыНормативыRow(NewRow)
    End Sub
    ''' <summary>
    ''' Refreshes the codes of indicator vID from its parent competence; an unknown vID or a row
    ''' without a parent is left untouched.
    ''' </summary>
    Sub IndexIndicator(plds As dsSOLBEFEN, vID As Integer)
        Dim rowCmpt As dsSOLBEFEN.ПланыКомпетенцииRow = plds.ПланыКомпетенции.FindByКод(vID)
        Dim rowParentCmpt As dsSOLBEFEN.ПланыКомпетенцииRow = Nothing
        Dim iMode As Integer = 0
        ' IndicatorMode comes from the first ПараметрыПлана row, and mode 0 is used when it cannot
        ' be read.
        Try
            iMode = plds.ПараметрыПлана.Select()(0)("IndicatorMode")
        Catch ex As Exception

        End Try
        If rowCmpt IsNot Nothing Then
            rowParentCmpt = plds.ПланыКомпетенции.FindByКод(rowCmpt.КодРодителя)
            If rowParentCmpt IsNot Nothing Then
                ' In mode 5 or with flagForMINOTIX the stored code is kept, and only the display
                ' and parent fields below are refreshed.
                If iMode <> 5 AndAlso Not fRUP.flagForMINOTIX Then
                    rowCmpt.ШифрКомпетенции = IndexIndicator(iMode, GetValueIsDBNull(rowCmpt("Номер")), rowParentCmpt.ШифрКомпетенции)
                End If
                ' Mode 1 codes have no parent part, so the display code appends the parent code as
                ' a small HTML subscript.
                rowCmpt("Шифр") = rowCmpt.ШифрКомпетенции & If(iMode = 1, "<sub><small style='font-size:0.6em;'>" & rowParentCmpt.ШифрКомпетенции & "</small></sub>", "")
                rowCmpt("ШифрРодителя") = rowParentCmpt.ШифрКомпетенции
                If Not rowParentCmpt.IsНомерNull Then
                    rowCmpt("НомерРодителя") = rowParentCmpt.Номер
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds an indicator code from the parent code and the indicator number. With parent "A-1"
    ''' and number 2: mode 0 "A-1.2", 1 "ИД-2", 2 "ИA 1.2", 3 "ИA-1.2", 4 "ИД-2.A-1", 6 "ИД-A-1.2".
    ''' Any mode not listed gives an empty string.
    ''' </summary>
    Function IndexIndicator(IndicatorMode As Integer, vNumCmpt As Integer, vIndextCmptParent As String) As String
        Dim res As String
        Select Case IndicatorMode
            Case 0
                res = vIndextCmptParent & "." & vNumCmpt.ToString
            Case 1
                res = "ИД-" & vNumCmpt.ToString
            Case 2
                res = "И" & Replace(vIndextCmptParent, "-", " ") & "." & vNumCmpt.ToString
            Case 3
                res = "И" & vIndextCmptParent & "." & vNumCmpt.ToString
            Case 4
                res = "ИД-" & vNumCmpt.ToString & "." & vIndextCmptParent
            Case 6
                res = "ИД-" & vIndextCmptParent & "." & vNumCmpt.ToString
            Case 5
                ' Mode 5 builds a code only with flagForMINOTIX, and without it the result stays
                ' Nothing. The parent code loses its hyphens and numbers 1–6 get suffixes з1, з2,
                ' у1, у2, в1, в2, so "A-1" with 3 gives "A1у1". Higher numbers add no suffix.
                If fRUP.flagForMINOTIX Then
                    Dim vstr As String = Replace(vIndextCmptParent, "-", "")
                    Select Case vNumCmpt
                        Case 1, 2
                            vstr &= "з" & vNumCmpt.ToString
                        Case 3, 4
                            vstr &= "у" & (vNumCmpt - 2).ToString
                        Case 5, 6
                            vstr &= "в" & (vNumCmpt - 4).ToString
                    End Select
                    res = vstr
                End If
            Case Else
                res = ""
        End Select
        Return res
    End Function
End Class
