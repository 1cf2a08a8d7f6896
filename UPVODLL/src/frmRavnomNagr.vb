' Draws three charts summarising the educational plan held by a CRUP object, with one point per
' course or per semester. On load the form works out how many points the plan spans from its
' schedule cells and draws the average weekly load chart. The control-forms chart is rebuilt when
' its tab is entered, or when a radio button changes while that tab is selected. The contact-hours
' chart is rebuilt when its tab is entered. Each chart method fills a fresh DataTable with one row
' per point and binds chart series to its columns by name, and all of them read the CountPoint
' field that Load sets.
Imports DevExpress.XtraCharts

Public Class frmRavnomNagr
    ''' <summary>
    ''' Plan source passed to the constructor; every query below reads its PlanDS, ModulPlan,
    ''' CountI, CountLevel or MyPlanRow.
    ''' </summary>
    Dim fRup As CRUP

    ''' <summary>
    ''' Number of chart points; stays zero until Load computes it, and every chart method loops 1 to
    ''' this value.
    ''' </summary>
    Dim CountPoint As Integer
    Public Sub New(ByVal vRup As CRUP)

        fRup = vRup
        InitializeComponent()
        CountPoint = 0
    End Sub
    Public Sub frmRavnomNagr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyClass.Load
        ' Highest course among schedule cells whose activity code is neither 12 nor 13.
        Dim CountC As Integer = GetValueIsDBNull(fRup.PlanDS.ПланыГрафикиЯчейки.Compute("max(Курс)", "КодВидаДеятельности <>" & 13 & " and КодВидаДеятельности <>" & 12))
        ' Highest semester inside that last course, using the same activity filter, so a final
        ' course with a partial year yields fewer points.
        Dim CountI As Integer = GetValueIsDBNull(fRup.PlanDS.ПланыГрафикиЯчейки.Compute("max(Семестр)", "КодВидаДеятельности <>" & 13 & " and КодВидаДеятельности <>" & 12 & " and Курс = " & CountC))
        ' Points are the full courses before the last one plus the semesters of the last one, e.g.
        ' course 4, fRup.CountI = 2 and last semester 2 give 3*2+2 = 8.
        CountPoint = (CountC - 1) * fRup.CountI + CountI
        ' Beyond six points the form grows by 60 px per extra point, capped at the primary screen
        ' width: 8 points give 600+60*2 = 720.
        If CountPoint > 6 Then
            Size = New Size(Math.Min(600 + 60 * (CountPoint - 6), Screen.PrimaryScreen.Bounds.Width), 600)
        End If
        DiagNagr(CountPoint)

    End Sub
    ''' <summary>
    ''' Fills one row per point with the average weekly hours of that course or semester and binds
    ''' it to the single series of ChartControlDPO.
    ''' </summary>
    Private Sub DiagNagr(ByVal CountPoint)
        Dim I As Integer
        Dim TableDiag As New DataTable
        TableDiag.Columns.Add("Аргумент0", System.Type.GetType("System.String"))
        TableDiag.Columns.Add("Значение", System.Type.GetType("System.Double"))
        For I = 1 To CountPoint
            Dim RowDiag As DataRow
            RowDiag = TableDiag.NewRow()
            RowDiag.Item("Аргумент0") = If(fRup.CountI = 1, "Курс " & I, "Семестр " & I)
            Dim ICountDPO As Integer = fRup.PlanDS.ПланыГрафикиЯчейки.Compute("Count(Код)", "КодВидаДеятельности <>" & 13 & " and КодВидаДеятельности <>" & 15 & " and КодВидаДеятельности <>" & 12 & " and Курс = " & Int((I - 1) / fRup.CountI) + 1 & " and Семестр = " & (I - fRup.CountI * Int((I - 1) / fRup.CountI)) & "and НомерЧастиНедели=" & 1)
            If ICountDPO <> 0 Then
                ' Hours are divided by that week count and kept to one decimal through the *10 and
                ' /10 steps: 1000 hours over 17 weeks gives 10000/17 ≈ 588.2, converted to 588, so
                ' 58.8. When CountI is 1 the semester argument passed is 0.
                RowDiag.Item("Значение") = If(fRup.CountI = 1, Convert.ToInt32(CDec(10 * fRup.ModulPlan.HoursFullItogWithFTD(Int((I - 1) / fRup.CountI) + 1, 0, 0)) / ICountDPO) / 10, Convert.ToInt32(CDec(10 * fRup.ModulPlan.HoursFullItogWithFTD(Int((I - 1) / fRup.CountI) + 1, I - fRup.CountI * Int((I - 1) / fRup.CountI), 0)) / ICountDPO) / 10)
            Else
                RowDiag.Item("Значение") = 0
            End If
            TableDiag.Rows.Add(RowDiag)
        Next
        ChartControlDPO.Series(0).Name = If(fRup.CountI = 1, "Нагрузка на курсе в среднем по всем видам учебной деятельности (ч/нед)", "Нагрузка в семестре в среднем по всем видам учебной деятельности (ч/нед)")
        ChartControlDPO.Series(0).ArgumentDataMember = "Аргумент0"
        ChartControlDPO.Series(0).ValueDataMembers.AddRange(New String() {"Значение"})
        ' Clearing the data source first makes the chart rebind to the newly built table.
        ChartControlDPO.DataSource = Nothing
        ChartControlDPO.DataSource = TableDiag

    End Sub

    ''' <summary>
    ''' Builds per-point counts of control forms from ModulPlan.ControlsCount_FactC for the course,
    ''' plus the semester when CountI &gt; 1, and shows or hides the two series of
    ''' ChartControlFormContr according to the selected radio button.
    ''' </summary>
    Private Sub DiagFormContr(ByVal CountPoint)
        Dim I As Integer
        Dim TableDiag As New DataTable
        TableDiag.Columns.Add("Аргумент", System.Type.GetType("System.String"))
        TableDiag.Columns.Add("ЗначениеЭкзам", System.Type.GetType("System.Double"))
        TableDiag.Columns.Add("ЗначениеЗачет", System.Type.GetType("System.Double"))
        TableDiag.Columns.Add("ЗначениеHelp", System.Type.GetType("System.Double"))
        For I = 1 To CountPoint
            Dim RowDiag As DataRow
            RowDiag = TableDiag.NewRow()
            RowDiag.Item("Аргумент") = IIf(fRup.CountI = 1, "Курс " & I, "Семестр " & I)
            ' The exam column takes code "1", the other column takes the sum of codes "2" and "3",
            ' and the helper column is a constant zero.
            If rbKRandKP.Checked = False Then
                RowDiag.Item("ЗначениеЭкзам") = IIf(fRup.CountI = 1, fRup.ModulPlan.ControlsCount_FactC("1", Int((I - 1) / fRup.CountI) + 1, 0, 0), fRup.ModulPlan.ControlsCount_FactC("1", Int((I - 1) / fRup.CountI) + 1, I - fRup.CountI * Int((I - 1) / fRup.CountI), 0))
                RowDiag.Item("ЗначениеЗачет") = IIf(fRup.CountI = 1, fRup.ModulPlan.ControlsCount_FactC("2", Int((I - 1) / fRup.CountI) + 1, 0, 0) + fRup.ModulPlan.ControlsCount_FactC("3", Int((I - 1) / fRup.CountI) + 1, 0, 0), fRup.ModulPlan.ControlsCount_FactC("2", Int((I - 1) / fRup.CountI) + 1, I - fRup.CountI * Int((I - 1) / fRup.CountI), 0) + fRup.ModulPlan.ControlsCount_FactC("3", Int((I - 1) / fRup.CountI) + 1, I - fRup.CountI * Int((I - 1) / fRup.CountI), 0))
                RowDiag.Item("ЗначениеHelp") = 0
            Else
                RowDiag.Item("ЗначениеЭкзам") = IIf(fRup.CountI = 1, fRup.ModulPlan.ControlsCount_FactC("5", Int((I - 1) / fRup.CountI) + 1, 0, 0), fRup.ModulPlan.ControlsCount_FactC("5", Int((I - 1) / fRup.CountI) + 1, I - fRup.CountI * Int((I - 1) / fRup.CountI), 0))
                RowDiag.Item("ЗначениеЗачет") = IIf(fRup.CountI = 1, fRup.ModulPlan.ControlsCount_FactC("4", Int((I - 1) / fRup.CountI) + 1, 0, 0), fRup.ModulPlan.ControlsCount_FactC("4", Int((I - 1) / fRup.CountI) + 1, I - fRup.CountI * Int((I - 1) / fRup.CountI), 0))
            End If

            TableDiag.Rows.Add(RowDiag)
        Next
        ChartControlFormContr.Series(0).ArgumentDataMember = "Аргумент"
        ChartControlFormContr.Series(1).ArgumentDataMember = "Аргумент"
        ' With only the second count selected, series 0 is bound to the all-zero helper column, so
        ' it stays visible but draws nothing.
        If rbZach.Checked = True Then
            ChartControlFormContr.Series(0).ValueDataMembers.AddRange(New String() {"ЗначениеHelp"})
        Else
            ChartControlFormContr.Series(0).ValueDataMembers.AddRange(New String() {"ЗначениеЭкзам"})
        End If
        If rbKRandKP.Checked = False Then
            ChartControlFormContr.Series(1).ValueDataMembers.AddRange(New String() {"ЗначениеЗачет"})
        Else
            ChartControlFormContr.Series(0).ValueDataMembers.AddRange(New String() {"ЗначениеЭкзам"})
            ChartControlFormContr.Series(1).ValueDataMembers.AddRange(New String() {"ЗначениеЗачет"})
        End If
        ChartControlFormContr.DataSource = TableDiag
        ChartControlFormContr.PaletteName = "Nature Colors"

        ' Series 0 keeps its legend entry in every case except rbZach, where only series 1 is
        ' listed.
        If rbEx.Checked Then
            ChartControlFormContr.Series(0).Visible = True
            ChartControlFormContr.Series(0).ShowInLegend = True
            ChartControlFormContr.Series(1).Visible = False
            ChartControlFormContr.Series(1).ShowInLegend = False
            ChartControlFormContr.Series(0).Name = "Количество экзаменов"
            ChartControlFormContr.Series(1).Name = "Количество зачетов"
        ElseIf rbZach.Checked Then
            ChartControlFormContr.Series(0).Visible = True
            ChartControlFormContr.Series(0).ShowInLegend = False
            ChartControlFormContr.Series(1).Visible = True
            ChartControlFormContr.Series(1).ShowInLegend = True
            ChartControlFormContr.Series(0).Name = "Количество экзаменов"
            ChartControlFormContr.Series(1).Name = "Количество зачетов"
        ElseIf rbExPlusZach.Checked Then
            ChartControlFormContr.Series(0).Visible = True
            ChartControlFormContr.Series(0).ShowInLegend = True
            ChartControlFormContr.Series(1).Visible = True
            ChartControlFormContr.Series(1).ShowInLegend = True
            ChartControlFormContr.Series(0).Name = "Количество экзаменов"
            ChartControlFormContr.Series(1).Name = "Количество зачетов"
        ElseIf rbKRandKP.Checked Then
            ChartControlFormContr.Series(0).Visible = True
            ChartControlFormContr.Series(0).ShowInLegend = True
            ChartControlFormContr.Series(1).Visible = True
            ChartControlFormContr.Series(1).ShowInLegend = True
            ChartControlFormContr.Series(0).Name = "Количество курсовых работ"
            ChartControlFormContr.Series(1).Name = "Количество курсовых проектов"
            ' The course-work view switches palette, and the other views keep the palette set just
            ' above.
            ChartControlFormContr.PaletteName = "Chameleon"
        End If
    End Sub

    ''' <summary>
    ''' For each point computes three averages of classroom hours per week, for regular disciplines,
    ''' for IsPhizk disciplines and for those in optional cycles, and binds them to the three series
    ''' of ChartControlKotakt.
    ''' </summary>
    Private Sub DiagKontRab(ByVal CountPoint)
        Dim I As Integer, J As Integer
        Dim TableDiag As New DataTable
        TableDiag.Columns.Add("Аргумент2", System.Type.GetType("System.String"))
        TableDiag.Columns.Add("ЗначениеТО", System.Type.GetType("System.Double"))
        TableDiag.Columns.Add("ЗначениеЭлекКурс", System.Type.GetType("System.Double"))
        TableDiag.Columns.Add("ЗначениеФак", System.Type.GetType("System.Double"))
        TableDiag.Columns.Add("ЗначениеHelp", System.Type.GetType("System.Double"))
        Dim RowDiag As DataRow
        Dim CountAudNed As Double
        Dim CountAudSum As Integer
        ' The smallest Код of a cycle flagged Факультативы in block types 3 and 1; these two ids
        ' separate optional-cycle disciplines from the rest in the sums below.
        Dim VarIDPartPhizk1 As Integer = GetValueIsDBNull(fRup.PlanDS.ПланыЦиклы.Compute("min(Код)", "ТипБлока=" & 3 & " and Факультативы =" & 1))
        Dim VarIDPartPhizk2 As Integer = GetValueIsDBNull(fRup.PlanDS.ПланыЦиклы.Compute("min(Код)", "ТипБлока=" & 1 & " and Факультативы =" & 1))
        For I = 1 To CountPoint
            CountAudNed = 0
            RowDiag = TableDiag.NewRow()
            RowDiag.Item("ЗначениеHelp") = 0
            RowDiag.Item("Аргумент2") = IIf(fRup.CountI = 1, "Курс " & I, "Семестр " & I)

            If fRup.CountI > 1 Then

                ' A cell whose week is split into J parts adds 1/J, so the total counts whole
                ' weeks; for example 15 undivided cells plus 2 half-week cells give 15 + 2/2 = 16.
                For J = 1 To 6
                    CountAudNed = CountAudNed + GetValueIsDBNull(fRup.PlanDS.ПланыГрафикиЯчейки.Compute("Count(Код)", "КодВидаДеятельности =" & 1 & " and Курс = " & Int((I - 1) / fRup.CountI) + 1 & " and Семестр = " & (I - fRup.CountI * Int((I - 1) / fRup.CountI)) & " and КоличествоЧастейВНеделе=" & J)) / J

                Next
            Else
                ' Per-course charts use a divisor of 1, so they show total hours rather than a
                ' weekly average.
                CountAudNed = 1
            End If
            CountAudSum = 0
            For J = 1 To fRup.CountLevel
                ' AND binds tighter than OR, so the filter reads TypeObject=2, or TypeObject=3
                ' with IsDiff. Rows whose IDProfil is null count as profile 0 and are matched
                ' against the active and main OOP codes, and the sum runs over every ModulPlan
                ' level.
                CountAudSum = CountAudSum + GetValueIsDBNull(fRup.ModulPlan(J).Compute("sum(ЧасовАуд" & I & ")", "(TypeObject=" & 2 & " or TypeObject=" & 3 & " and IsDiff=True) and IsSelect=True and IsPhizk=False and IDPart <>" & VarIDPartPhizk1 & " and IDPart <>" & VarIDPartPhizk2 & " and (IsNull(IDProfil,0) = " & GetValueIsDBNull(fRup.MyPlanRow("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & GetValueIsDBNull(fRup.MyPlanRow("КодООП")) & ")"))
            Next
            If CountAudNed <> 0 Then
                ' Math.Ceiling rounds the weekly average up to one decimal: 545 hours over 16
                ' weeks gives 340.625, raised to 341, so 34.1.
                RowDiag.Item("ЗначениеТО") = Math.Ceiling((10 * CountAudSum) / CountAudNed) / 10
            Else
                RowDiag.Item("ЗначениеТО") = 0
            End If

            'ЭлектронныеКурсы
            CountAudSum = 0
            For J = 1 To fRup.CountLevel
                ' This sum takes selected IsPhizk disciplines of TypeObject 2, with no restriction
                ' on cycle.
                CountAudSum = CountAudSum + GetValueIsDBNull(fRup.ModulPlan(J).Compute("sum(ЧасовАуд" & I & ")", "TypeObject=" & 2 & " and IsSelect=true and IsPhizk=true and (IsNull(IDProfil,0) = " & GetValueIsDBNull(fRup.MyPlanRow("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & GetValueIsDBNull(fRup.MyPlanRow("КодООП")) & ")"))

            Next
            If CountAudNed <> 0 Then
                RowDiag.Item("ЗначениеЭлекКурс") = Math.Ceiling((10 * CountAudSum) / CountAudNed) / 10
            Else
                RowDiag.Item("ЗначениеЭлекКурс") = 0
            End If

            'Факультативы
            CountAudSum = 0
            For J = 1 To fRup.CountLevel
                ' This sum takes non-IsPhizk disciplines that sit in either optional cycle found
                ' above, which are the rows the first sum excluded.
                CountAudSum = CountAudSum + GetValueIsDBNull(fRup.ModulPlan(J).Compute("sum(ЧасовАуд" & I & ")", "TypeObject=" & 2 & " and IsSelect=true and IsPhizk=false and (IDPart =" & VarIDPartPhizk1 & " or IDPart =" & VarIDPartPhizk2 & ") and (IsNull(IDProfil,0) = " & GetValueIsDBNull(fRup.MyPlanRow("КодАктивногоООП")) & " or IsNull(IDProfil,0)=" & GetValueIsDBNull(fRup.MyPlanRow("КодООП")) & ")"))

            Next
            If CountAudNed <> 0 Then
                RowDiag.Item("ЗначениеФак") = Math.Ceiling((10 * CountAudSum) / CountAudNed) / 10
            Else
                RowDiag.Item("ЗначениеФак") = 0

            End If
            TableDiag.Rows.Add(RowDiag)
        Next
        ChartControlKotakt.Series(0).ArgumentDataMember = "Аргумент2"
        ChartControlKotakt.Series(1).ArgumentDataMember = "Аргумент2"
        ChartControlKotakt.Series(2).ArgumentDataMember = "Аргумент2"
        ' A series whose column never rises above zero loses its legend entry and is bound to the
        ' zero helper column.
        If GetValueIsDBNull(TableDiag.Compute("max(ЗначениеТО)", "")) > 0 Then
            ChartControlKotakt.Series(0).ValueDataMembers.AddRange(New String() {"ЗначениеТО"})
        Else
            ChartControlKotakt.Series(0).ShowInLegend = False
            ChartControlKotakt.Series(0).ValueDataMembers.AddRange(New String() {"ЗначениеHelp"})
        End If
        If GetValueIsDBNull(TableDiag.Compute("max(ЗначениеЭлекКурс)", "")) > 0 Then
            ChartControlKotakt.Series(1).ValueDataMembers.AddRange(New String() {"ЗначениеЭлекКурс"})
        Else
            ChartControlKotakt.Series(1).ShowInLegend = False
            ChartControlKotakt.Series(1).ValueDataMembers.AddRange(New String() {"ЗначениеHelp"})
        End If
        If GetValueIsDBNull(TableDiag.Compute("max(ЗначениеФак)", "")) > 0 Then
            ChartControlKotakt.Series(2).ValueDataMembers.AddRange(New String() {"ЗначениеФак"})
        Else
            ChartControlKotakt.Series(2).ShowInLegend = False
            ChartControlKotakt.Series(2).ValueDataMembers.AddRange(New String() {"ЗначениеHelp"})
        End If
        ChartControlKotakt.DataSource = Nothing
        ChartControlKotakt.DataSource = TableDiag
    End Sub


    Private Sub rbZach_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEx.CheckedChanged, rbExPlusZach.CheckedChanged, rbKRandKP.CheckedChanged, rbZach.CheckedChanged
        ' Radio changes redraw only while the control-forms tab is selected, and entering that tab
        ' redraws it anyway.
        If TabControl1.SelectedTab.Name = "TabPage2" Then DiagFormContr(CountPoint)
    End Sub

    Private Sub TabPage2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage2.Enter
        ' Rebuilt on every entry, so the chart reflects the radio buttons as they stand.
        DiagFormContr(CountPoint)
    End Sub

    Private Sub TabPage3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage3.Enter
        ' The contact-hours chart is computed only when its tab is entered, not during Load.
        DiagKontRab(CountPoint)
    End Sub
End Class
