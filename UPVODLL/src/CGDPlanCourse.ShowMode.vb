' Builds and shows the course tab grid of a plan. FillData adds rows section by section:
' disciplines, practices, final attestation, control forms and holidays, plus totals and control
' rows when flagForMINOTIX is set. It stores the first row of each section in a field. ShowMode
' sets which columns are visible in each period's band of columns. Each band spans ClI_nCount
' consecutive columns starting at ClFI. Both public methods call RemoveHandler_Grid before
' changing the grid and hand its result back to AddHandler_Grid at the end.
Imports FlexCell.Grid
Imports MMIS.MMISSprav
Imports UPVODll.MMISFilters.Filters
Imports SOLBEFEN.dsSOLBEFEN
Partial Public Class CGDPlanCourse

#Region "Информацмя о позициях колонок в гриде"

#End Region


    ''' <summary>
    ''' Walks the period bands and sets their column visibility. Full shows every period; otherwise
    ''' only the extra band after the last period is shown. Within a band, a broad default is set
    ''' first and then narrowed by lesson type, hour kind, settings and flags.
    ''' </summary>
    Public Sub ShowMode(Full As Boolean)
        With fGrid
            Dim tmp = RemoveHandler_Grid()
            isFullView = Full
            Dim cFirst = 0
            Dim cLast = 0
            ' Correspondence plans use sessions (CountS) and others use periods (CountI). CountPer
            ' adds one more band after the last session or period, and that band is treated
            ' differently below.
            Dim cym As Integer = If(asZaoch, CountS, CountI)
            Dim CountPer As Integer = cym + 1
            Dim asXessia As Boolean = True
            Dim sVZCount = 0
            .Column(ClBlock).Visible = PDes.DPlanModule.ColumnsColl("IDPart").IsVisible
            For N = 1 To CountPer
                ' The final band stays visible even when Full is False; only flagForMINOTIX hides
                ' it.
                asXessia = Full Or N = CountPer
                If asZaoch And N < CountPer Then
                    cFirst = FirstColToSes(N)
                    cLast = LastColToSes(N)
                    If N < CountPer And asXessia Then
                        ' A period is hidden when СкрытьПериод has a row for this plan with Тип 2
                        ' for sessions (Тип 1 below for periods) and a plan-wide number. For
                        ' example numC=2, CountS=3, N=1 gives Номер=4.
                        If myPlan.RUP.PlanDS.СкрытьПериод.Select("КодПлана=" & myPlan.RUP.MyPlanRow.Код & " and Номер=" & ((numC - 1) * myPlan.CountS + N) & " and Тип=" & 2).Length > 0 Then
                            asXessia = False
                        End If
                    End If
                Else
                    ' The final band in correspondence mode also arrives here. Both column helpers
                    ' use the same formula, so the band follows directly after the last session.
                    cFirst = FirstColToImestr(N)
                    cLast = LastColToImestr(N)
                    If N < CountPer And asXessia Then
                        If myPlan.RUP.PlanDS.СкрытьПериод.Select("КодПлана=" & myPlan.RUP.MyPlanRow.Код & " and Номер=" & ((numC - 1) * CountI + N) & " and Тип=" & 1).Length > 0 Then
                            asXessia = False
                        End If
                    End If
                End If
                If N = CountPer And myPlan.RUP.flagForMINOTIX Then
                    asXessia = False
                End If
                ' Every column in the band first gets the band's visibility. The steps after this
                ' only switch individual columns, so this default must come first.
                For C = cFirst To cLast
                    ' The ClI_nET column is shown only when flagJALNETIX is set and the plan has no
                    ' sessions. Every other column follows asXessia.
                    .Column(C).Visible = If(C = cFirst + ClI_nET, If(myPlan.RUP.flagJALNETIX AndAlso myPlan.CountS = 0, asXessia, False), asXessia)
                Next


                Dim Vid As Integer = 0

                ' Each lesson type owns countHF hour columns in a row. For example Vid=1,
                ' countHF=4 and i=2 gives column cFirst+ClI_nHAud+6. Hour kind 1 has no extra
                ' condition; kinds 2 to 4 also need the type's feature, the matching
                ' VisibleHoursCourse setting and HinWforCourses off.
                For Each vz As cVidZan In myPlan.CollVZ
                    For i = 1 To countHF
                        Dim asX As Boolean = True
                        Select Case i
                            Case 2
                                asX = asX And vz.HasInter And myPlan.RUP.Settings.VisibleHoursCourse(2) And Not myPlan.HinWforCourses
                            Case 3
                                asX = asX And vz.HasDistH And myPlan.RUP.Settings.VisibleHoursCourse(4) And Not myPlan.HinWforCourses
                            Case 4
                                asX = asX And vz.HasPrPreparing And myPlan.RUP.Settings.VisibleHoursCourse(5) And Not myPlan.HinWforCourses
                        End Select
                        .Column(cFirst + ClI_nHAud + Vid * countHF + i).Visible = asX And asXessia
                    Next i
                    Vid += 1
                Next

                If N = CountPer And myPlan.RUP.flagForMINOTIX Then
                    .Column(ClSemIz).Visible = True
                End If

                If asXessia Then

                    ' The ZE column is hidden for plans without ZE, and for session bands unless
                    ' bShowZETSes is set. Otherwise it keeps the band default.
                    If myPlan.RUP.IsWithoutZE OrElse (asZaoch AndAlso N < CountPer AndAlso Not myPlan.bShowZETSes) Then
                        fGrid.Column(cFirst + ClI_nZET).Visible = False

                    End If


                    ' A second pass over the same columns overrides the first one, starting from
                    ' each lesson type's own IsVisible in myPlanMod.ColumnsVZColl.
                    If myPlan.RUP.PlanParamRow.FlagUsePlViewSettInCourseTab Then
                        'исключение тех столбцов, которых нет
                        Vid = 0
                        Dim vzspr As Integer = 0
                        For Each vz As cVidZan In myPlan.CollVZ


                            For i = 1 To countHF
                                Dim asX As Boolean = myPlanMod.ColumnsVZColl(vz.ID).IsVisible
                                Select Case i
                                    Case 2
                                        asX = asX And vz.HasInter And myPlan.RUP.Settings.VisibleHoursCourse(2) And Not myPlan.HinWforCourses
                                    Case 3
                                        asX = asX And vz.HasDistH And myPlan.RUP.Settings.VisibleHoursCourse(4) And Not myPlan.HinWforCourses
                                    Case 4
                                        asX = asX And vz.HasPrPreparing And myPlan.RUP.Settings.VisibleHoursCourse(5) And Not myPlan.HinWforCourses
                                End Select
                                .Column(cFirst + ClI_nHAud + Vid * countHF + i).Visible = asX And asXessia

                            Next i
                            Vid += 1

                            'По аудиторным видам занятий делаем еще редактируемые зачетные колонки
                            If myPlan.RUP.flagForMINOTIX AndAlso vz.IsAud Then
                                If Not myPlanMod.ColumnsVZColl(vz.ID).IsVisible Then
                                    .Column(cFirst + ClI_nFPrep + vzspr * 3).Visible = False 'трудоемкость в ЗЕ
                                    .Column(cFirst + ClI_nFPrep + vzspr * 3 + 1).Visible = False 'трудоемкость в часах
                                    .Column(cFirst + ClI_nFPrep + vzspr * 3 + 2).Visible = False 'форма контроля
                                End If

                                vzspr += 1
                            End If
                        Next


                    End If



                    ' The width is summed once, on the first visible band, and every later band
                    ' reuses it. Below 150 the total-hours header gets the short label; TypeHours
                    ' 0 selects academic hours, any other value astronomical.
                    If sVZCount = 0 Then
                        For CS = cFirst + ClI_nHItog To cFirst + ClI_nHEx
                            If Me.Grid.Column(CS).Visible Then sVZCount = sVZCount + Me.Grid.Column(CS).Width
                        Next
                    End If

                    If sVZCount < 150 Then
                        .Cell(3, cFirst + ClI_nHItog).Text = If(Main.GetValueIsDBNull(myPlan.RUP.PlanParamRow.TypeHours) = 0, "Акад. час.", "Астр. час.")
                    Else
                        .Cell(3, cFirst + ClI_nHItog).Text = If(Main.GetValueIsDBNull(myPlan.RUP.PlanParamRow.TypeHours) = 0, "Академических часов", "Астрономических часов")
                    End If

                    .Column(cFirst + ClI_nKaf).Visible = myPlan.RUP.FlagVisibleKaf
                    ' And binds tighter than Or here. With flagForMINOTIX the column needs
                    ' FlagVisibleKaf. Without it the column follows the plan parameter
                    ' FlagVisibleKafNameInCourses.
                    .Column(cFirst + ClI_nKafName).Visible = myPlan.RUP.flagForMINOTIX And myPlan.RUP.FlagVisibleKaf Or (Not myPlan.RUP.flagForMINOTIX And Main.GetValueIsDBNull(myPlan.RUP.PlanParamRow("FlagVisibleKafNameInCourses")))
                End If

            Next N
            AddHandler_Grid(tmp)
        End With
    End Sub

    ''' <summary>
    ''' Merges the rectangle and writes text and wrapping into its top-left cell.
    ''' </summary>
    Private Sub MergeCells(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, text As String, wrap_text As Boolean)
        With fGrid
            .Range(r1, c1, r2, c2).Merge()
            .Cell(r1, c1).Text = text
            .Cell(r1, c1).WrapText = wrap_text
        End With
    End Sub

    'Первая колонка сессии или зачетных единиц
    Private Function FirstColToSes(ByVal numS As Integer) As Integer
        ' For example, with ClFI=10 and ClI_nCount=20, session 2 spans columns 30 to 49. The
        ' period functions below give the same ranges.
        Return ClFI + (numS - 1) * ClI_nCount
    End Function

    'Последняя колонка сессии или зачетных единиц
    Private Function LastColToSes(ByVal numS As Integer) As Integer
        Return ClFI + numS * ClI_nCount - 1
    End Function

    'Первая колонка периода
    Private Function FirstColToImestr(ByVal numI As Integer) As Integer
        Return ClFI + (numI - 1) * ClI_nCount
    End Function

    'Последняя колонка периода
    Private Function LastColToImestr(ByVal numI As Integer) As Integer
        Return ClFI + numI * ClI_nCount - 1
    End Function

    ''' <summary>
    ''' Rebuilds all rows from the plan dataset in a fixed order. Each section's first row is stored
    ''' before that section is filled. Plans flagged asAspFGT2022 are handed to FillDataAsp2022 in
    ''' full.
    ''' </summary>
    Public Sub FillData()
        If myPlan.RUP.asAspFGT2022 Then
            FillDataAsp2022()
            Exit Sub
        End If

        Dim tmp = RemoveHandler_Grid()
        Dim cym As Integer

        ' Rows before RwDiscPlan stay as the header, and the first two rows are frozen.
        fGrid.Rows = RwDiscPlan + 1
        fGrid.FrozenRows = 2

        'Вывод строки "ДИСЦИПЛИНЫ (МОДУЛИ)"
        CreateDiscHeader("ДИСЦИПЛИНЫ (МОДУЛИ)")

        ' Disciplines are grouped by course number first. Within each course, top-level cycles of
        ' block type 1 or 4 are filled in Номер order.
        For numb = 1 To CountC

            For Each PlCRow As dsSOLBEFEN.ПланыЦиклыRow In myPlan.RUP.PlanDS.ПланыЦиклы.Select("КодРодителя is null AND КодПлана=" & myPlan.RUP.MyPlanRow.Код & " and (ТипБлока=" & 1 & " or ТипБлока=" & 4 & ")", "Номер")
                FillBlock(PlCRow, numb)
            Next

        Next numb

        cym = fGrid.Rows
        fGrid.Rows += 1
        CreateNoneRow(fGrid.Rows - 1)

        '=============Практики(заголовок)=========================
        cym = fGrid.Rows
        fGrid.Rows += 1
        ' RwPrPlan is the practice header row, and its items start on the next row.
        RwPrPlan = cym
        RwPr_C_Plan = cym + 1
        CreateMainPracticeRow(cym, "Практики")
        For Each PrToprow As SOLBEFEN.dsSOLBEFEN.СправочникВидыПрактикRow In myPlan.RUP.PlanDS.СправочникВидыПрактик.Select

            ' Practice kinds 15 and 16 are skipped when the plan's DinIGA or GinIGA flag is set.
            If (PrToprow.Код = 15 And myPlan.RUP.DinIGA) Or (PrToprow.Код = 16 And myPlan.RUP.GinIGA) Then Continue For

            For numb = 1 To CountC
                'а затем рассредоточенные
                For Each PRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In myPlan.RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & myPlan.RUP.MyPlanRow.Код & " and ТипОбъекта=" & 3 & " and ВидПрактики=" & PrToprow.Код & " and ВидОбъекта<>" & 3 & " and (IsNull(КодООП,0) = " & Main.GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодАктивногоООП")) & " or " & "IsNull(КодООП,0)=" & Main.GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодООП")) & ") and РассредПрактика=false", "Порядок ASC")
                    CreateAndFillPrRow(PRow, numb)
                    If PRow.ВидОбъекта = CGD_RUP.enumVObject.vFolder Then
                        ' After a folder row come the ВидОбъекта 3 rows of the same practice kind
                        ' that share the folder's КодРодителя.
                        For Each ChPRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In myPlan.RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & myPlan.RUP.MyPlanRow.Код & " and КодРодителя=" & PRow.КодРодителя & " and ВидПрактики=" & PrToprow.Код & " and ВидОбъекта=" & 3 & " and (IsNull(КодООП,0) = " & Main.GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодАктивногоООП")) & " or " & "IsNull(КодООП,0)=" & Main.GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодООП")) & ") and РассредПрактика=false", "Порядок ASC")
                            CreateAndFillPrRow(ChPRow, numb)
                        Next
                    End If
                Next
            Next

        Next

        cym = fGrid.Rows
        ' RwPr_C_PlanEnd is the last practice row, taken before the blank separator is added.
        RwPr_C_PlanEnd = cym - 1
        fGrid.Rows += 1
        CreateNoneRow(cym)

        cym = fGrid.Rows
        fGrid.Rows += 1
        RwIGAGr = cym
        Dim ss1 As String = ""

        ' The title is a cycle name only when exactly one cycle with ТипБлока 1 and ТипОбъекта 6
        ' exists in the whole table and its name is not empty. Otherwise the default title is
        ' used.
        For Each pc12 As dsSOLBEFEN.ПланыЦиклыRow In myPlan.RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=1 and ТипОбъекта=6")
            If myPlan.RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=1 and ТипОбъекта=6").Length > 1 Then
                ss1 = ""
            Else
                ss1 = Main.GetStrValueIsDBNull(pc12("Цикл"))
                Exit For
            End If
        Next

        CreateMainPracticeRow(RwIGAGr, If(ss1 = "", "Государственная итоговая аттестация", ss1))
        '=========================================


        For numb = 1 To CountC
            ' Attestation rows (ТипОбъекта 6) use the same ООП, ordering and folder rules as
            ' practices, but without the practice-kind filter.
            For Each PRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In myPlan.RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & myPlan.RUP.MyPlanRow.Код & " and ТипОбъекта=" & 6 & " and ВидОбъекта<>" & 3 & " and (IsNull(КодООП,0) = " & Main.GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодАктивногоООП")) & " or " & "IsNull(КодООП,0)=" & Main.GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодООП")) & ") and РассредПрактика=false", "Порядок ASC")
                CreateAndFillPrRow(PRow, numb)
                If PRow.ВидОбъекта = CGD_RUP.enumVObject.vFolder Then
                    For Each ChPRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In myPlan.RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & myPlan.RUP.MyPlanRow.Код & " and КодРодителя=" & PRow.КодРодителя & " and ВидОбъекта=" & 3 & " and (IsNull(КодООП,0) = " & Main.GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодАктивногоООП")) & " or " & "IsNull(КодООП,0)=" & Main.GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодООП")) & ") and РассредПрактика=false", "Порядок ASC")
                        CreateAndFillPrRow(ChPRow, numb)
                    Next
                End If
            Next
        Next

        ' Two rows are added here: a blank separator, then RwControls, where the control-form rows
        ' start.
        If Not myPlan.RUP.flagForMINOTIX Then
            cym = fGrid.Rows
            fGrid.Rows = fGrid.Rows + 2
            RwControls = cym + 1

            CreateNoneRow(RwControls - 1)
            'запоняем строки форм контроля
            CreateRowControls()
        End If
        '---------------------------------------------------

        'Вывод строки "Каникулы"
        cym = fGrid.Rows
        fGrid.Rows += 1
        CreateNoneRow(cym)
        cym = fGrid.Rows
        fGrid.Rows += 1
        RwHoliGr = cym

        CreateHoliRow()

        Dim co = 0

        If myPlan.RUP.flagForMINOTIX Then
            cym = fGrid.Rows
            ' Six rows: a blank row, then five total rows. For example, with 100 rows before, row
            ' 100 is blank, Rw3H54to is 101 and Rw3H200Aud is 105.
            fGrid.Rows += 6
            Rw3H54to = cym + 1
            Rw3H54ex = Rw3H54to + 1
            Rw3H32_TO = Rw3H54ex + 1
            Rw3H32PhysCult = Rw3H32_TO + 1
            Rw3H200Aud = Rw3H32PhysCult + 1
            CreateNoneRow(Rw3H54to - 1)
            CreateItogiForMINOTIX()
            cym = fGrid.Rows
            ' co counts control types with at least one actual use. One blank row plus co control
            ' rows are added starting at RwControlsMINOTIX; with 106 rows and co=3, the control
            ' rows are 107 to 109.
            For Each CT As CControlType In myPlan.ControlsColl
                If myPlanMod.ControlsCount_FactC(CT.Code) > 0 Then
                    co = co + 1
                End If
            Next
            fGrid.Rows = fGrid.Rows + co + 1
            RwControlsMINOTIX = cym + 1
            CreateNoneRow(RwControlsMINOTIX - 1)

            CreateRowsControlsForMINOTIX(co)
        End If

        FillFooter()
        If myPlan.RUP.flagForMINOTIX Then
            ' Sets the final row count: it ends at the last totals row when there are no control
            ' rows, otherwise at the last control row.
            fGrid.Rows = If(co = 0, Rw3H200Aud + 1, RwControlsMINOTIX + co)
        End If
        ' Every cell from RwItogo and ClIndex to the bottom-right corner is locked.
        fGrid.Range(RwItogo, ClIndex, fGrid.Rows - 1, fGrid.Cols - 1).Locked = True
        AddHandler_Grid(tmp)

    End Sub


End Class
