' Cuts one semester of a plan detail row down to the hours left after re-attestation, taking the
' course, semester and hour figures from a second row. The target is that row's HoursItogo minus
' HoursPereatt. The semester total is raised to the target, reduced by the surplus, or cleared
' with its lessons when the target is zero or less. Excess then moves down to the sub-period
' totals, and a negative СР figure is paid off by trimming other lesson kinds in CollVZ order.
' Each changed cell goes through UpdateHours, and lost auditorium hours add to HoursAudNPereatt.
Imports System.Math
Imports SOLBEFEN
Imports SOLBEFEN.Global

Partial Public Class CPlanModule

    ''' <summary>
    ''' vRow is the detail row whose hour columns are edited in place; vRowP supplies Course, Im
    ''' (semester), HoursItogo and HoursPereatt and is only read. Each cell written is also sent to
    ''' UpdateHours: kind 1000 for the total, a lesson kind ID otherwise, followed by value, course,
    ''' semester or sub-period, a part code (1 main, 2 Inter, 4 Dist, 5 PrPreparing) and a
    ''' sub-period flag.
    ''' </summary>
    Private Sub ClearHoursPereattForDetail(ByVal vRow As DataRow, ByVal vRowP As DataRow)
        Dim oVidZan As cVidZan
        Dim vHours As Integer = 0
        Dim vCourse As Integer = vRowP("Course")
        Dim vSemester As Integer = vRowP("Im")
        ' Target hours that should stay in the semester, for example HoursItogo 72 and
        ' HoursPereatt 36 give 36.
        Dim vHoursN As Decimal = GetValueIsDBNull(vRowP("HoursItogo")) - GetValueIsDBNull(vRowP("HoursPereatt"))
        ' Snapshot of HPlanAudN taken before any change, compared with its later value at the end
        ' to find the auditorium hours removed.
        Dim vHoursAudNPereatt As Decimal = GetValueIsDBNull(vRow("HPlanAudN"))
        'Вычитаем количество переаттестовываемых часов из трудоемкости семестра
        If GetValueIsDBNull(vRow("ЧасовИтого" & (vCourse - 1) * CountI + vSemester)) < vHoursN Then
            ' Semester columns are numbered (course - 1) * CountI + semester; with CountI 2,
            ' course 3 and semester 1 this is ЧасовИтого5. A total below the target is raised to
            ' it, which makes vHours zero below, so nothing else in the method runs.
            vRow("ЧасовИтого" & (vCourse - 1) * CountI + vSemester) = vHoursN
            UpdateHours(vRow("ID"), 1000, vRow("ЧасовИтого" & (vCourse - 1) * CountI + vSemester), vCourse, vSemester, 1, False, Nothing, False)
        End If
        ' Surplus to remove: total 72 and target 36 give 36.
        vHours = GetValueIsDBNull(vRow("ЧасовИтого" & (vCourse - 1) * CountI + vSemester)) - vHoursN
        ' Nothing is done for an empty total or a zero surplus, and HoursAudNPereatt is then left
        ' unchanged.
        If Not (IsDBNull(vRow("ЧасовИтого" & (vCourse - 1) * CountI + vSemester)) Or vHours = 0) Then
            ' Total <= surplus only holds when the target is zero or negative, i.e. re-attestation
            ' covers the whole semester, e.g. HoursItogo 72 and HoursPereatt 72.
            If vRow("ЧасовИтого" & (vCourse - 1) * CountI + vSemester) <= vHours Then
                vHours = vHours - vRow("ЧасовИтого" & (vCourse - 1) * CountI + vSemester)
                vRow("ЧасовИтого" & (vCourse - 1) * CountI + vSemester) = DBNull.Value
                ' The semester total is emptied in the row but reported to UpdateHours as 0.
                UpdateHours(vRow("ID"), 1000, 0, vCourse, vSemester, 1, False, Nothing, False)
                'Очищаем семестровые занятия
                For i As Integer = 1 To CountS
                    ' Sub-periods 1 to CountS are each passed to ClearVZInfo with flag True.
                    ClearVZInfo(vRow, vCourse, vSemester, i, True)
                Next
                ' Index 0 is passed as well, so CountS + 1 calls are made in all.
                ClearVZInfo(vRow, vCourse, vSemester, 0, True)
                ' CalculateWD is run only when the block record found by IDBlock has object type 3
                ' or the row is a composite discipline, and in addition the plan or this row is
                ' marked as being without ZE.
                If ((RUP.PlanDS.ПланыЦиклы.FindByКод(vRow("IDBlock")).ТипОбъекта = 3 OrElse vRow("TypeObject") = TypeObject.ПланСоставнойДисциплины) _
                    AndAlso (RUP.IsWithoutZE OrElse CBool(vRow("IsWithoutZET")))) Then
                    CalculateWD(vRow, vCourse, vSemester, True) '#Выделение: Рассчитываем значения в ЗЕ семестра для составных дисциплин
                End If
            Else
                ' Partial case: the total drops by the surplus, e.g. 72 - 36 leaves 36.
                vRow("ЧасовИтого" & (vCourse - 1) * CountI + vSemester) -= vHours
                UpdateHours(vRow("ID"), 1000, vRow("ЧасовИтого" & (vCourse - 1) * CountI + vSemester), vCourse, vSemester, 1, False, Nothing, False)
                vHours = 0
                If CountS > 0 Then
                    ' Sub-period columns are numbered (course - 1) * CountS + i, without the
                    ' semester, so every sub-period of the course is summed here.
                    Dim vHoursS As Integer = 0
                    'Определить суммарное количество часов переаттестовки по семестрам
                    For i As Integer = 1 To CountS
                        vHoursS += GetValueIsDBNull(vRow("ЧасовИтого_S" & (vCourse - 1) * CountS + i))
                    Next
                    ' Only when the sub-periods add up to more than the new semester total is the
                    ' difference removed from them, e.g. 30 + 20 = 50 against 36 gives 14.
                    If vHoursS > GetValueIsDBNull(vRow("ЧасовИтого" & (vCourse - 1) * CountI + vSemester)) Then
                        Dim vHoursS2 As Integer = vHoursS - GetValueIsDBNull(vRow("ЧасовИтого" & (vCourse - 1) * CountI + vSemester))
                        ' The excess is taken from sub-periods in order 1..CountS: with S1 = 10
                        ' and excess 14, S1 is cleared and 4 remains, then S2 20 becomes 16 and
                        ' the loop stops.
                        For i As Integer = 1 To CountS
                            If GetValueIsDBNull(vRow("ЧасовИтого_S" & (vCourse - 1) * CountS + i)) <= vHoursS2 Then
                                vHoursS2 = vHoursS2 - GetValueIsDBNull(vRow("ЧасовИтого_S" & (vCourse - 1) * CountS + i))
                                vRow("ЧасовИтого_S" & (vCourse - 1) * CountS + i) = DBNull.Value
                                UpdateHours(vRow("ID"), 1000, 0, vCourse, i, 1, True, Nothing, False)

                                'Очищаем семестровые занятия
                                ClearVZInfo(vRow, vCourse, vSemester, i, False)
                            Else
                                vRow("ЧасовИтого_S" & (vCourse - 1) * CountS + i) -= vHoursS2
                                UpdateHours(vRow("ID"), 1000, GetValueIsDBNull(vRow("ЧасовИтого_S" & (vCourse - 1) * CountS + i)), vCourse, i, 1, True, Nothing, False)
                                vHoursS2 = 0
                                ' After reducing the sub-period, a negative СР figure is treated
                                ' as a deficit whose size must be taken from the other lesson
                                ' kinds of that sub-period.
                                If GetValueIsDBNull(vRow("ЧасовСР_S" & (vCourse - 1) * CountS + i)) < 0 Then
                                    Dim vHoursSR2 As Integer = Math.Abs(GetValueIsDBNull(vRow("ЧасовСР_S" & (vCourse - 1) * CountS + i)))
                                    For Each oVidZan In ParentPlan.CollVZ
                                        ' СР itself and kinds with no hours are skipped; the
                                        ' remaining kinds are used in CollVZ order.
                                        If oVidZan.ID = cKeyVidZan.СР Or GetValueIsDBNull(vRow(oVidZan.AttrH & "_S" & (vCourse - 1) * CountS + i)) = 0 Then Continue For
                                        ' A kind that fits inside the deficit is emptied along
                                        ' with its Inter, Dist and PrPreparing parts, each
                                        ' reported as 0 with its own part code.
                                        If GetValueIsDBNull(vRow(oVidZan.AttrH & "_S" & (vCourse - 1) * CountS + i)) <= vHoursSR2 Then
                                            vHoursSR2 -= GetValueIsDBNull(vRow(oVidZan.AttrH & "_S" & (vCourse - 1) * CountS + i))
                                            vRow(oVidZan.AttrH & "_S" & (vCourse - 1) * CountS + i) = DBNull.Value
                                            UpdateHours(vRow("ID"), oVidZan.ID, 0, vCourse, i, 1, True, Nothing, False)
                                            If oVidZan.HasInter Then
                                                vRow(oVidZan.AttrH & "Inter_S" & (vCourse - 1) * CountS + i) = DBNull.Value
                                                UpdateHours(vRow("ID"), oVidZan.ID, 0, vCourse, i, 2, True, Nothing, False)
                                            End If
                                            If oVidZan.HasDistH Then
                                                vRow(oVidZan.AttrH & "Dist_S" & (vCourse - 1) * CountS + i) = DBNull.Value
                                                UpdateHours(vRow("ID"), oVidZan.ID, 0, vCourse, i, 4, True, Nothing, False)
                                            End If
                                            If oVidZan.HasPrPreparing Then
                                                vRow(oVidZan.AttrH & "PrPreparing_S" & (vCourse - 1) * CountS + i) = DBNull.Value
                                                UpdateHours(vRow("ID"), oVidZan.ID, 0, vCourse, i, 5, True, Nothing, False)
                                            End If
                                        Else
                                            ' Otherwise the kind keeps the rest, and any of its
                                            ' Inter, Dist or PrPreparing parts larger than the new
                                            ' main value is lowered to it.
                                            vRow(oVidZan.AttrH & "_S" & (vCourse - 1) * CountS + i) -= vHoursSR2
                                            vHoursSR2 = 0
                                            UpdateHours(vRow("ID"), oVidZan.ID, GetValueIsDBNull(vRow(oVidZan.AttrH & "_S" & (vCourse - 1) * CountS + i)), vCourse, i, 1, True, Nothing, False)
                                            If oVidZan.HasInter AndAlso GetValueIsDBNull(vRow(oVidZan.AttrH & "Inter_S" & (vCourse - 1) * CountS + i)) > GetValueIsDBNull(vRow(oVidZan.AttrH & "_S" & (vCourse - 1) * CountS + i)) Then
                                                vRow(oVidZan.AttrH & "Inter_S" & (vCourse - 1) * CountS + i) = vRow(oVidZan.AttrH & "_S" & (vCourse - 1) * CountS + i)
                                                UpdateHours(vRow("ID"), oVidZan.ID, GetValueIsDBNull(vRow(oVidZan.AttrH & "Inter_S" & (vCourse - 1) * CountS + i)), vCourse, i, 2, True, Nothing, False)
                                            End If
                                            If oVidZan.HasDistH AndAlso GetValueIsDBNull(vRow(oVidZan.AttrH & "Dist_S" & (vCourse - 1) * CountS + i)) > GetValueIsDBNull(vRow(oVidZan.AttrH & "_S" & (vCourse - 1) * CountS + i)) Then
                                                vRow(oVidZan.AttrH & "Dist_S" & (vCourse - 1) * CountS + i) = vRow(oVidZan.AttrH & "_S" & (vCourse - 1) * CountS + i)
                                                UpdateHours(vRow("ID"), oVidZan.ID, GetValueIsDBNull(vRow(oVidZan.AttrH & "Dist_S" & (vCourse - 1) * CountS + i)), vCourse, i, 4, True, Nothing, False)
                                            End If
                                            If oVidZan.HasPrPreparing AndAlso GetValueIsDBNull(vRow(oVidZan.AttrH & "PrPreparing_S" & (vCourse - 1) * CountS + i)) > GetValueIsDBNull(vRow(oVidZan.AttrH & "_S" & (vCourse - 1) * CountS + i)) Then
                                                vRow(oVidZan.AttrH & "PrPreparing_S" & (vCourse - 1) * CountS + i) = vRow(oVidZan.AttrH & "_S" & (vCourse - 1) * CountS + i)
                                                UpdateHours(vRow("ID"), oVidZan.ID, GetValueIsDBNull(vRow(oVidZan.AttrH & "PrPreparing_S" & (vCourse - 1) * CountS + i)), vCourse, i, 5, True, Nothing, False)
                                            End If
                                        End If
                                        ' The loop stops when the deficit is fully absorbed; if
                                        ' all kinds are used up first it simply ends with some
                                        ' deficit left.
                                        If vHoursSR2 = 0 Then Exit For
                                    Next
                                    ' The Inter, Dist and PrPreparing parts of СР for this
                                    ' sub-period are emptied whenever СР was negative, no matter
                                    ' how much deficit was absorbed.
                                    If ParentPlan.GetVZ(cKeyVidZan.СР) IsNot Nothing Then
                                        If ParentPlan.GetVZ(cKeyVidZan.СР).HasInter Then
                                            vRow("ЧасовСРInter_S" & (vCourse - 1) * CountS + i) = DBNull.Value
                                            UpdateHours(vRow("ID"), cKeyVidZan.СР, 0, vCourse, i, 2, True, Nothing, False)
                                        End If
                                        If ParentPlan.GetVZ(cKeyVidZan.СР).HasDistH Then
                                            vRow("ЧасовСРDist_S" & (vCourse - 1) * CountS + i) = DBNull.Value
                                            UpdateHours(vRow("ID"), cKeyVidZan.СР, 0, vCourse, i, 4, True, Nothing, False)
                                        End If
                                        If ParentPlan.GetVZ(cKeyVidZan.СР).HasPrPreparing Then
                                            vRow("ЧасовСРPrPreparing_S" & (vCourse - 1) * CountS + i) = DBNull.Value
                                            UpdateHours(vRow("ID"), cKeyVidZan.СР, 0, vCourse, i, 5, True, Nothing, False)
                                        End If
                                    End If
                                End If
                            End If

                            ' Sub-periods after the one that absorbed the last of the excess are
                            ' left untouched.
                            If vHoursS2 = 0 Then Exit For
                        Next
                        ' After the sub-period changes, the current semester-level value of every
                        ' lesson kind except СР is sent to UpdateHours with the sub-period flag
                        ' False; СР follows on its own line.
                        For Each oVidZan In ParentPlan.CollVZ
                            If oVidZan.ID = cKeyVidZan.СР Then Continue For
                            UpdateHours(vRow("ID"), oVidZan.ID, GetValueIsDBNull(vRow(oVidZan.AttrH & (vCourse - 1) * CountI + vSemester)), vCourse, vSemester, 1, False, Nothing, False)
                        Next
                        UpdateHours(vRow("ID"), cKeyVidZan.СР, GetValueIsDBNull(vRow("ЧасовСР" & (vCourse - 1) * CountI + vSemester)), vCourse, vSemester, 1, False, Nothing, False)
                        ' СР parts for the semester are capped at the СР value rather than
                        ' cleared, each capped part being reported with its part code.
                        If ParentPlan.GetVZ(cKeyVidZan.СР) IsNot Nothing Then
                            If ParentPlan.GetVZ(cKeyVidZan.СР).HasInter AndAlso GetValueIsDBNull(vRow("ЧасовСРInter" & (vCourse - 1) * CountI + vSemester)) > GetValueIsDBNull(vRow("ЧасовСР" & (vCourse - 1) * CountI + vSemester)) Then
                                vRow("ЧасовСРInter" & (vCourse - 1) * CountI + vSemester) = vRow("ЧасовСР" & (vCourse - 1) * CountI + vSemester)
                                UpdateHours(vRow("ID"), cKeyVidZan.СР, GetValueIsDBNull(vRow("ЧасовСРInter" & (vCourse - 1) * CountI + vSemester)), vCourse, vSemester, 2, False, Nothing, False)
                            End If
                            If ParentPlan.GetVZ(cKeyVidZan.СР).HasDistH AndAlso GetValueIsDBNull(vRow("ЧасовСРDist" & (vCourse - 1) * CountI + vSemester)) > GetValueIsDBNull(vRow("ЧасовСР" & (vCourse - 1) * CountI + vSemester)) Then
                                vRow("ЧасовСРDist" & (vCourse - 1) * CountI + vSemester) = vRow("ЧасовСР" & (vCourse - 1) * CountI + vSemester)
                                UpdateHours(vRow("ID"), cKeyVidZan.СР, GetValueIsDBNull(vRow("ЧасовСРDist" & (vCourse - 1) * CountI + vSemester)), vCourse, vSemester, 4, False, Nothing, False)
                            End If
                            If ParentPlan.GetVZ(cKeyVidZan.СР).HasPrPreparing AndAlso GetValueIsDBNull(vRow("ЧасовСРPrPreparing" & (vCourse - 1) * CountI + vSemester)) > GetValueIsDBNull(vRow("ЧасовСР" & (vCourse - 1) * CountI + vSemester)) Then
                                vRow("ЧасовСРPrPreparing" & (vCourse - 1) * CountI + vSemester) = vRow("ЧасовСР" & (vCourse - 1) * CountI + vSemester)
                                UpdateHours(vRow("ID"), cKeyVidZan.СР, GetValueIsDBNull(vRow("ЧасовСРPrPreparing" & (vCourse - 1) * CountI + vSemester)), vCourse, vSemester, 5, False, Nothing, False)
                            End If
                        End If
                    End If
                Else
                    ' Case without sub-periods: the same deficit handling as for a sub-period,
                    ' applied to the semester columns, e.g. СР -6 with lectures 4 and practice 10
                    ' clears lectures and leaves practice 8.
                    If GetValueIsDBNull(vRow("ЧасовСР" & (vCourse - 1) * CountI + vSemester)) < 0 Then
                        Dim vHoursSR As Integer = Math.Abs(GetValueIsDBNull(vRow("ЧасовСР" & (vCourse - 1) * CountI + vSemester)))
                        For Each oVidZan In ParentPlan.CollVZ
                            If oVidZan.ID = cKeyVidZan.СР Or GetValueIsDBNull(vRow(oVidZan.AttrH & (vCourse - 1) * CountI + vSemester)) = 0 Then Continue For
                            If GetValueIsDBNull(vRow(oVidZan.AttrH & (vCourse - 1) * CountI + vSemester)) <= vHoursSR Then
                                vHoursSR -= GetValueIsDBNull(vRow(oVidZan.AttrH & (vCourse - 1) * CountI + vSemester))
                                vRow(oVidZan.AttrH & (vCourse - 1) * CountI + vSemester) = DBNull.Value
                                UpdateHours(vRow("ID"), oVidZan.ID, 0, vCourse, vSemester, 1, False, Nothing, False)
                            Else
                                vRow(oVidZan.AttrH & (vCourse - 1) * CountI + vSemester) -= vHoursSR
                                vHoursSR = 0
                                UpdateHours(vRow("ID"), oVidZan.ID, GetValueIsDBNull(vRow(oVidZan.AttrH & (vCourse - 1) * CountI + vSemester)), vCourse, vSemester, 1, False, Nothing, False)
                            End If
                            If vHoursSR = 0 Then Exit For
                        Next
                        ' As in the sub-period branch, the СР parts of the semester are emptied
                        ' once a negative СР has been handled.
                        If ParentPlan.GetVZ(cKeyVidZan.СР) IsNot Nothing Then
                            If ParentPlan.GetVZ(cKeyVidZan.СР).HasInter Then
                                vRow("ЧасовСРInter" & (vCourse - 1) * CountI + vSemester) = DBNull.Value
                                UpdateHours(vRow("ID"), cKeyVidZan.СР, 0, vCourse, vSemester, 2, False, Nothing, False)
                            End If
                            If ParentPlan.GetVZ(cKeyVidZan.СР).HasDistH Then
                                vRow("ЧасовСРDist" & (vCourse - 1) * CountI + vSemester) = DBNull.Value
                                UpdateHours(vRow("ID"), cKeyVidZan.СР, 0, vCourse, vSemester, 4, False, Nothing, False)
                            End If
                            If ParentPlan.GetVZ(cKeyVidZan.СР).HasPrPreparing Then
                                vRow("ЧасовСРPrPreparing" & (vCourse - 1) * CountI + vSemester) = DBNull.Value
                                UpdateHours(vRow("ID"), cKeyVidZan.СР, 0, vCourse, vSemester, 5, False, Nothing, False)
                            End If
                        End If
                    End If
                End If
            End If
            ' Adds the drop in HPlanAudN since entry, e.g. 40 before and 30 now adds 10; a rise
            ' would make the addition negative.
            vRow("HoursAudNPereatt") = GetValueIsDBNull(vRow("HoursAudNPereatt")) + (vHoursAudNPereatt - GetValueIsDBNull(vRow("HPlanAudN")))
        End If
    End Sub

End Class
