' Adds special blocks for the dissertation (old code 15) and for state exams and defence (old code
' 16) to the current plan, but only when the caller says the item is not part of the state
' attestation and no ПланыЦиклы row with that СтарыйКод exists yet. Each block is created through
' RUP.AddNewBlock from the plan's first row with ТипБлока 1 and ТипОбъекта 3, and gets a grid
' object through AddNewObject. Its weeks, days and credits per course and interval are then copied
' from RUP.GYP into its row in Me(1) and subtracted from the first hours row. When a flag is True,
' ChangePrInGIA is called with that code instead.
Imports SOLBEFEN.dsSOLBEFEN
Imports FlexCell
Imports System.Data.OleDb
Partial Public Class CPlanModule

    ''' <summary>
    ''' установка настроек для ГИА
    ''' </summary>
    ''' <param name="vDinGIA">диссертация входит в ГИА</param>
    ''' <param name="vGinGIA">Гос. экзамены и защита входят в ГИА</param>
    ''' <remarks></remarks>
    Public Sub SetIGASettings(vDinGIA As Boolean, vGinGIA As Boolean)
        '15 - диссертация
        If vDinGIA = False And RUP.PlanDS.ПланыЦиклы.Select("СтарыйКод=" & 15).Length = 0 Then
            ' Reached only when the dissertation is outside the attestation and no row with
            ' СтарыйКод 15 exists in the whole ПланыЦиклы table, so a second call adds no
            ' duplicate block.
            Dim MyBlRow As ПланыЦиклыRow
            'проверяем наличие обязазельного блока "Элективные дисциплины" у текущего плана
            Dim MyEl() As ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow.Код & " and ТипБлока=" & 1 & " and ТипОбъекта=" & 3)
            'проверяем наличие обязазельного блока "Элективные дисциплины" у текущего плана
            If MyEl.Length > 0 Then
                ' The new block takes the Код and КодООП of the found row. Its identifier is that
                ' row's Идентификатор plus ".Д", and its old code is 15. If no such row exists,
                ' nothing is added.
                MyBlRow = RUP.AddNewBlock(MyEl(0).Код, RUP.MyPlanRow.Код, GetValueIsDBNull(MyEl(0)("КодООП")), 2, 3, False, GetStrValueIsDBNull(MyEl(0)("Идентификатор")) & ".Д", "Диссертация", 15, False)

                ' Creates the grid object for the new block. The Me(1) lookup below finds its row
                ' by TypePr 15, so this call must come first.
                AddNewObject(0, CInt(MyBlRow("Код")), GetValueIsDBNull(MyBlRow("КодООП")), RUP.MyPlanRow.Код, 3, 1, 1, "Диссертация", True, 15, 0)
                'находим строку основных характеристик
                Dim MyRowsChar() As DataRow = Me(1).Select("TypePr=" & 15)
                ' Only the first non-empty row with TypeObject 6 is used. It is the row the
                ' dissertation weeks are taken away from.
                Dim MyRowsHours() As DataRow = Me(1).Select("TypeObject=" & 6 & " and Name<>''")
                ' Without a characteristic row, the block exists but gets no weeks, days or
                ' credits.
                If MyRowsChar.Length > 0 Then
                    ' Course i and interval j map to a flat column number (i - 1) * CountI + j.
                    ' For example, with CountI = 2, course 2, interval 1 gives the Weeks3, Days3
                    ' and ZET3 columns.
                    For i = 1 To CountC
                        For j = 1 To CountI

                            ' Intervals with no dissertation time in the schedule are skipped, so
                            ' their columns keep their old values.
                            If RUP.GYP(i)(j).nW_D * 6 + RUP.GYP(i)(j).nD_D > 0 Then
                                MyRowsChar(0)("Weeks" + CStr((i - 1) * CountI + j)) = RUP.GYP(i)(j).nW_D
                                MyRowsChar(0)("Days" + CStr((i - 1) * CountI + j)) = RUP.GYP(i)(j).nD_D
                                ChangeWeekDays(MyRowsChar(0), i, j, True)
                                ' Credits are counted as 0.25 per day, with a week as 6 days. For
                                ' example, 2 weeks and 3 days give (2 * 6 + 3) * 0.25 = 3.75.
                                MyRowsChar(0)("ZET" & (i - 1) * CountI + j) = (RUP.GYP(i)(j).nW_D * 6 + RUP.GYP(i)(j).nD_D) * 0.25
                                ' ZETExp is a running sum: each filled interval adds its ZET to
                                ' the value already in the row, where DBNull counts as the value
                                ' GetValueIsDBNull returns.
                                MyRowsChar(0)("ZETExp") = GetValueIsDBNull(MyRowsChar(0)("ZETExp")) + GetValueIsDBNull(MyRowsChar(0)("ZET" & CStr((i - 1) * CountI + j)))
                                ' Stores the interval's credits and the new total through
                                ' UpdateZET and UpdateZETExp, then refreshes the row's hour
                                ' totals.
                                UpdateZET(CInt(GetValueIsDBNull(MyRowsChar(0)("ID"))), CDec(GetValueIsDBNull(MyRowsChar(0)("ZET" & CStr((i - 1) * CountI + j)))), i, j, False, Nothing, False)
                                UpdateZETExp(MyRowsChar(0)("ID"), GetValueIsDBNull(MyRowsChar(0)("ZETExp")))
                                FillItogHours(MyRowsChar(0)("ID"), 1)
                                If MyRowsHours.Length > 0 Then
                                    ' Takes the same weeks, days and credits away from the hours
                                    ' row, so the plan's total time does not change. This is done
                                    ' per interval before its totals are refreshed.
                                    MyRowsHours(0)("Weeks" + CStr((i - 1) * CountI + j)) = GetValueIsDBNull(MyRowsHours(0)("Weeks" + CStr((i - 1) * CountI + j))) - RUP.GYP(i)(j).nW_D
                                    MyRowsHours(0)("Days" + CStr((i - 1) * CountI + j)) = GetValueIsDBNull(MyRowsHours(0)("Days" + CStr((i - 1) * CountI + j))) - RUP.GYP(i)(j).nD_D
                                    ChangeWeekDays(MyRowsHours(0), i, j, True)
                                    MyRowsHours(0)("ZET" & (i - 1) * CountI + j) = GetValueIsDBNull(MyRowsHours(0)("ZET" & (i - 1) * CountI + j)) - (RUP.GYP(i)(j).nW_D * 6 + RUP.GYP(i)(j).nD_D) * 0.25
                                    MyRowsHours(0)("ZETExp") = GetValueIsDBNull(MyRowsHours(0)("ZETExp")) - (RUP.GYP(i)(j).nW_D * 6 + RUP.GYP(i)(j).nD_D) * 0.25

                                    UpdateZET(CInt(GetValueIsDBNull(MyRowsHours(0)("ID"))), CDec(GetValueIsDBNull(MyRowsHours(0)("ZET" & CStr((i - 1) * CountI + j)))), i, j, False, Nothing, False)
                                    UpdateZETExp(MyRowsHours(0)("ID"), GetValueIsDBNull(MyRowsHours(0)("ZETExp")))

                                    FillItogHours(MyRowsHours(0)("ID"), 1)
                                End If
                            End If
                        Next
                    Next
                    ' Refreshes both rows' totals once more after every interval has been
                    ' processed.
                    FillItogHours(MyRowsChar(0)("ID"), 1)
                    If MyRowsHours.Length > 0 Then
                        FillItogHours(MyRowsHours(0)("ID"), 1)
                    End If
                End If
            End If
        End If

        'добавляем спецблок Госу экзамены (шифр УП не проверяем и не устанавливаем)

        '16 - гос. экзамены
        'проверка нужна, так как добавление записей в ПланыЦикл не всегда согласованно с добавлением записей в зачетные единицы (Db flag=101); остались некоторые планы, в которых в ПланыЦикл записи есть, а зачетных едениц нет
        'приходится работать с ПланыЦикл, поэтому такая проверка
        If vGinGIA = False And RUP.PlanDS.ПланыЦиклы.Select("СтарыйКод=" & 16).Length = 0 Then
            ' The same steps for state exams and defence, with old code 16, identifier suffix ".Г"
            ' and the schedule fields nW_G and nD_G.
            Dim MyBlRow As ПланыЦиклыRow
            'проверяем наличие обязазельного блока "Элективные дисциплины" у текущего плана
            Dim MyEl() As ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow.Код & " and ТипБлока=" & 1 & " and ТипОбъекта=" & 3)
            'проверяем наличие обязазельного блока "Элективные дисциплины" у текущего плана
            If MyEl.Length > 0 Then
                MyBlRow = RUP.AddNewBlock(MyEl(0).Код, RUP.MyPlanRow.Код, GetValueIsDBNull(MyEl(0)("КодООП")), 2, 3, False, GetStrValueIsDBNull(MyEl(0)("Идентификатор")) & ".Г", "Гос. экзамены и защита", 16, False)

                ' The last two arguments are 0 and 16 here, while the dissertation call passes 15
                ' and 0. The lookup below still finds the row by TypePr 16.
                AddNewObject(0, CInt(MyBlRow("Код")), GetValueIsDBNull(MyBlRow("КодООП")), RUP.MyPlanRow.Код, 3, 1, 1, "Гос. экзамены и защита", True, 0, 16)
                'находим строку основных характеристик
                Dim MyRowsChar() As DataRow = Me(1).Select("TypePr=" & 16)
                Dim MyRowsHours() As DataRow = Me(1).Select("TypeObject=" & 6 & " and Name<>''")
                If MyRowsChar.Length > 0 Then
                    For i = 1 To CountC
                        For j = 1 To CountI

                            ' Only intervals with state exam weeks or days are filled. The credits
                            ' use the same 6 days per week and 0.25 per day.
                            If RUP.GYP(i)(j).nW_G * 6 + RUP.GYP(i)(j).nD_G > 0 Then
                                MyRowsChar(0)("Weeks" + CStr((i - 1) * CountI + j)) = RUP.GYP(i)(j).nW_G
                                MyRowsChar(0)("Days" + CStr((i - 1) * CountI + j)) = RUP.GYP(i)(j).nD_G
                                ChangeWeekDays(MyRowsChar(0), i, j, True)
                                MyRowsChar(0)("ZET" & (i - 1) * CountI + j) = (RUP.GYP(i)(j).nW_G * 6 + RUP.GYP(i)(j).nD_G) * 0.25
                                MyRowsChar(0)("ZETExp") = GetValueIsDBNull(MyRowsChar(0)("ZETExp")) + GetValueIsDBNull(MyRowsChar(0)("ZET" & CStr((i - 1) * CountI + j)))
                                UpdateZET(CInt(GetValueIsDBNull(MyRowsChar(0)("ID"))), CDec(GetValueIsDBNull(MyRowsChar(0)("ZET" & CStr((i - 1) * CountI + j)))), i, j, False, Nothing, False)
                                UpdateZETExp(MyRowsChar(0)("ID"), GetValueIsDBNull(MyRowsChar(0)("ZETExp")))
                                ' Unlike the dissertation loop, no FillItogHours call happens
                                ' inside this loop. Totals for both rows are refreshed only after
                                ' the loops end.
                                If MyRowsHours.Length > 0 Then
                                    MyRowsHours(0)("Weeks" + CStr((i - 1) * CountI + j)) = GetValueIsDBNull(MyRowsHours(0)("Weeks" + CStr((i - 1) * CountI + j))) - RUP.GYP(i)(j).nW_G
                                    MyRowsHours(0)("Days" + CStr((i - 1) * CountI + j)) = GetValueIsDBNull(MyRowsHours(0)("Days" + CStr((i - 1) * CountI + j))) - RUP.GYP(i)(j).nD_G
                                    ChangeWeekDays(MyRowsHours(0), i, j, True)
                                    MyRowsHours(0)("ZET" & (i - 1) * CountI + j) = GetValueIsDBNull(MyRowsHours(0)("ZET" & (i - 1) * CountI + j)) - (RUP.GYP(i)(j).nW_G * 6 + RUP.GYP(i)(j).nD_G) * 0.25
                                    MyRowsHours(0)("ZETExp") = GetValueIsDBNull(MyRowsHours(0)("ZETExp")) - (RUP.GYP(i)(j).nW_G * 6 + RUP.GYP(i)(j).nD_G) * 0.25
                                    UpdateZET(CInt(GetValueIsDBNull(MyRowsHours(0)("ID"))), CDec(GetValueIsDBNull(MyRowsHours(0)("ZET" & CStr((i - 1) * CountI + j)))), i, j, False, Nothing, False)
                                    UpdateZETExp(MyRowsHours(0)("ID"), GetValueIsDBNull(MyRowsHours(0)("ZETExp")))
                                End If
                            End If
                        Next
                    Next
                    FillItogHours(MyRowsChar(0)("ID"), 1)
                    If MyRowsHours.Length > 0 Then FillItogHours(MyRowsHours(0)("ID"), 1)
                End If
            End If
        End If

        ' When an item is in the attestation, its block is not created above. ChangePrInGIA is
        ' called with its code instead, after both checks have run.
        If vDinGIA Then
            ChangePrInGIA(15)
        End If
        If vGinGIA Then
            ChangePrInGIA(16)
        End If

    End Sub

End Class
