' Reduces one semester's ZET cell on a plan row to the difference between ZETExp and ZETPereatt on
' a companion row, then brings the row's hour columns back into line. Each change is written to
' the DataRow and passed to UpdateZET or UpdateHours, and FillImestrItogHours is called after
' every ZET change. Excess hours are removed in order: from sub-period totals, then from per-kind
' hours whenever the ЧасовСР value goes negative. The change in HPlanAudN is then added to
' HoursAudNPereatt, and CalculateWD runs for blocks of object type 3.
Imports ELTARIO3000

Imports System.Math
Imports System.IO.Stream
Imports System.IO.Compression


Partial Public Class CPlanModule


    ''' <summary>
    ''' vRow is the plan row being edited; vRowP supplies the course (Course),
    ''' semester-within-course (Im) and the two ZET figures. Semester columns are addressed by (Cr -
    ''' 1) * CountI + i, so with CountI = 2, Course 2 and Im 1 the cell is ZET3. Sub-period columns
    ''' use (Cr - 1) * CountS + s instead.
    ''' </summary>
    Private Sub ClearZETPereattForDetail(ByVal vRow As DataRow, ByVal vRowP As DataRow)
        Dim DeltaZeatt As Decimal = CDec(0)
        Dim Cr, i As Integer
        Dim DeltaZeatt_P, ZetPereattItog As Decimal
        Cr = vRowP("Course")
        i = CInt(vRowP("Im"))
        ' Target ZET for the semester. For example, ZETExp = 4 and ZETPereatt = 1 give 3.
        DeltaZeatt_P = CDec((GetValueIsDBNull(vRowP("ZETExp")) - GetValueIsDBNull(vRowP("ZETPereatt"))))
        ' HPlanAudN is captured before any update so that its change can be measured at the end
        ' and added to HoursAudNPereatt.
        ZetPereattItog = CType(GetValueIsDBNull(vRow("HPlanAudN")), Decimal)

        ' If the semester holds less than the target, it is first raised to the target and the
        ' totals are recomputed. This makes DeltaZeatt below zero in that case.
        If GetValueIsDBNull(vRow("ZET" & CStr((Cr - 1) * Me.CountI + i))) < DeltaZeatt_P Then
            vRow("ZET" & CStr((Cr - 1) * Me.CountI + i)) = DeltaZeatt_P
            FillImestrItogHours(vRow("ID"), vRow("LevelNum"), Cr, i, True)
        End If


        ' The amount by which the semester ZET exceeds the target. With ZET = 5 and a target of 3
        ' this is 2.
        DeltaZeatt = CDec(GetValueIsDBNull(vRow("ZET" & CStr((Cr - 1) * Me.CountI + i))) - DeltaZeatt_P)

        '--если на весь семестр стоит дельта зет - чистим все.
        If Not (IsDBNull(vRow("ZET" & CStr((Cr - 1) * Me.CountI + i))) Or DeltaZeatt = 0) Then


            ' This branch runs when the excess covers the whole semester value. The cell is
            ' cleared, ZET 0 is stored, and the view data is cleared for every sub-period
            ' 1..CountS and for index 0.
            If vRow("ZET" & CStr((Cr - 1) * Me.CountI + i)) <= DeltaZeatt Then
                DeltaZeatt = CDec(DeltaZeatt - vRow("ZET" & CStr((Cr - 1) * Me.CountI + i)))
                vRow("ZET" & CStr((Cr - 1) * Me.CountI + i)) = DBNull.Value
                UpdateZET(vRow("ID"), 0, Cr, i, False, Nothing, False)
                FillImestrItogHours(vRow("ID"), vRow("LevelNum"), Cr, i, True)
                For S As Integer = 1 To CountS
                    ClearVZInfo(vRow, Cr, i, S, True)
                Next
                ClearVZInfo(vRow, Cr, i, 0, True)

            Else
                ' The semester keeps ZET minus the excess. For example, 5 - 2 = 3, which equals
                ' the target.
                vRow("ZET" & CStr((Cr - 1) * Me.CountI + i)) = vRow("ZET" & CStr((Cr - 1) * Me.CountI + i)) - DeltaZeatt
                UpdateZET(vRow("ID"), CType(vRow("ZET" & CStr((Cr - 1) * Me.CountI + i)), Decimal), Cr, i, False, Nothing, False)

                FillImestrItogHours(vRow("ID"), vRow("LevelNum"), Cr, i, True)

                ' The excess has been fully absorbed here, so DeltaZeatt is reset.
                DeltaZeatt = CDec(0)


                ' With sub-periods present, the hours are reconciled per sub-period. Without them,
                ' only the semester's ЧасовСР value is checked (ElseIf below).
                If Me.CountS > 0 Then
                    Dim sumDeltaZet As Integer = 0
                    Dim sumDeltaZetSem As Integer = 0

                    ' Adds up ЧасовИтого_S over all sub-periods of this course. The result is
                    ' compared with the semester's ЧасовИтого after the ZET change.
                    For s0 As Integer = 1 To CountS
                        sumDeltaZet = sumDeltaZet + GetValueIsDBNull(vRow.Item("ЧасовИтого_S" & CStr((Cr - 1) * Me.CountS + s0)))
                    Next
                    If sumDeltaZet > GetValueIsDBNull(vRow.Item("ЧасовИтого" & CStr((Cr - 1) * Me.CountI + i))) Then

                        ' The overflow to remove from sub-periods. For example, sub-periods of 40
                        ' and 50 against a semester total of 72 give 18.
                        sumDeltaZetSem = sumDeltaZet - GetValueIsDBNull(vRow.Item("ЧасовИтого" & CStr((Cr - 1) * Me.CountI + i)))

                        For s As Integer = 1 To CountS

                            ' Sub-periods are trimmed in order from 1 upward. A sub-period not
                            ' larger than the remaining overflow is cleared entirely, stored as 0
                            ' under kind 1000, and its view data is cleared.
                            If GetValueIsDBNull(vRow.Item("ЧасовИтого_S" & CStr((Cr - 1) * Me.CountS + s))) <= sumDeltaZetSem Then
                                sumDeltaZetSem = sumDeltaZetSem - GetValueIsDBNull(vRow.Item("ЧасовИтого_S" & CStr((Cr - 1) * Me.CountS + s)))
                                vRow.Item("ЧасовИтого_S" & CStr((Cr - 1) * Me.CountS + s)) = DBNull.Value
                                UpdateHours(vRow.Item("ID"), 1000, CDec(0), Cr, s, 1, True, Nothing, False)
                                ClearVZInfo(vRow, Cr, i, s, True)
                            Else
                                ' The first sub-period larger than the remaining overflow absorbs
                                ' the rest. In the example, 40 becomes 22 and the overflow becomes
                                ' 0.
                                vRow.Item("ЧасовИтого_S" & CStr((Cr - 1) * Me.CountS + s)) = vRow.Item("ЧасовИтого_S" & CStr((Cr - 1) * Me.CountS + s)) - sumDeltaZetSem
                                UpdateHours(vRow.Item("ID"), 1000, CDec(GetValueIsDBNull(vRow.Item("ЧасовИтого_S" & CStr((Cr - 1) * Me.CountS + s)))), Cr, s, 1, True, Nothing, False)
                                sumDeltaZetSem = 0

                                ' A negative ЧасовСР_S in the trimmed sub-period means the other
                                ' kinds of work exceed its total. The shortfall is taken from
                                ' those kinds in CollVZ order.
                                If GetValueIsDBNull(vRow("ЧасовСР_S" & CStr((Cr - 1) * Me.CountS + s))) < 0 Then
                                    Dim delatSr As Integer = CInt(Math.Abs(GetValueIsDBNull(vRow("ЧасовСР_S" & CStr((Cr - 1) * Me.CountS + s)))))
                                    For Each vz As cVidZan In Me.ParentPlan.CollVZ
                                        ' Kind 107 is skipped here and stored separately after the
                                        ' loop. Kinds with no hours in this sub-period are also
                                        ' skipped and do not stop the loop.
                                        If Not (vz.ID = 107 Or GetValueIsDBNull(vRow(vz.AttrH & "_S" & CStr((Cr - 1) * Me.CountS + s))) = 0) Then
                                            If GetValueIsDBNull(vRow(vz.AttrH & "_S" & CStr((Cr - 1) * Me.CountS + s))) <= delatSr Then
                                                delatSr = delatSr - GetValueIsDBNull(vRow(vz.AttrH & "_S" & CStr((Cr - 1) * Me.CountS + s)))
                                                vRow(vz.AttrH & "_S" & CStr((Cr - 1) * Me.CountS + s)) = DBNull.Value
                                                ' Clearing a kind also clears its Inter, Dist and
                                                ' PrPreparing variants where the kind has them. The
                                                ' fifth UpdateHours argument distinguishes these
                                                ' columns: 1 for the main hours, 2 for Inter, 4 for
                                                ' Dist, 5 for PrPreparing.
                                                UpdateHours(vRow.Item("ID"), vz.ID, CDec(0), Cr, s, 1, True, Nothing, False)
                                                If vz.HasInter = True Then
                                                    vRow(vz.AttrH & "Inter_S" & CStr((Cr - 1) * Me.CountS + s)) = DBNull.Value
                                                    UpdateHours(vRow.Item("ID"), vz.ID, CDec(0), Cr, s, 2, True, Nothing, False)
                                                End If
                                                If vz.HasDistH = True Then
                                                    vRow(vz.AttrH & "Dist_S" & CStr((Cr - 1) * Me.CountS + s)) = DBNull.Value
                                                    UpdateHours(vRow.Item("ID"), vz.ID, CDec(0), Cr, s, 4, True, Nothing, False)
                                                End If
                                                If vz.HasPrPreparing = True Then
                                                    vRow(vz.AttrH & "PrPreparing_S" & CStr((Cr - 1) * Me.CountS + s)) = DBNull.Value
                                                    UpdateHours(vRow.Item("ID"), vz.ID, CDec(0), Cr, s, 5, True, Nothing, False)
                                                End If
                                            Else
                                                ' This kind absorbs the rest of the shortfall. Its
                                                ' variant columns are then capped so none exceeds
                                                ' the reduced main value.
                                                vRow(vz.AttrH & "_S" & CStr((Cr - 1) * Me.CountS + s)) = vRow(vz.AttrH & "_S" & CStr((Cr - 1) * Me.CountS + s)) - delatSr
                                                delatSr = 0

                                                UpdateHours(vRow.Item("ID"), vz.ID, CDec(GetValueIsDBNull(vRow.Item(vz.AttrH & "_S" & CStr((Cr - 1) * Me.CountS + s)))), Cr, s, 1, True, Nothing, False)

                                                If vz.HasInter = True AndAlso GetValueIsDBNull(vRow(vz.AttrH & "Inter_S" & CStr((Cr - 1) * Me.CountS + s))) > GetValueIsDBNull(vRow(vz.AttrH & "_S" & CStr((Cr - 1) * Me.CountS + s))) Then
                                                    vRow(vz.AttrH & "Inter_S" & CStr((Cr - 1) * Me.CountS + s)) = vRow(vz.AttrH & "_S" & CStr((Cr - 1) * Me.CountS + s))
                                                    UpdateHours(vRow.Item("ID"), vz.ID, CDec(GetValueIsDBNull(vRow.Item(vz.AttrH & "Inter_S" & CStr((Cr - 1) * Me.CountS + s)))), Cr, s, 2, True, Nothing, False)
                                                End If
                                                If vz.HasDistH = True AndAlso GetValueIsDBNull(vRow(vz.AttrH & "Dist_S" & CStr((Cr - 1) * Me.CountS + s))) > GetValueIsDBNull(vRow(vz.AttrH & "_S" & CStr((Cr - 1) * Me.CountS + s))) Then
                                                    vRow(vz.AttrH & "Dist_S" & CStr((Cr - 1) * Me.CountS + s)) = vRow(vz.AttrH & "_S" & CStr((Cr - 1) * Me.CountS + s))
                                                    UpdateHours(vRow.Item("ID"), vz.ID, CDec(GetValueIsDBNull(vRow.Item(vz.AttrH & "Dist_S" & CStr((Cr - 1) * Me.CountS + s)))), Cr, s, 4, True, Nothing, False)
                                                End If
                                                If vz.HasPrPreparing = True AndAlso GetValueIsDBNull(vRow(vz.AttrH & "PrPreparing_S" & CStr((Cr - 1) * Me.CountS + s))) > GetValueIsDBNull(vRow(vz.AttrH & "_S" & CStr((Cr - 1) * Me.CountS + s))) Then
                                                    vRow(vz.AttrH & "PrPreparing_S" & CStr((Cr - 1) * Me.CountS + s)) = vRow(vz.AttrH & "_S" & CStr((Cr - 1) * Me.CountS + s))
                                                    UpdateHours(vRow.Item("ID"), vz.ID, CDec(GetValueIsDBNull(vRow.Item(vz.AttrH & "PrPreparing_S" & CStr((Cr - 1) * Me.CountS + s)))), Cr, s, 5, True, Nothing, False)
                                                End If
                                            End If

                                            ' Stops at the first kind that absorbs the remainder,
                                            ' leaving later kinds unchanged.
                                            If delatSr = 0 Then Exit For
                                        End If

                                    Next
                                End If
                                ' The ЧасовСР_S value is stored as kind 107 whether or not it was
                                ' negative. Its variant columns are then capped to it, but only if
                                ' kind 107 exists in the plan and has that variant.
                                UpdateHours(vRow.Item("ID"), 107, CDec(GetValueIsDBNull(vRow.Item("ЧасовСР_S" & CStr((Cr - 1) * Me.CountS + s)))), Cr, s, 1, True, Nothing, False)
                                If Not ParentPlan.GetVZ(107) Is Nothing AndAlso ParentPlan.GetVZ(107).HasInter = True AndAlso GetValueIsDBNull(vRow("ЧасовСРInter_S" & CStr((Cr - 1) * Me.CountS + s))) > GetValueIsDBNull(vRow("ЧасовСР_S" & CStr((Cr - 1) * Me.CountS + s))) Then
                                    vRow("ЧасовСРInter_S" & CStr((Cr - 1) * Me.CountS + s)) = vRow("ЧасовСР_S" & CStr((Cr - 1) * Me.CountS + s))
                                    UpdateHours(vRow.Item("ID"), 107, CDec(GetValueIsDBNull(vRow.Item("ЧасовСРInter_S" & CStr((Cr - 1) * Me.CountS + s)))), Cr, s, 2, True, Nothing, False)
                                End If
                                If Not ParentPlan.GetVZ(107) Is Nothing AndAlso ParentPlan.GetVZ(107).HasDistH = True AndAlso GetValueIsDBNull(vRow("ЧасовСРDist_S" & CStr((Cr - 1) * Me.CountS + s))) > GetValueIsDBNull(vRow("ЧасовСР_S" & CStr((Cr - 1) * Me.CountS + s))) Then
                                    vRow("ЧасовСРDist_S" & CStr((Cr - 1) * Me.CountS + s)) = vRow("ЧасовСР_S" & CStr((Cr - 1) * Me.CountS + s))
                                    UpdateHours(vRow.Item("ID"), 107, CDec(GetValueIsDBNull(vRow.Item("ЧасовСРDist_S" & CStr((Cr - 1) * Me.CountS + s)))), Cr, s, 4, True, Nothing, False)
                                End If
                                If Not ParentPlan.GetVZ(107) Is Nothing AndAlso ParentPlan.GetVZ(107).HasPrPreparing = True AndAlso GetValueIsDBNull(vRow("ЧасовСРPrPreparing_S" & CStr((Cr - 1) * Me.CountS + s))) > GetValueIsDBNull(vRow("ЧасовСР_S" & CStr((Cr - 1) * Me.CountS + s))) Then
                                    vRow("ЧасовСРPrPreparing_S" & CStr((Cr - 1) * Me.CountS + s)) = vRow("ЧасовСР_S" & CStr((Cr - 1) * Me.CountS + s))
                                    UpdateHours(vRow.Item("ID"), 107, CDec(GetValueIsDBNull(vRow.Item("ЧасовСРPrPreparing_S" & CStr((Cr - 1) * Me.CountS + s)))), Cr, s, 5, True, Nothing, False)
                                End If
                            End If
                            ' Once the overflow is used up, the remaining sub-periods are left
                            ' untouched.
                            If sumDeltaZetSem = 0 Then Exit For
                        Next

                        '----а теперь такие же операции но для семестра
                        For Each vz As cVidZan In Me.ParentPlan.CollVZ
                            ' After sub-period trimming, every kind's semester hours are written
                            ' again from the row using the semester index and False as the sixth
                            ' argument. Kind 107 is written last from ЧасовСР.
                            If vz.ID <> 107 Then
                                UpdateHours(vRow.Item("ID"), vz.ID, CDec(GetValueIsDBNull(vRow.Item(vz.AttrH & CStr((Cr - 1) * Me.CountI + i)))), Cr, i, 1, False, Nothing, False)
                            End If
                        Next
                        UpdateHours(vRow.Item("ID"), 107, CDec(GetValueIsDBNull(vRow.Item("ЧасовСР" & CStr((Cr - 1) * Me.CountI + i)))), Cr, i, 1, False, Nothing, False)
                    End If
                ElseIf GetValueIsDBNull(vRow("ЧасовСР" & CStr((Cr - 1) * Me.CountI + i))) < 0 Then
                    ' This is the semester-level counterpart of the sub-period logic, used when
                    ' there are no sub-periods. A negative ЧасовСР value is covered by removing
                    ' hours from the other kinds in CollVZ order. For example, -6 against kinds
                    ' holding 4 and 10 clears the first and leaves 8 in the second.
                    Dim delatSr As Integer = CInt(Math.Abs(GetValueIsDBNull(vRow("ЧасовСР" & CStr((Cr - 1) * Me.CountI + i)))))
                    For Each vz As cVidZan In Me.ParentPlan.CollVZ

                        ' Kind 107 and kinds with zero hours are skipped. The Inter, Dist and
                        ' PrPreparing semester columns follow the same clear-or-cap rule as the
                        ' sub-period version.
                        If vz.ID <> 107 AndAlso GetValueIsDBNull(vRow(vz.AttrH & CStr((Cr - 1) * Me.CountI + i))) <> 0 Then
                            If GetValueIsDBNull(vRow(vz.AttrH & CStr((Cr - 1) * Me.CountI + i))) <= delatSr Then
                                delatSr = delatSr - GetValueIsDBNull(vRow(vz.AttrH & CStr((Cr - 1) * Me.CountI + i)))
                                vRow(vz.AttrH & CStr((Cr - 1) * Me.CountI + i)) = DBNull.Value
                                UpdateHours(vRow.Item("ID"), vz.ID, CDec(0), Cr, i, 1, False, Nothing, False)
                                If vz.HasInter = True Then
                                    vRow(vz.AttrH & "Inter" & CStr((Cr - 1) * Me.CountI + i)) = DBNull.Value
                                    UpdateHours(vRow.Item("ID"), vz.ID, CDec(0), Cr, i, 2, False, Nothing, False)
                                End If
                                If vz.HasDistH = True Then
                                    vRow(vz.AttrH & "Dist" & CStr((Cr - 1) * Me.CountI + i)) = DBNull.Value
                                    UpdateHours(vRow.Item("ID"), vz.ID, CDec(0), Cr, i, 4, False, Nothing, False)
                                End If
                                If vz.HasPrPreparing = True Then
                                    vRow(vz.AttrH & "PrPreparing" & CStr((Cr - 1) * Me.CountI + i)) = DBNull.Value
                                    UpdateHours(vRow.Item("ID"), vz.ID, CDec(0), Cr, i, 5, False, Nothing, False)
                                End If
                            Else
                                ' The remaining shortfall is subtracted here, and the loop exits
                                ' after this kind.
                                vRow(vz.AttrH & CStr((Cr - 1) * Me.CountI + i)) = vRow(vz.AttrH & CStr((Cr - 1) * Me.CountI + i)) - delatSr
                                delatSr = 0
                                UpdateHours(vRow.Item("ID"), vz.ID, CDec(GetValueIsDBNull(vRow.Item(vz.AttrH & CStr((Cr - 1) * Me.CountI + i)))), Cr, i, 1, False, Nothing, False)
                                If vz.HasInter = True AndAlso GetValueIsDBNull(vRow(vz.AttrH & "Inter" & CStr((Cr - 1) * Me.CountI + i))) > GetValueIsDBNull(vRow(vz.AttrH & CStr((Cr - 1) * Me.CountI + i))) Then
                                    vRow(vz.AttrH & "Inter" & CStr((Cr - 1) * Me.CountI + i)) = vRow(vz.AttrH & CStr((Cr - 1) * Me.CountI + i))
                                    UpdateHours(vRow.Item("ID"), vz.ID, CDec(GetValueIsDBNull(vRow.Item(vz.AttrH & "Inter" & CStr((Cr - 1) * Me.CountI + i)))), Cr, i, 2, False, Nothing, False)
                                End If
                                If vz.HasDistH = True AndAlso GetValueIsDBNull(vRow(vz.AttrH & "Dist" & CStr((Cr - 1) * Me.CountI + i))) > GetValueIsDBNull(vRow(vz.AttrH & CStr((Cr - 1) * Me.CountI + i))) Then
                                    vRow(vz.AttrH & "Dist" & CStr((Cr - 1) * Me.CountI + i)) = vRow(vz.AttrH & CStr((Cr - 1) * Me.CountI + i))
                                    UpdateHours(vRow.Item("ID"), vz.ID, CDec(GetValueIsDBNull(vRow.Item(vz.AttrH & "Dist" & CStr((Cr - 1) * Me.CountI + i)))), Cr, i, 4, False, Nothing, False)
                                End If
                                If vz.HasPrPreparing = True AndAlso GetValueIsDBNull(vRow(vz.AttrH & "PrPreparing" & CStr((Cr - 1) * Me.CountI + i))) > GetValueIsDBNull(vRow(vz.AttrH & CStr((Cr - 1) * Me.CountI + i))) Then
                                    vRow(vz.AttrH & "PrPreparing" & CStr((Cr - 1) * Me.CountI + i)) = vRow(vz.AttrH & CStr((Cr - 1) * Me.CountI + i))
                                    UpdateHours(vRow.Item("ID"), vz.ID, CDec(GetValueIsDBNull(vRow.Item(vz.AttrH & "PrPreparing" & CStr((Cr - 1) * Me.CountI + i)))), Cr, i, 5, False, Nothing, False)
                                End If
                            End If

                            If delatSr = 0 Then Exit For
                        End If

                    Next
                    ' Kind 107 is stored from the semester ЧасовСР value. Its variants are then
                    ' capped to that value when the plan defines kind 107 with those variants.
                    UpdateHours(vRow.Item("ID"), 107, CDec(GetValueIsDBNull(vRow.Item("ЧасовСР" & CStr((Cr - 1) * Me.CountI + i)))), Cr, i, 1, False, Nothing, False)
                    If Not ParentPlan.GetVZ(107) Is Nothing AndAlso ParentPlan.GetVZ(107).HasInter = True AndAlso GetValueIsDBNull(vRow("ЧасовСРInter" & CStr((Cr - 1) * Me.CountI + i))) > GetValueIsDBNull(vRow("ЧасовСР" & CStr((Cr - 1) * Me.CountI + i))) Then
                        vRow("ЧасовСРInter" & CStr((Cr - 1) * Me.CountI + i)) = vRow("ЧасовСР" & CStr((Cr - 1) * Me.CountI + i))
                        UpdateHours(vRow.Item("ID"), 107, CDec(GetValueIsDBNull(vRow.Item("ЧасовСРInter" & CStr((Cr - 1) * Me.CountI + i)))), Cr, i, 2, False, Nothing, False)
                    End If
                    If Not ParentPlan.GetVZ(107) Is Nothing AndAlso ParentPlan.GetVZ(107).HasDistH = True AndAlso GetValueIsDBNull(vRow("ЧасовСРDist" & CStr((Cr - 1) * Me.CountI + i))) > GetValueIsDBNull(vRow("ЧасовСР" & CStr((Cr - 1) * Me.CountI + i))) Then
                        vRow("ЧасовСРDist" & CStr((Cr - 1) * Me.CountI + i)) = vRow("ЧасовСР" & CStr((Cr - 1) * Me.CountI + i))
                        UpdateHours(vRow.Item("ID"), 107, CDec(GetValueIsDBNull(vRow.Item("ЧасовСРDist" & CStr((Cr - 1) * Me.CountI + i)))), Cr, i, 4, False, Nothing, False)
                    End If
                    If Not ParentPlan.GetVZ(107) Is Nothing AndAlso ParentPlan.GetVZ(107).HasPrPreparing = True AndAlso GetValueIsDBNull(vRow("ЧасовСРPrPreparing" & CStr((Cr - 1) * Me.CountI + i))) > GetValueIsDBNull(vRow("ЧасовСР" & CStr((Cr - 1) * Me.CountI + i))) Then
                        vRow("ЧасовСРPrPreparing" & CStr((Cr - 1) * Me.CountI + i)) = vRow("ЧасовСР" & CStr((Cr - 1) * Me.CountI + i))
                        UpdateHours(vRow.Item("ID"), 107, CDec(GetValueIsDBNull(vRow.Item("ЧасовСРPrPreparing" & CStr((Cr - 1) * Me.CountI + i)))), Cr, i, 5, False, Nothing, False)
                    End If
                End If

            End If
            ' Adds the drop in HPlanAudN since entry. For example, 72 at entry and 54 now add 18.
            ' This runs only when the semester ZET was not null and the excess was non-zero.
            vRow("HoursAudNPereatt") = GetValueIsDBNull(vRow("HoursAudNPereatt")) + (ZetPereattItog - GetValueIsDBNull(vRow("HPlanAudN")))
            ' The row's block is looked up by IDBlock in ПланыЦиклы. CalculateWD runs for this
            ' semester only when that block's ТипОбъекта is 3.
            If RUP.PlanDS.ПланыЦиклы.FindByКод(vRow("IDBlock")).ТипОбъекта = 3 Then
                CalculateWD(vRow, Cr, i, True)
            End If
        End If

    End Sub



End Class
