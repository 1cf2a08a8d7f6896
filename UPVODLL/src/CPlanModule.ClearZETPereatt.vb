' Spends a row's surplus ZET, the difference between its ZETFact and ZETExp columns, by taking it
' from the row's per-period ZET cells in column order, then brings the dependent hour columns back
' in line. Cells that fit entirely inside the remaining surplus are emptied, and their control
' marks and VZInfo are cleared. The first cell that does not fit is only reduced; seminar totals
' and the hours of each kind of work are then trimmed so no part exceeds its new total. Each row
' change is paired with an UpdateZET or UpdateHours call carrying the same value. The second row,
' vRowP, supplies the PzType test and receives control flags.
Imports SOLBEFEN.Global

Partial Public Class CPlanModule


    ''' <summary>
    ''' vRow is the row being trimmed, and vRowP is the row whose PzType and control flags are read
    ''' and updated. Cells are addressed as ZET{k} with k = (i - 1) * CountI + j, so CountI = 2, i =
    ''' 3 and j = 1 give ZET5. Seminar columns instead use (i - 1) * CountS + l and do not depend on
    ''' j.
    ''' </summary>
    Private Sub ClearZETPereatt(ByVal vRow As DataRow, ByVal vRowP As DataRow)
        ' Worked example: ZETFact 10 and ZETExp 6 give zetRest 4. With ZET1 = 3 and ZET2 = 2, ZET1
        ' is emptied, leaving 1. ZET2 then becomes 1, zetRest drops to 0, and both loops end. If
        ' zetRest is 0 on entry, the first non-empty cell above 0 still goes through the reduce
        ' branch with nothing subtracted before the loops stop.
        Dim zetRest As Decimal = GetValueIsDBNull(vRow("ZETFact")) - GetValueIsDBNull(vRow("ZETExp"))

        For i As Integer = 1 To CountC
            ' A DBNull ZET_C{i} marks group i as unused, so none of its CountI cells are touched.
            If IsDBNull(vRow("ZET_C" & CStr(i))) Then
                Continue For
            Else
                For j As Integer = 1 To CountI
                    ' Empty cells are skipped and never reach the SpecKurs recalculation or the
                    ' zetRest exit checks below.
                    If IsDBNull(vRow("ZET" & CStr((i - 1) * CountI + j))) Then
                        Continue For
                    Else
                        ' Whole-cell branch: the cell is no larger than the surplus, so it is
                        ' emptied and its value is taken from zetRest. An exact match leaves
                        ' zetRest at 0, and the check after the branch stops the scan.
                        If vRow("ZET" & CStr((i - 1) * CountI + j)) <= zetRest Then
                            zetRest = zetRest - vRow("ZET" & CStr((i - 1) * CountI + j))
                            vRow("ZET" & CStr((i - 1) * CountI + j)) = DBNull.Value
                            ' The stored ZET is written as 0 while the row cell holds DBNull.
                            ' FillImestrItogHours then recomputes the totals for this i and j.
                            Call UpdateZET(vRow("ID"), 0, i, j, False, Nothing, False)
                            Call FillImestrItogHours(vRow("ID"), vRow("LevelNum"), i, j, True)
                            ' VZInfo is cleared for every seminar index from 1 to CountS and then
                            ' once more for index 0.
                            For l As Integer = 1 To CountS
                                Call ClearVZInfo(vRow, i, j, l, False)
                            Next
                            Call ClearVZInfo(vRow, i, j, 0, False)

                            'проверим распределение в контролах
                            If vRowP("PzType") <> PzType.SpecKurs Then
                                ' This branch runs only when the parent row's PzType is not
                                ' SpecKurs. It tests vRowP, while the CalculateWD check further
                                ' down looks up the block's ТипОбъекта instead.
                                Dim ZetString As String
                                Dim strTemp As String
                                For Each ctrl As CControlType In fRUP.Plan.ControlsColl
                                    ' A control is affected when its text contains the string for
                                    ' period k or its own P flag on vRow is set. Or evaluates both
                                    ' sides, so the P column is read for every control in
                                    ' ControlsColl.
                                    If InStr(GetStrValueIsDBNull(vRow(ctrl.ExtShortName)), GetStrImestrNum((i - 1) * CountI + j)) > 0 _
                                            Or vRow(ctrl.ExtShortName & "P") Then
                                        ZetString = GetStrValueIsDBNull(vRow(ctrl.ExtShortName))
                                        strTemp = ""
                                        ' Rebuilds the text one character at a time via Mid,
                                        ' keeping each character that does not contain the period
                                        ' string. The other marks keep their order.
                                        For nom As Integer = 1 To ZetString.Length
                                            Dim s As String = Mid(ZetString, nom, 1)
                                            If Not s.Contains(GetStrImestrNum((i - 1) * CountI + j)) Then strTemp += s
                                        Next
                                        ' The stripped text is written back before ChangeControls
                                        ' runs, so that call sees the row without this period.
                                        vRow(ctrl.ExtShortName) = strTemp
                                        Call ChangeControls(ctrl, vRow)
                                        ' Raises the parent's P flag for this control only when it
                                        ' currently reads as false. A flag that is already set is
                                        ' left alone.
                                        If Not GetValueIsDBNull((vRowP(ctrl.ExtShortName & "P"))) Then
                                            vRowP(ctrl.ExtShortName & "P") = True
                                        End If
                                    End If
                                Next
                            End If
                        Else
                            ' Partial branch: the cell exceeds the surplus, so it keeps the
                            ' difference. For example, ZET2 = 2 with zetRest 1 becomes 1, and the
                            ' surplus is used up.
                            vRow("ZET" & CStr((i - 1) * CountI + j)) -= zetRest
                            Call UpdateZET(vRow("ID"), vRow("ZET" & CStr((i - 1) * CountI + j)), i, j, False, Nothing, False)
                            Call FillImestrItogHours(vRow("ID"), vRow("LevelNum"), i, j, True)
                            ' Zeroing zetRest here makes the exit checks after this cell end both
                            ' loops, so this branch runs at most once per call.
                            zetRest = 0
                            ' With seminars present, the seminar totals are reconciled against the
                            ' reduced cell total. Without them, only the cell's own ЧасовСР value
                            ' is checked.
                            If CountS > 0 Then

                                '---- Обработка семинаров
                                Dim cH_SItogo As Decimal = 0
                                ' Sums the seminar totals belonging to group i. With CountS = 2
                                ' and i = 2, this covers ЧасовИтого_S3 and ЧасовИтого_S4.
                                For l As Integer = 1 To CountS
                                    cH_SItogo += GetValueIsDBNull(vRow("ЧасовИтого_S" & CStr((i - 1) * CountS + l)))
                                Next
                                '-- если переход через рубеж как по семинарам, так и по аудиторным - то почистим сначала
                                If cH_SItogo > GetValueIsDBNull(vRow("ЧасовИтого" & CStr((i - 1) * CountI + j))) Then
                                    ' Delta is how far the seminar sum exceeds the cell's
                                    ' ЧасовИтого{k}; if the sum does not exceed it, nothing in
                                    ' this block changes. Example: ЧасовИтого3 = 20 with S3 = 12
                                    ' and S4 = 14 gives Delta 6.
                                    Dim Delta As Decimal = cH_SItogo - GetValueIsDBNull(vRow("ЧасовИтого" & CStr((i - 1) * CountI + j)))
                                    For l As Integer = 1 To CountS
                                        ' Seminars are trimmed in index order. A seminar whose
                                        ' total fits inside Delta is emptied and the rest carried
                                        ' on; for example, S3 = 5 with Delta 6 is cleared and
                                        ' leaves 1 for S4. The first larger seminar is reduced by
                                        ' what remains, so S3 = 12 becomes 6.
                                        If GetValueIsDBNull(vRow("ЧасовИтого_S" & CStr((i - 1) * CountS + l))) <= Delta Then
                                            '-- очистим
                                            Delta -= GetValueIsDBNull(vRow("ЧасовИтого_S" & CStr((i - 1) * CountS + l)))
                                            vRow("ЧасовИтого_S" & CStr((i - 1) * CountS + l)) = DBNull.Value
                                            ' The seminar total is stored with kind ID 1000 and
                                            ' the seminar flag True, matching the ЧасовИтого_S
                                            ' column just emptied.
                                            Call UpdateHours(vRow("ID"), 1000, 0, i, l, 1, True, Nothing, False)
                                            Call ClearVZInfo(vRow, i, j, l, False)
                                            For Each ctrl As CControlType In fRUP.Plan.ControlsColl
                                                ' After ClearVZInfo, every control's P flag on vRowP
                                                ' is overwritten with vRow's value. The whole-cell
                                                ' branch above, by contrast, only ever sets parent
                                                ' flags to True.
                                                vRowP(ctrl.ExtShortName & "P") = vRow(ctrl.ExtShortName & "P")
                                            Next

                                        Else
                                            vRow("ЧасовИтого_S" & CStr((i - 1) * CountS + l)) -= Delta
                                            Call UpdateHours(vRow("ID"), 1000, GetValueIsDBNull(vRow("ЧасовИтого_S" & CStr((i - 1) * CountS + l))), i, l, 1, True, Nothing, False)
                                            Delta = 0
                                            ' A negative ЧасовСР_S value means the other kinds of
                                            ' work in this seminar now add up to more than its
                                            ' reduced total. The shortfall, Delta_SSR, is taken
                                            ' from them.
                                            If GetValueIsDBNull(vRow("ЧасовСР_S" & CStr((i - 1) * CountS + l))) < 0 Then
                                                Dim Delta_SSR As Decimal = Math.Abs(GetValueIsDBNull(vRow("ЧасовСР_S" & CStr((i - 1) * CountS + l))))
                                                For Each vz As cVidZan In ParentPlan.CollVZ
                                                    ' Kind 107 is skipped because its hours are the
                                                    ' ЧасовСР columns being repaired, and kinds with no
                                                    ' hours here have nothing to give. The order of
                                                    ' CollVZ decides which kinds lose hours first.
                                                    If vz.ID = 107 Or GetValueIsDBNull(vRow(vz.AttrH & "_S" & CStr((i - 1) * CountS + l))) = 0 Then Continue For
                                                    ' A kind whose hours fit in the shortfall is emptied
                                                    ' together with any Inter, Dist and PrPreparing
                                                    ' columns it has. Each gets an UpdateHours call with
                                                    ' part code 2, 4 or 5 respectively.
                                                    If GetValueIsDBNull(vRow(vz.AttrH & "_S" & CStr((i - 1) * CountS + l))) <= Delta_SSR Then
                                                        Delta_SSR -= GetValueIsDBNull(vRow(vz.AttrH & "_S" & CStr((i - 1) * CountS + l)))
                                                        vRow(vz.AttrH & "_S" & CStr((i - 1) * CountS + l)) = DBNull.Value

                                                        Call UpdateHours(vRow("ID"), vz.ID, 0, i, l, 1, True, Nothing, False)
                                                        If vz.HasInter Then
                                                            vRow(vz.AttrH & "Inter_S" & CStr((i - 1) * CountS + l)) = DBNull.Value
                                                            Call UpdateHours(vRow("ID"), vz.ID, 0, i, l, 2, True, Nothing, False)
                                                        End If
                                                        If vz.HasDistH Then
                                                            vRow(vz.AttrH & "Dist_S" & CStr((i - 1) * CountS + l)) = DBNull.Value
                                                            Call UpdateHours(vRow("ID"), vz.ID, 0, i, l, 4, True, Nothing, False)
                                                        End If
                                                        If vz.HasPrPreparing Then
                                                            vRow(vz.AttrH & "PrPreparing_S" & CStr((i - 1) * CountS + l)) = DBNull.Value
                                                            Call UpdateHours(vRow("ID"), vz.ID, 0, i, l, 5, True, Nothing, False)
                                                        End If
                                                    Else
                                                        ' The first kind larger than the remaining shortfall
                                                        ' absorbs all of it; for example, 10 hours with
                                                        ' Delta_SSR 3 becomes 7. Its sub-columns are then
                                                        ' capped at the new value.
                                                        vRow(vz.AttrH & "_S" & CStr((i - 1) * CountS + l)) -= Delta_SSR
                                                        Delta_SSR = 0
                                                        Call UpdateHours(vRow("ID"), vz.ID, GetValueIsDBNull(vRow(vz.AttrH & "_S" & CStr((i - 1) * CountS + l))), i, l, 1, True, Nothing, False)

                                                        ' и если есть интерактивные часы
                                                        If vz.HasInter Then
                                                            ' Each sub-column is lowered to the kind's new total
                                                            ' only when it exceeds it. This keeps Inter, Dist
                                                            ' and PrPreparing hours within the total they belong
                                                            ' to.
                                                            If GetValueIsDBNull(vRow(vz.AttrH & "Inter_S" & CStr((i - 1) * CountS + l))) > _
                                                                GetValueIsDBNull(vRow(vz.AttrH & "_S" & CStr((i - 1) * CountS + l))) Then
                                                                vRow(vz.AttrH & "Inter_S" & CStr((i - 1) * CountS + l)) = vRow(vz.AttrH & "_S" & CStr((i - 1) * CountS + l))
                                                                Call UpdateHours(vRow("ID"), vz.ID, GetValueIsDBNull(vRow(vz.AttrH & "Inter_S" & CStr((i - 1) * CountS + l))), i, l, 2, True, Nothing, False)
                                                            End If
                                                        End If
                                                        'и если есть ДОТ
                                                        If vz.HasDistH Then
                                                            If GetValueIsDBNull(vRow(vz.AttrH & "Dist_S" & CStr((i - 1) * CountS + l))) > _
                                                                GetValueIsDBNull(vRow(vz.AttrH & "_S" & CStr((i - 1) * CountS + l))) Then
                                                                vRow(vz.AttrH & "Dist_S" & CStr((i - 1) * CountS + l)) = vRow(vz.AttrH & "_S" & CStr((i - 1) * CountS + l))
                                                                Call UpdateHours(vRow("ID"), vz.ID, GetValueIsDBNull(vRow(vz.AttrH & "Dist_S" & CStr((i - 1) * CountS + l))), i, l, 4, True, Nothing, False)
                                                            End If
                                                        End If
                                                        'и если есть подготовка преподавателей к дистанционным занятиям
                                                        If vz.HasPrPreparing Then
                                                            If GetValueIsDBNull(vRow(vz.AttrH & "PrPreparing_S" & CStr((i - 1) * CountS + l))) > _
                                                                GetValueIsDBNull(vRow(vz.AttrH & "_S" & CStr((i - 1) * CountS + l))) Then
                                                                vRow(vz.AttrH & "PrPreparing_S" & CStr((i - 1) * CountS + l)) = vRow(vz.AttrH & "_S" & CStr((i - 1) * CountS + l))
                                                                Call UpdateHours(vRow("ID"), vz.ID, GetValueIsDBNull(vRow(vz.AttrH & "PrPreparing_S" & CStr((i - 1) * CountS + l))), i, l, 5, True, Nothing, False)
                                                            End If
                                                        End If
                                                    End If
                                                    ' Stops once the shortfall is covered. If CollVZ
                                                    ' runs out first, Delta_SSR stays above 0 and the
                                                    ' loop simply ends.
                                                    If Delta_SSR = 0 Then Exit For
                                                Next
                                                'Смотрим ЗЕТ
                                                If ParentPlan.GetVZ(107) IsNot Nothing Then
                                                    ' Whatever the other kinds gave up, kind 107's
                                                    ' Inter, Dist and PrPreparing columns for this
                                                    ' seminar are emptied outright. Each is emptied only
                                                    ' when kind 107 exists in the plan and has that
                                                    ' part.
                                                    If ParentPlan.GetVZ(107).HasInter Then
                                                        vRow("ЧасовСРInter_S" & CStr((i - 1) * CountS + l)) = DBNull.Value
                                                        Call UpdateHours(vRow("ID"), 107, 0, i, l, 2, True, Nothing, False)
                                                    End If
                                                    If ParentPlan.GetVZ(107).HasDistH Then
                                                        vRow("ЧасовСРDist_S" & CStr((i - 1) * CountS + l)) = DBNull.Value
                                                        Call UpdateHours(vRow("ID"), 107, 0, i, l, 4, True, Nothing, False)
                                                    End If
                                                    If ParentPlan.GetVZ(107).HasPrPreparing Then
                                                        vRow("ЧасовСРPrPreparing_S" & CStr((i - 1) * CountS + l)) = DBNull.Value
                                                        Call UpdateHours(vRow("ID"), 107, 0, i, l, 5, True, Nothing, False)
                                                    End If
                                                End If
                                            End If

                                        End If
                                        ' Leaves the seminar loop once the excess is gone, so
                                        ' later seminars keep their totals.
                                        If Delta = 0 Then Exit For
                                    Next

                                    ' With the seminar flag False, re-sends the cell-level hours
                                    ' of every kind other than 107 for cell k, then kind 107 from
                                    ' ЧасовСР{k}. This runs only when the seminar sum exceeded the
                                    ' cell total.
                                    For Each vz As cVidZan In ParentPlan.CollVZ
                                        If vz.ID <> 107 Then
                                            Call UpdateHours(vRow("ID"), vz.ID, GetValueIsDBNull(vRow(vz.AttrH & CStr((i - 1) * CountI + j))), i, j, 1, False, Nothing, False)
                                        End If
                                    Next
                                    Call UpdateHours(vRow("ID"), 107, GetValueIsDBNull(vRow("ЧасовСР" & CStr((i - 1) * CountI + j))), i, j, 1, False, Nothing, False)
                                    ' Kind 107's cell-level sub-columns are capped at ЧасовСР{k}
                                    ' here rather than emptied, unlike the treatment in the
                                    ' seminar loop and the no-seminar path.
                                    If ParentPlan.GetVZ(107) IsNot Nothing Then
                                        If ParentPlan.GetVZ(107).HasInter Then
                                            If GetValueIsDBNull(vRow("ЧасовСРInter" & CStr((i - 1) * CountI + j))) > _
                                                GetValueIsDBNull(vRow("ЧасовСР" & CStr((i - 1) * CountI + j))) Then
                                                vRow("ЧасовСРInter" & CStr((i - 1) * CountI + j)) = vRow("ЧасовСР" & CStr((i - 1) * CountI + j))
                                                Call UpdateHours(vRow("ID"), 107, GetValueIsDBNull(vRow("ЧасовСРInter" & CStr((i - 1) * CountI + j))), i, j, 2, False, Nothing, False)
                                            End If
                                        End If
                                        If ParentPlan.GetVZ(107).HasDistH Then
                                            If GetValueIsDBNull(vRow("ЧасовСРDist" & CStr((i - 1) * CountI + j))) > _
                                                GetValueIsDBNull(vRow("ЧасовСР" & CStr((i - 1) * CountI + j))) Then
                                                vRow("ЧасовСРDist" & CStr((i - 1) * CountI + j)) = vRow("ЧасовСР" & CStr((i - 1) * CountI + j))
                                                Call UpdateHours(vRow("ID"), 107, GetValueIsDBNull(vRow("ЧасовСРDist" & CStr((i - 1) * CountI + j))), i, j, 4, False, Nothing, False)
                                            End If
                                        End If
                                        If ParentPlan.GetVZ(107).HasPrPreparing Then
                                            If GetValueIsDBNull(vRow("ЧасовСРPrPreparing" & CStr((i - 1) * CountI + j))) > _
                                                GetValueIsDBNull(vRow("ЧасовСР" & CStr((i - 1) * CountI + j))) Then
                                                vRow("ЧасовСРPrPreparing" & CStr((i - 1) * CountI + j)) = vRow("ЧасовСР" & CStr((i - 1) * CountI + j))
                                                Call UpdateHours(vRow("ID"), 107, GetValueIsDBNull(vRow("ЧасовСРPrPreparing" & CStr((i - 1) * CountI + j))), i, j, 5, False, Nothing, False)
                                            End If
                                        End If
                                    End If

                                End If
                            Else
                                '-- только аудиторные часы 
                                If GetValueIsDBNull(vRow("ЧасовСР" & CStr((i - 1) * CountI + j))) < 0 Then
                                    ' No seminars: a negative ЧасовСР{k} is repaired the same way
                                    ' as in the seminar path, but on the cell columns. Delta_SSR
                                    ' is taken from the other kinds in CollVZ order, with the
                                    ' seminar flag False.
                                    Dim Delta_SSR As Decimal = Math.Abs(GetValueIsDBNull(vRow("ЧасовСР" & CStr((i - 1) * CountI + j))))
                                    For Each vz As cVidZan In ParentPlan.CollVZ
                                        If vz.ID = 107 Or GetValueIsDBNull(vRow(vz.AttrH & CStr((i - 1) * CountI + j))) = 0 Then Continue For
                                        If GetValueIsDBNull(vRow(vz.AttrH & CStr((i - 1) * CountI + j))) <= Delta_SSR Then
                                            Delta_SSR -= GetValueIsDBNull(vRow(vz.AttrH & CStr((i - 1) * CountI + j)))
                                            vRow(vz.AttrH & CStr((i - 1) * CountI + j)) = DBNull.Value
                                            Call UpdateHours(vRow("ID"), vz.ID, 0, i, j, 1, False, Nothing, False)
                                            If vz.HasInter Then
                                                vRow(vz.AttrH & "Inter" & CStr((i - 1) * CountI + j)) = DBNull.Value
                                                Call UpdateHours(vRow("ID"), vz.ID, 0, i, j, 2, False, Nothing, False)
                                            End If
                                            If vz.HasDistH Then
                                                vRow(vz.AttrH & "Dist" & CStr((i - 1) * CountI + j)) = DBNull.Value
                                                Call UpdateHours(vRow("ID"), vz.ID, 0, i, j, 4, False, Nothing, False)
                                            End If
                                            If vz.HasPrPreparing Then
                                                vRow(vz.AttrH & "PrPreparing" & CStr((i - 1) * CountI + j)) = DBNull.Value
                                                Call UpdateHours(vRow("ID"), vz.ID, 0, i, j, 5, False, Nothing, False)
                                            End If
                                        Else
                                            ' Partial take: the kind keeps its hours minus the
                                            ' shortfall. Its Inter, Dist and PrPreparing columns
                                            ' are then clipped to that remainder.
                                            vRow(vz.AttrH & CStr((i - 1) * CountI + j)) -= Delta_SSR
                                            Delta_SSR = 0
                                            Call UpdateHours(vRow("ID"), vz.ID, GetValueIsDBNull(vRow(vz.AttrH & CStr((i - 1) * CountI + j))), i, j, 1, False, Nothing, False)
                                            'и если есть интерактивные часы
                                            If vz.HasInter Then
                                                If GetValueIsDBNull(vRow(vz.AttrH & "Inter" & CStr((i - 1) * CountI + j))) > _
                                                    GetValueIsDBNull(vRow(vz.AttrH & CStr((i - 1) * CountI + j))) Then
                                                    vRow(vz.AttrH & "Inter" & CStr((i - 1) * CountI + j)) = vRow(vz.AttrH & CStr((i - 1) * CountI + j))
                                                    Call UpdateHours(vRow("ID"), vz.ID, GetValueIsDBNull(vRow(vz.AttrH & "Inter" & CStr((i - 1) * CountI + j))), i, j, 2, False, Nothing, False)
                                                End If
                                            End If
                                            'и если есть ДОТ
                                            If vz.HasDistH Then
                                                If GetValueIsDBNull(vRow(vz.AttrH & "Dist" & CStr((i - 1) * CountI + j))) > _
                                                    GetValueIsDBNull(vRow(vz.AttrH & CStr((i - 1) * CountI + j))) Then
                                                    vRow(vz.AttrH & "Dist" & CStr((i - 1) * CountI + j)) = vRow(vz.AttrH & CStr((i - 1) * CountI + j))
                                                    Call UpdateHours(vRow("ID"), vz.ID, GetValueIsDBNull(vRow(vz.AttrH & "Dist" & CStr((i - 1) * CountI + j))), i, j, 4, False, Nothing, False)
                                                End If
                                            End If
                                            'и если есть подготовка преподавателей к дистанционным занятиям
                                            If vz.HasPrPreparing Then
                                                If GetValueIsDBNull(vRow(vz.AttrH & "PrPreparing" & CStr((i - 1) * CountI + j))) > _
                                                    GetValueIsDBNull(vRow(vz.AttrH & CStr((i - 1) * CountI + j))) Then
                                                    vRow(vz.AttrH & "PrPreparing" & CStr((i - 1) * CountI + j)) = vRow(vz.AttrH & CStr((i - 1) * CountI + j))
                                                    Call UpdateHours(vRow("ID"), vz.ID, GetValueIsDBNull(vRow(vz.AttrH & "PrPreparing" & CStr((i - 1) * CountI + j))), i, j, 5, False, Nothing, False)
                                                End If
                                            End If

                                        End If
                                        ' Ends the scan once the shortfall is absorbed. Any amount
                                        ' left after the last kind is not spread further.
                                        If Delta_SSR = 0 Then Exit For
                                    Next
                                    'Смотрим ЗЕТ
                                    If ParentPlan.GetVZ(107) IsNot Nothing Then
                                        ' As in the seminar path, kind 107's Inter, Dist and
                                        ' PrPreparing columns for cell k are emptied and stored as
                                        ' 0.
                                        If ParentPlan.GetVZ(107).HasInter Then
                                            vRow("ЧасовСРInter" & CStr((i - 1) * CountI + j)) = DBNull.Value
                                            Call UpdateHours(vRow("ID"), 107, 0, i, j, 2, False, Nothing, False)
                                        End If
                                        If ParentPlan.GetVZ(107).HasDistH Then
                                            vRow("ЧасовСРDist" & CStr((i - 1) * CountI + j)) = DBNull.Value
                                            Call UpdateHours(vRow("ID"), 107, 0, i, j, 4, False, Nothing, False)
                                        End If
                                        If ParentPlan.GetVZ(107).HasPrPreparing Then
                                            vRow("ЧасовСРPrPreparing" & CStr((i - 1) * CountI + j)) = DBNull.Value
                                            Call UpdateHours(vRow("ID"), 107, 0, i, j, 5, False, Nothing, False)
                                        End If
                                    End If
                                End If

                            End If
                        End If

                        ' Runs for every non-empty cell handled, whether emptied or reduced, when
                        ' the row's block (found by IDBlock in ПланыЦиклы) is of type SpecKurs.
                        ' CalculateWD receives the already updated row.
                        If RUP.PlanDS.ПланыЦиклы.FindByКод((vRow("IDBlock"))).ТипОбъекта = PzType.SpecKurs Then
                            Call CalculateWD(vRow, i, j, True)
                        End If
                        ' zetRest reaches 0 either after the partial branch or when whole cells
                        ' use up the surplus exactly. Leaving here stops the scan of group i.
                        If zetRest = 0 Then Exit For
                    End If
                Next
                ' Repeats the test so the outer group loop stops too. If the cells run out first,
                ' any leftover surplus is simply not spent.
                If zetRest = 0 Then Exit For
            End If
        Next
    End Sub

End Class
