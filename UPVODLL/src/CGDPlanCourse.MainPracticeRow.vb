' Builds and fills the main-practice rows of the course plan grid fGrid. CreateMainPracticeRow
' formats a title row: a merged uppercase name, then borders and gray backgrounds across each
' semester or session column group and the final total group at ClFC. FillMainRow selects plan
' rows of one practice type from the plan dataset, or of one block in the asAspFGT2022 layout. It
' then sums their myPlanMod values for course numC into those same groups. Both methods address
' cells the same way: a group's first column plus ClI_nHItog, ClI_nHAud, ClI_nZET and similar
' offsets, with ClI_nHAud + kindIndex*countHF + i giving each lesson kind and hour variant its own
' cell.
Imports SOLBEFEN.MMISModule
Imports DRANOLOR.DRANOLORModule
Imports UPVODLL.MainClass
Imports FlexCell
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Data
Imports SOLBEFEN


Partial Public Class CGDPlanCourse

    'Вспомогательные переменные

    ''' <summary>
    ''' Строка с названием подразделения основной практики
    ''' </summary>
    ''' <param name="RPlan">Номер строки</param>
    ''' <param name="sName">Название подразделения или специальности</param>
    Private Sub CreateMainPracticeRow(ByVal RPlan As Integer, ByVal sName As String)
        Dim R As Integer = RPlan
        With fGrid
            ' The title row gets -2 in the ClsvCourse column, written as text, which tells this
            ' row apart from discipline rows by that column.
            .Cell(R, ClsvCourse).Text = CStr(-2)
            .Row(R).Visible = True
            ' In the asAspFGT2022 layout the title spans up to ClBlock, otherwise up to ClName,
            ' which leaves ClNameToo free for the "(План)" label below.
            .Range(R, ClNum, R, (If(myPlan.RUP.asAspFGT2022, ClBlock, ClName))).Merge()
            .Cell(R, ClNum).Text = UCase(sName)
            .Cell(R, ClNum).BackColor = ColorDivName
            .Cell(R, ClNum).FontSize = 10
            .Cell(R, ClNum).FontBold = True
            .Cell(R, ClNum).Alignment = AlignmentEnum.LeftCenter
            If Not myPlan.RUP.asAspFGT2022 Then
                .Cell(R, ClNameToo).Text = "(План)"
            End If
            ' Removes diagonal strokes over the whole data area from ClFI to the last column, so
            ' no cell of the title row shows crossed out.
            .Range(R, ClFI, R, .Cols - 1).Borders(EdgeEnum.DiagonalUp Or EdgeEnum.DiagonalDown) = LineStyleEnum.None

            Dim Ncol As Integer
            ' Makes one pass per session (asZaoch) or semester, plus one extra pass for the total
            ' group; with CountI = 2 the passes are 1, 2 and 3, and the third lands at ClFC.
            For CountCur As Integer = 1 To If(asZaoch, CountS, CountI) + 1
                ' Session columns are used only for extramural passes before the last one;
                ' full-time passes and the last pass take FirstColToImestr, and the last pass is
                ' then replaced by ClFC.
                If CountCur < If(asZaoch, CountS, CountI) + 1 AndAlso asZaoch Then
                    Ncol = FirstColToSes(CountCur)
                Else
                    Ncol = FirstColToImestr(CountCur)
                    If CountCur = If(asZaoch, CountS, CountI) + 1 Then
                        Ncol = ClFC
                    End If
                End If
                'Границы
                '1)Итоговые часы
                .Cell(R, Ncol + ClI_nHItog).Border(EdgeEnum.Left Or EdgeEnum.Top Or EdgeEnum.Right Or EdgeEnum.Bottom) = LineStyleEnum.Thin
                '2)Аудиторные часы
                .Cell(R, Ncol + ClI_nHAud).Border(EdgeEnum.Left Or EdgeEnum.Top Or EdgeEnum.Right Or EdgeEnum.Bottom) = LineStyleEnum.Thin
                ' iVZ counts lesson kinds from 0, so each kind owns a block of countHF cells after
                ' ClI_nHAud; with countHF = 4, the second kind (iVZ = 1) and variant i = 2 gets
                ' Ncol + ClI_nHAud + 6.
                Dim iVZ As Integer = 0
                For Each VZ As cVidZan In myPlan.CollVZ
                    For i As Integer = 1 To countHF 'Варианты показа часов (колонки)
                        .Cell(R, Ncol + ClI_nHAud + iVZ * countHF + i).Border(EdgeEnum.Left Or EdgeEnum.Top Or EdgeEnum.Right Or EdgeEnum.Bottom) = LineStyleEnum.Thin
                        .Cell(R, Ncol + ClI_nHAud + iVZ * countHF + i).BackColor = System.Drawing.Color.Gainsboro   'Бледно-серебристый 
                    Next
                    iVZ += 1
                Next
                '3)ЗЕТ
                .Cell(R, Ncol + ClI_nZET).Border(EdgeEnum.Left Or EdgeEnum.Top Or EdgeEnum.Right Or EdgeEnum.Bottom) = LineStyleEnum.Thin
                '4)Недель
                .Cell(R, Ncol + ClI_nWeeks).Border(EdgeEnum.Left Or EdgeEnum.Top Or EdgeEnum.Right Or EdgeEnum.Bottom) = LineStyleEnum.Thin
                '5)Кафедры и преподаватели
                If myPlan.RUP.flagForMINOTIX And CountCur < If(asZaoch, CountS, CountI) + 1 Then
                    .Range(R, Ncol + ClI_nKaf, R, Ncol + ClI_nKafName).Borders(EdgeEnum.Left Or EdgeEnum.Top Or EdgeEnum.Right Or EdgeEnum.Bottom) = LineStyleEnum.Thin
                    .Range(R, Ncol + ClI_nFPrep, R, Ncol + ClI_nLPrep).Borders(EdgeEnum.Left Or EdgeEnum.Top Or EdgeEnum.Right Or EdgeEnum.Bottom) = LineStyleEnum.Thin
                    ' The thick top replaces the thin top just set on the teacher range, so the
                    ' row starts visibly there.
                    .Range(R, Ncol + ClI_nFPrep, R, Ncol + ClI_nLPrep).Borders(EdgeEnum.Top) = LineStyleEnum.Thick
                Else
                    ' Without the department and teacher cells, the thick top goes on the weeks
                    ' cell instead.
                    .Cell(R, Ncol + ClI_nWeeks).Border(EdgeEnum.Top) = LineStyleEnum.Thick
                End If

                'Заполнение
                .Cell(R, Ncol + ClI_nHItog).BackColor = System.Drawing.Color.Gainsboro   'Бледно-серебристый 
                .Cell(R, Ncol + ClI_nHAud).BackColor = System.Drawing.Color.Gainsboro   'Бледно-серебристый 
                .Cell(R, Ncol + ClI_nZET).BackColor = System.Drawing.Color.Gainsboro   'Бледно-серебристый 
                .Cell(R, Ncol + ClI_nET).BackColor = System.Drawing.Color.FromArgb(&HFFD1D1D1)  'Бледно-серебристый 
                .Cell(R, Ncol + ClI_nWeeks).BackColor = ColorGr
                ' The column right after the total-hours cell is grayed as well.
                .Cell(R, Ncol + ClI_nHItog + 1).BackColor = System.Drawing.Color.Gainsboro   'Бледно-серебристый 
            Next
        End With
        ' Height is fitted after the merge and font changes so the bold 10-point title fits.
        fGrid.Row(R).AutoFit()

    End Sub

    ''' <summary>
    ''' Заполнение строки основной практикой
    ''' </summary>
    ''' <param name="R">Номер строки</param>
    ''' <param name="type">Тип объекта основной практики, который нужно заполнить</param>
    Private Sub FillMainRow(ByVal R As Integer, ByVal type As Integer, Optional idBlock As Integer = 0)

        ' Every total written below is a sum over DRS, so an empty selection yields zeros in all
        ' filled cells.
        Dim DRS() As dsSOLBEFEN.ПланыСтрокиRow

        ' Takes rows of this plan with ТипОбъекта equal to type, ВидОбъекта other than 3, counted
        ' in the plan, non-distributed, with a discipline name, and whose КодООП (null read as 0)
        ' matches either the plan's active or its own OOP code; values are concatenated into the
        ' filter text.
        DRS = CType(myPlan.RUP.PlanDS.ПланыСтроки.Select(
                    "КодПлана=" & myPlan.RUP.MyPlanRow.Код &
                    " and ТипОбъекта=" & type &
                    " and ВидОбъекта<>" & 3 &
                    " and СчитатьВПлане=true" &
                    " and (IsNull(КодООП,0) = " & Main.GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодАктивногоООП")) &
                    " or IsNull(КодООП,0)=" & Main.GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодООП")) & ")" &
                    " and РассредПрактика=false and Дисциплина<>''"), dsSOLBEFEN.ПланыСтрокиRow())

        ' In the asAspFGT2022 layout the type filter gives way to block idBlock, excluding types 1
        ' and 5 and dropping the РассредПрактика condition; the first selection is discarded.
        If myPlan.RUP.asAspFGT2022 Then
            DRS = CType(myPlan.RUP.PlanDS.ПланыСтроки.Select(
                    "КодПлана=" & myPlan.RUP.MyPlanRow.Код &
                    " and КодБлока=" & idBlock &
                    " and ТипОбъекта<>" & 1 &
                    " and ТипОбъекта<>" & 5 &
                    " and ВидОбъекта<>" & 3 &
                    " and СчитатьВПлане=true" &
                    " and (IsNull(КодООП,0) = " & Main.GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодАктивногоООП")) &
                    " or IsNull(КодООП,0)=" & Main.GetValueIsDBNull(myPlan.RUP.MyPlanRow("КодООП")) & ")" &
                    " and Дисциплина<>''"), dsSOLBEFEN.ПланыСтрокиRow())
        End If

        With fGrid
            ' Clears every data cell first, so cells not filled below stay blank instead of
            ' keeping earlier values.
            For Ncol As Integer = ClFI To .Cols - 1
                .Cell(R, Ncol).Text = ""
            Next

            'Сделали подчеркивание строки
            .Range(R, ClFI, R, .Cols - 1).Borders(EdgeEnum.Left Or EdgeEnum.Top Or EdgeEnum.Right Or EdgeEnum.Bottom) = LineStyleEnum.Thick
            ' The "MainPr" tag on ClNum marks this row as a filled main-practice row.
            .Cell(R, ClNum).Tag = "MainPr"

            Dim N_col As Integer
            Dim CountVZ As Integer = 1 ' счетчик для расчета смещения колонок по видам нагрузок
            Dim ChasF As Single = 0
            Dim ChasZET As Single = 0
            ' Sums are computed only when numC is a course number from 1 to CountC; otherwise the
            ' row stays cleared with its thick borders.
            If numC > 0 And numC <= CountC Then
                N_col = 0
                ' With CountS = 0 the columns are per semester; otherwise per session, where only
                ' hours are filled and ZET, equivalent hours and weeks stay blank.
                If CountS = 0 Then
                    For CountCur As Integer = 1 To CountI
                        ' FirstColToImestr gives the first column of this semester's group; the
                        ' offsets below address cells inside it.
                        N_col = FirstColToImestr(CountCur)
                        'Часы итоговые по ОП(план+факт)
                        ChasF = 0
                        For Each DR As dsSOLBEFEN.ПланыСтрокиRow In DRS
                            ' The semester index goes in the third argument with 0 in the fourth;
                            ' the session branch reverses this, and the total group passes 0 in
                            ' both.
                            ChasF += Convert.ToSingle(myPlanMod.HoursItog(DR.Код, numC, CountCur, 0))
                        Next
                        SetDblValueInCell(.Cell(R, N_col + ClI_nHItog), ChasF)
                        'Часы аудиторные по ОП(план+факт)
                        ChasF = 0
                        For Each DR As dsSOLBEFEN.ПланыСтрокиRow In DRS
                            ChasF += Convert.ToSingle(myPlanMod.HoursAud(DR.Код, numC, CountCur, 0))
                        Next
                        SetDblValueInCell(.Cell(R, N_col + ClI_nHAud), ChasF)
                        'Часы аудиторные по видам занятий
                        CountVZ = 0
                        For Each VZ As cVidZan In myPlan.CollVZ 'Аудиторная часть списка
                            For i As Integer = 1 To countHF
                                ChasF = 0
                                Dim j As Integer
                                ' Maps column variant i to the hour type passed to HoursVZ: 1→1,
                                ' 2→2, 3→4, 4→5, so type 3 never gets a column. Per-period cells
                                ' are filled for every variant, unlike the total group, which
                                ' checks the kind's Has flags.
                                Select Case i
                                    Case 1 : j = 1
                                    Case 2 : j = 2
                                    Case 3 : j = 4
                                    Case 4 : j = 5
                                End Select
                                For Each DR As dsSOLBEFEN.ПланыСтрокиRow In DRS
                                    ChasF += Convert.ToSingle(myPlanMod.HoursVZ(DR.Код, VZ.ID, j, numC, CountCur, 0))
                                Next
                                SetDblValueInCell(.Cell(R, N_col + ClI_nHAud + CountVZ * countHF + i), ChasF)
                            Next
                            CountVZ += 1
                        Next
                        'Количество зачетных единиц
                        ChasZET = 0
                        For Each DR As dsSOLBEFEN.ПланыСтрокиRow In DRS
                            ChasZET += Convert.ToSingle(myPlanMod.ZET(DR.Код, numC, CountCur, 0))
                        Next
                        SetDblValueInCell(.Cell(R, N_col + ClI_nZET), ChasZET)
                        'Экв. часы
                        If myPlan.RUP.flagJALNETIX Then
                            Dim ChasFM As Single = 0 'ЭЛЧ-материнская практика
                            For Each DR As dsSOLBEFEN.ПланыСтрокиRow In DRS
                                ChasFM += Convert.ToSingle(myPlanMod.ET(DR.Код, numC, CountCur))
                            Next
                            SetDblValueInCell(.Cell(R, N_col + ClI_nET), ChasFM)
                        End If
                        ' Rows of type 3 outside the asAspFGT2022 layout get their weeks text from
                        ' PlanLenS_Conc. Type 6 rows get SCountSymItems_IGA of this semester's
                        ' entry GYP(numC)(CountCur), and other types leave the cell empty.
                        If type = 3 AndAlso Not myPlan.RUP.asAspFGT2022 Then
                            .Cell(R, N_col + ClI_nWeeks).Text = myPlanMod.PlanLenS_Conc(0, numC, CountCur, True)
                        End If
                        If type = 6 Then
                            .Cell(R, N_col + ClI_nWeeks).Text = myPlan.GYP(numC)(CountCur).SCountSymItems_IGA
                        End If
                    Next
                Else 'Заполняемые заочный
                    For CountCur As Integer = 1 To CountS
                        ' FirstColToSes gives the first column of this session's group.
                        N_col = FirstColToSes(CountCur)
                        'Часы итоговые по ОП(план+факт)
                        ChasF = 0
                        For Each DR As dsSOLBEFEN.ПланыСтрокиRow In DRS
                            ChasF += Convert.ToSingle(myPlanMod.HoursItog(DR.Код, numC, 0, CountCur))
                        Next
                        SetDblValueInCell(.Cell(R, N_col + ClI_nHItog), ChasF)
                        'Часы аудиторные по ОП(план+факт)
                        ChasF = 0
                        For Each DR As dsSOLBEFEN.ПланыСтрокиRow In DRS
                            ChasF += Convert.ToSingle(myPlanMod.HoursAud(DR.Код, numC, 0, CountCur))
                        Next
                        SetDblValueInCell(.Cell(R, N_col + ClI_nHAud), ChasF)
                        CountVZ = 0
                        For Each VZ As cVidZan In myPlan.CollVZ 'Аудиторная часть списка
                            For i As Integer = 1 To countHF
                                Dim j As Integer
                                ChasF = 0
                                Select Case i
                                    Case 1 : j = 1
                                    Case 2 : j = 2
                                    Case 3 : j = 4
                                    Case 4 : j = 5
                                End Select
                                For Each DR As dsSOLBEFEN.ПланыСтрокиRow In DRS
                                    ChasF += Convert.ToSingle(myPlanMod.HoursVZ(DR.Код, VZ.ID, j, numC, 0, CountCur))
                                Next
                                SetDblValueInCell(.Cell(R, N_col + ClI_nHAud + CountVZ * countHF + i), ChasF)
                            Next
                            CountVZ += 1
                        Next
                    Next
                End If
                'Итоговые колонки. Их надо заполнять всегда
                'Часы итоговые по ОП(план+факт)
                ChasF = 0
                ' The total group at ClFC is filled in both layouts, with both period arguments 0.
                For Each DR As dsSOLBEFEN.ПланыСтрокиRow In DRS
                    ChasF += Convert.ToSingle(myPlanMod.HoursItog(DR.Код, numC, 0, 0))
                Next
                SetDblValueInCell(.Cell(R, ClFC + ClI_nHItog), ChasF)
                'Часы аудиторные по ОП(план+факт)
                ChasF = 0
                For Each DR As dsSOLBEFEN.ПланыСтрокиRow In DRS
                    ChasF += Convert.ToSingle(myPlanMod.HoursAud(DR.Код, numC, 0, 0))
                Next
                SetDblValueInCell(.Cell(R, ClFC + ClI_nHAud), ChasF)
                CountVZ = 0
                For Each VZ As cVidZan In myPlan.CollVZ 'Аудиторная часть списка
                    For i As Integer = 1 To countHF
                        ' Variant 1 is always filled; variants 2 to 4 are filled only when the
                        ' kind's HasInter, HasDistH or HasPrPreparing flag is set, and a variant
                        ' above 4 leaves FlagV False and its cell empty.
                        Dim FlagV As Boolean = False 'Какой вариант включается для заполнения
                        Dim TV As Integer
                        Select Case i
                            Case 1 : FlagV = True : TV = 1
                            Case 2 : FlagV = VZ.HasInter : TV = 2
                            Case 3 : FlagV = VZ.HasDistH : TV = 4
                            Case 4 : FlagV = VZ.HasPrPreparing : TV = 5
                        End Select
                        If FlagV Then
                            ChasF = 0
                            For Each DR As dsSOLBEFEN.ПланыСтрокиRow In DRS
                                ChasF += Convert.ToSingle(myPlanMod.HoursVZ(DR.Код, VZ.ID, TV, numC, 0, 0))
                            Next
                            SetDblValueInCell(.Cell(R, ClFC + ClI_nHAud + CountVZ * countHF + i), ChasF)
                        End If
                    Next
                    ' CountVZ advances for every kind, even when none of its variants was filled,
                    ' so the blocks line up with those styled in CreateMainPracticeRow.
                    CountVZ += 1
                Next
                'Количество зачетных единиц
                ChasZET = 0
                For Each DR As dsSOLBEFEN.ПланыСтрокиRow In DRS
                    ChasZET += Convert.ToSingle(myPlanMod.ZET(DR.Код, numC, 0, 0))
                Next
                SetDblValueInCell(.Cell(R, ClFC + ClI_nZET), ChasZET)
                'Экв. часы
                If myPlan.RUP.flagJALNETIX Then
                    Dim ChasFM As Single = 0 'ЭЛЧ-материнская практика
                    For Each DR As dsSOLBEFEN.ПланыСтрокиRow In DRS
                        ChasFM += Convert.ToSingle(myPlanMod.ET(DR.Код, numC, 0))
                    Next
                    SetDblValueInCell(.Cell(R, ClFC + ClI_nET), ChasFM)
                End If
                If type = 3 AndAlso Not myPlan.RUP.asAspFGT2022 Then
                    .Cell(R, ClFC + ClI_nWeeks).Text = myPlanMod.PlanLenS_Conc(0, numC, 0, True)
                End If
                If type = 6 Then
                    ' Unlike the per-semester cells, the total weeks cell for type 6 reads
                    ' SCountSymItems_IGA from GYP(numC) itself.
                    .Cell(R, ClFC + ClI_nWeeks).Text = myPlan.GYP(numC).SCountSymItems_IGA
                End If
            End If
        End With
    End Sub

End Class
