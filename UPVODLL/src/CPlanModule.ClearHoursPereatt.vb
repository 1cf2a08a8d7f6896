' Trims surplus hours from one plan row. The surplus is the difference between ЧасовИтогоПлан and
' ЧасовИтого, and it is taken greedily from the ЧасовИтого{n} slot cells in column order until it
' is spent. Every cell write is paired with an UpdateHours call that carries the row ID and the
' new value or 0. A slot that is only shrunk also has its S sub-totals trimmed the same way, and
' any negative ЧасовСР surplus is absorbed from the other activity kinds in ParentPlan.CollVZ.
' Each fully cleared slot has its marker removed from the control texts, and the matching P flags
' in vRowP are set.
Partial Public Class CPlanModule

    ''' <summary>
    ''' vRow is the row being trimmed and is changed in place. vRowP holds the control P flag
    ''' columns, named ExtShortName &amp; "P", which are set or copied to match vRow.
    ''' </summary>
    Private Sub ClearHoursPereatt(ByVal vRow As DataRow, ByVal vRowP As DataRow)
        'Очищаем излишек ЧасовИтого_C#I#. Исходим из того, что ЧасовИтого_C#=SUM(ЧасовИтого_C#I#)
        Dim mDelta = CDec(GetValueIsDBNull(vRow("ЧасовИтогоПлан")) - GetValueIsDBNull(vRow("ЧасовИтого")))
        ' Slots are grouped by ic. A group whose ЧасовИтого_C{ic} cell is null is skipped whole,
        ' and so is every slot inside it.
        For ic = 1 To CountC
            If Not IsDBNull(vRow("ЧасовИтого_C" & ic)) Then
                For i = 1 To CountI
                    ' The slot number is the flat index (ic-1)*CountI+i. For example, CountI 3, ic
                    ' 2 and i 1 give slot 4, so ЧасовИтого4 is read.
                    If Not IsDBNull(vRow("ЧасовИтого" & CStr((ic - 1) * CountI + i))) Then
                        ' A slot is cleared whole if its hours fit inside the remaining surplus,
                        ' and otherwise it is shrunk. With mDelta 10, slots of 4 and then 12 hours
                        ' give: slot 4 cleared with 6 left, then slot 12 cut to 6 with 0 left.
                        If vRow("ЧасовИтого" & CStr((ic - 1) * CountI + i)) <= mDelta Then
                            mDelta -= vRow("ЧасовИтого" & CStr((ic - 1) * CountI + i))
                            vRow("ЧасовИтого" & CStr((ic - 1) * CountI + i)) = DBNull.Value
                            ' UpdateHours gets 0 for all kinds at this slot. The False argument
                            ' marks slot-indexed columns, and the S-indexed calls below pass True.
                            UpdateHours(vRow("ID"), cVidZan.cVZType.ALL, 0, ic, i, 1, False, Nothing, False)

                            ' The VZ info is cleared for every S position of the slot and then for
                            ' position 0. The comment that follows refers to that position-0 call.
                            For Ks = 1 To CountS
                                ClearVZInfo(vRow, ic, i, Ks, False)
                            Next

                            'Обнуляем значения C,P и управляющие контролы
                            ClearVZInfo(vRow, ic, i, 0, False)
                            'Управляющие контролы
                            For Each r As CControlType In fRUP.Plan.ControlsColl
                                ' A control needs editing only when its text contains the marker
                                ' string that GetStrImestrNum returns for this slot.
                                If InStr(GetStrValueIsDBNull(vRow(r.ExtShortName)), GetStrImestrNum((ic - 1) * CountI + i)) > 0 Then
                                    Dim mText As String = GetStrValueIsDBNull(vRow(r.ExtShortName))
                                    Dim mNewText = ""
                                    ' The text is rebuilt one character at a time, and each
                                    ' character containing the marker is dropped. With a
                                    ' one-character marker, every occurrence of it is removed and
                                    ' the other characters keep their order.
                                    For mSymbol = 1 To mText.Length
                                        Dim mNewSymbol = Mid(mText, mSymbol, 1)
                                        If Not mNewSymbol.Contains(GetStrImestrNum((ic - 1) * CountI + i)) Then mNewText &= mNewSymbol
                                    Next
                                    vRow(r.ExtShortName) = mNewText
                                    ChangeControls(r, vRow)
                                    ' The control's P flag in vRowP is forced to True whenever it
                                    ' is not already True, after ChangeControls has seen the
                                    ' edited text.
                                    If Not GetValueIsDBNull(vRowP(r.ExtShortName & "P")) Then vRowP(r.ExtShortName & "P") = True
                                End If
                            Next
                        Else
                            ' The partial case uses up the whole surplus. A 12-hour slot with
                            ' mDelta 6 becomes 6, and mDelta drops to 0, so the loops end after
                            ' this slot.
                            vRow("ЧасовИтого" & CStr((ic - 1) * CountI + i)) -= mDelta
                            UpdateHours(vRow("ID"), cVidZan.cVZType.ALL, vRow("ЧасовИтого" & CStr((ic - 1) * CountI + i)), ic, i, 1, False, Nothing, False)
                            mDelta = 0
                            ' Trimming the S sub-totals only applies when S columns exist. Without
                            ' them, the ElseIf further down handles a negative ЧасовСР for the
                            ' slot instead.
                            If CountS > 0 Then
                                Dim sSomaIst As Decimal = 0
                                For Ks = 1 To CountS
                                    ' The S cell index is (ic-1)*CountS+Ks and does not depend on
                                    ' i, so every slot in group ic is compared against the same S
                                    ' cells. For example, CountS 2 and ic 2 read ЧасовИтого_S3 and
                                    ' ЧасовИтого_S4.
                                    sSomaIst += GetValueIsDBNull(vRow("ЧасовИтого_S" & CStr((ic - 1) * CountS + Ks)))
                                Next
                                ' The S cells are trimmed only when their sum exceeds the slot's
                                ' new total. S cells of 5 and 4 against a slot of 6 give sDelta 3.
                                If sSomaIst > GetValueIsDBNull(vRow("ЧасовИтого" & CStr((ic - 1) * CountI + i))) Then
                                    Dim sDelta As Decimal = sSomaIst - GetValueIsDBNull(vRow("ЧасовИтого" & CStr((ic - 1) * CountI + i)))
                                    For Ks = 1 To CountS
                                        ' The same greedy rule as the slot loop applies here. In
                                        ' the example, 5 is more than 3, so S3 becomes 2, sDelta
                                        ' becomes 0, and S4 is left untouched.
                                        If GetValueIsDBNull(vRow("ЧасовИтого_S" & CStr((ic - 1) * CountS + Ks))) <= sDelta Then
                                            sDelta -= GetValueIsDBNull(vRow("ЧасовИтого_S" & CStr((ic - 1) * CountS + Ks)))
                                            vRow("ЧасовИтого_S" & CStr((ic - 1) * CountS + Ks)) = DBNull.Value
                                            UpdateHours(vRow("ID"), cVidZan.cVZType.ALL, 0, ic, Ks, 1, True, Nothing, False)
                                            ClearVZInfo(vRow, ic, i, Ks, False)
                                            For Each r As CControlType In fRUP.Plan.ControlsColl
                                                ' After an S cell is cleared, every control's P flag
                                                ' is copied from vRow into vRowP so the two rows
                                                ' agree.
                                                vRowP(r.ExtShortName & "P") = vRow(r.ExtShortName & "P")
                                            Next
                                        Else
                                            ' UpdateHours is called with True and Ks, so it
                                            ' addresses the S cell rather than the slot.
                                            vRow("ЧасовИтого_S" & CStr((ic - 1) * CountS + Ks)) -= sDelta
                                            UpdateHours(vRow("ID"), cVidZan.cVZType.ALL, vRow("ЧасовИтого_S" & CStr((ic - 1) * CountS + Ks)), ic, Ks, 1, True, Nothing, False)
                                            sDelta = 0
                                            Dim mSumaSR As Decimal
                                            'Пытаемся очистить Приемные часы
                                            If GetValueIsDBNull(vRow("ЧасовСР_S" & CStr((ic - 1) * CountS + Ks))) < 0 Then
                                                mSumaSR = Math.Abs(GetValueIsDBNull(vRow("ЧасовСР_S" & CStr((ic - 1) * CountS + Ks))))
                                                For Each r As cVidZan In ParentPlan.CollVZ
                                                    ' The midH kind itself is never reduced, and kinds
                                                    ' with no hours in this S cell are passed over.
                                                    If r.ID = cVidZan.cVZType.midH Or GetValueIsDBNull(vRow(r.AttrH & "_S" & CStr((ic - 1) * CountS + Ks))) = 0 Then
                                                        Continue For
                                                    End If
                                                    ' A kind whose hours fit inside the shortfall is
                                                    ' cleared whole. Each extra column the kind has
                                                    ' (Inter, Dist, PrPreparing) is then cleared too,
                                                    ' with kind arguments 2, 4 and 5 in that order.
                                                    If GetValueIsDBNull(vRow(r.AttrH & "_S" & CStr((ic - 1) * CountS + Ks))) <= mSumaSR Then
                                                        mSumaSR -= GetValueIsDBNull(vRow(r.AttrH & "_S" & CStr((ic - 1) * CountS + Ks)))
                                                        vRow(r.AttrH & "_S" & CStr((ic - 1) * CountS + Ks)) = DBNull.Value
                                                        UpdateHours(vRow("ID"), r.ID, 0, ic, Ks, 1, True, Nothing, False)
                                                        If r.HasInter Then
                                                            vRow(r.AttrH & "Inter_S" & CStr((ic - 1) * CountS + Ks)) = DBNull.Value
                                                            UpdateHours(vRow("ID"), r.ID, 0, ic, Ks, 2, True, Nothing, False)
                                                        End If
                                                        If r.HasDistH Then
                                                            vRow(r.AttrH & "Dist_S" & CStr((ic - 1) * CountS + Ks)) = DBNull.Value
                                                            UpdateHours(vRow("ID"), r.ID, 0, ic, Ks, 4, True, Nothing, False)
                                                        End If
                                                        If r.HasPrPreparing Then
                                                            vRow(r.AttrH & "PrPreparing_S" & CStr((ic - 1) * CountS + Ks)) = DBNull.Value
                                                            UpdateHours(vRow("ID"), r.ID, 0, ic, Ks, 5, True, Nothing, False)
                                                        End If
                                                    Else
                                                        vRow(r.AttrH & "_S" & CStr((ic - 1) * CountS + Ks)) -= mSumaSR
                                                        UpdateHours(vRow("ID"), r.ID, GetValueIsDBNull(vRow(r.AttrH & "_S" & CStr((ic - 1) * CountS + Ks))), ic, Ks, 1, True, Nothing, False)
                                                        mSumaSR = 0
                                                        ' After a partial cut, each extra column that now
                                                        ' exceeds the kind's reduced main value is capped to
                                                        ' that value. For example, an Inter of 5 over a main
                                                        ' value of 3 becomes 3.
                                                        If r.HasInter AndAlso GetValueIsDBNull(vRow(r.AttrH & "Inter_S" & (ic - 1) * CountS + Ks)) > GetValueIsDBNull(vRow(r.AttrH & "_S" & (ic - 1) * CountS + Ks)) Then
                                                            vRow(r.AttrH & "Inter_S" & (ic - 1) * CountS + Ks) = vRow(r.AttrH & "_S" & (ic - 1) * CountS + Ks)
                                                            UpdateHours(vRow("ID"), r.ID, GetValueIsDBNull(vRow(r.AttrH & "Inter_S" & (ic - 1) * CountS + Ks)), ic, Ks, 2, True, Nothing, False)
                                                        End If
                                                        If r.HasDistH AndAlso GetValueIsDBNull(vRow(r.AttrH & "Dist_S" & (ic - 1) * CountS + Ks)) > GetValueIsDBNull(vRow(r.AttrH & "_S" & (ic - 1) * CountS + Ks)) Then
                                                            vRow(r.AttrH & "Dist_S" & (ic - 1) * CountS + Ks) = vRow(r.AttrH & "_S" & (ic - 1) * CountS + Ks)
                                                            UpdateHours(vRow("ID"), r.ID, GetValueIsDBNull(vRow(r.AttrH & "Dist_S" & (ic - 1) * CountS + Ks)), ic, Ks, 4, True, Nothing, False)
                                                        End If
                                                        If r.HasPrPreparing AndAlso GetValueIsDBNull(vRow(r.AttrH & "PrPreparing_S" & (ic - 1) * CountS + Ks)) > GetValueIsDBNull(vRow(r.AttrH & "_S" & (ic - 1) * CountS + Ks)) Then
                                                            vRow(r.AttrH & "PrPreparing_S" & (ic - 1) * CountS + Ks) = vRow(r.AttrH & "_S" & (ic - 1) * CountS + Ks)
                                                            UpdateHours(vRow("ID"), r.ID, GetValueIsDBNull(vRow(r.AttrH & "PrPreparing_S" & (ic - 1) * CountS + Ks)), ic, Ks, 5, True, Nothing, False)
                                                        End If
                                                    End If
                                                    ' The walk stops as soon as the shortfall is
                                                    ' absorbed. If it runs out of kinds first, the rest
                                                    ' is left as it is.
                                                    If mSumaSR = 0 Then Exit For
                                                Next
                                                ' If the plan has a midH kind, its СР Inter, Dist
                                                ' and PrPreparing cells are cleared. These are
                                                ' indexed by the slot, (ic-1)*CountI+i, and not by
                                                ' the S cell.
                                                If ParentPlan.GetVZ(cVidZan.cVZType.midH) IsNot Nothing Then
                                                    'Теперь пробуем очистить СР
                                                    If ParentPlan.GetVZ(cVidZan.cVZType.midH).HasInter Then
                                                        vRow("ЧасовСРInter" & CStr((ic - 1) * CountI + i)) = DBNull.Value
                                                        UpdateHours(vRow("ID"), cVidZan.cVZType.midH, 0, ic, i, 2, False, Nothing, False)
                                                    End If
                                                    If ParentPlan.GetVZ(cVidZan.cVZType.midH).HasDistH Then
                                                        vRow("ЧасовСРDist" & CStr((ic - 1) * CountI + i)) = DBNull.Value
                                                        UpdateHours(vRow("ID"), cVidZan.cVZType.midH, 0, ic, i, 4, False, Nothing, False)
                                                    End If
                                                    If ParentPlan.GetVZ(cVidZan.cVZType.midH).HasPrPreparing Then
                                                        vRow("ЧасовСРPrPreparing" & CStr((ic - 1) * CountI + i)) = DBNull.Value
                                                        UpdateHours(vRow("ID"), cVidZan.cVZType.midH, 0, ic, i, 5, False, Nothing, False)
                                                    End If
                                                End If
                                            End If
                                        End If
                                        ' Trimming of further S cells stops once sDelta is spent.
                                        If sDelta = 0 Then Exit For
                                    Next
                                    ' The slot's current value for every kind except midH is sent
                                    ' again through UpdateHours, whether or not it changed above.
                                    For Each r As cVidZan In ParentPlan.CollVZ
                                        If r.ID = cVidZan.cVZType.midH Then Continue For
                                        UpdateHours(vRow("ID"), r.ID, GetValueIsDBNull(vRow(r.AttrH & CStr((ic - 1) * CountI + i))), ic, i, 1, False, Nothing, False)
                                    Next
                                    ' midH is sent separately from the ЧасовСР{n} column, because
                                    ' its hours are not stored under an AttrH name.
                                    UpdateHours(vRow("ID"), cVidZan.cVZType.midH, GetValueIsDBNull(vRow("ЧасовСР" & CStr((ic - 1) * CountI + i))), ic, i, 1, False, Nothing, False)
                                    If ParentPlan.GetVZ(cVidZan.cVZType.midH) IsNot Nothing Then
                                        ' Each СР extra column is capped to the slot's ЧасовСР so
                                        ' that none of them exceeds it. For example, a Dist of 8
                                        ' over an СР of 6 becomes 6.
                                        If ParentPlan.GetVZ(cVidZan.cVZType.midH).HasInter AndAlso GetValueIsDBNull(vRow("ЧасовСРInter" & CStr((ic - 1) * CountI + i))) > GetValueIsDBNull(vRow("ЧасовСР" & CStr((ic - 1) * CountI + i))) Then
                                            vRow("ЧасовСРInter" & CStr((ic - 1) * CountI + i)) = vRow("ЧасовСР" & CStr((ic - 1) * CountI + i))
                                            UpdateHours(vRow("ID"), cVidZan.cVZType.midH, GetValueIsDBNull(vRow("ЧасовСРInter" & CStr((ic - 1) * CountI + i))), ic, i, 2, False, Nothing, False)
                                        End If
                                        If ParentPlan.GetVZ(cVidZan.cVZType.midH).HasDistH AndAlso GetValueIsDBNull(vRow("ЧасовСРDist" & CStr((ic - 1) * CountI + i))) > GetValueIsDBNull(vRow("ЧасовСР" & CStr((ic - 1) * CountI + i))) Then
                                            vRow("ЧасовСРDist" & CStr((ic - 1) * CountI + i)) = vRow("ЧасовСР" & CStr((ic - 1) * CountI + i))
                                            UpdateHours(vRow("ID"), cVidZan.cVZType.midH, GetValueIsDBNull(vRow("ЧасовСРDist" & CStr((ic - 1) * CountI + i))), ic, i, 4, False, Nothing, False)
                                        End If
                                        If ParentPlan.GetVZ(cVidZan.cVZType.midH).HasPrPreparing AndAlso GetValueIsDBNull(vRow("ЧасовСРPrPreparing" & CStr((ic - 1) * CountI + i))) > GetValueIsDBNull(vRow("ЧасовСР" & CStr((ic - 1) * CountI + i))) Then
                                            vRow("ЧасовСРPrPreparing" & CStr((ic - 1) * CountI + i)) = vRow("ЧасовСР" & CStr((ic - 1) * CountI + i))
                                            UpdateHours(vRow("ID"), cVidZan.cVZType.midH, GetValueIsDBNull(vRow("ЧасовСРPrPreparing" & CStr((ic - 1) * CountI + i))), ic, i, 5, False, Nothing, False)
                                        End If
                                    End If
                                End If
                            ElseIf GetValueIsDBNull(vRow("ЧасовСР" & CStr((ic - 1) * CountI + i))) < 0 Then
                                Dim mSumaSR As Decimal = Math.Abs(GetValueIsDBNull(vRow("ЧасовСР" & CStr((ic - 1) * CountI + i))))
                                For Each r As cVidZan In ParentPlan.CollVZ
                                    ' As in the S case, midH and empty kinds are skipped, so only
                                    ' kinds with hours in this slot can lose them.
                                    If r.ID = cVidZan.cVZType.midH Or GetValueIsDBNull(vRow(r.AttrH & CStr((ic - 1) * CountI + i))) = 0 Then
                                        Continue For
                                    End If
                                    If GetValueIsDBNull(vRow(r.AttrH & CStr((ic - 1) * CountI + i))) <= mSumaSR Then
                                        mSumaSR -= GetValueIsDBNull(vRow(r.AttrH & CStr((ic - 1) * CountI + i)))
                                        vRow(r.AttrH & CStr((ic - 1) * CountI + i)) = DBNull.Value
                                        UpdateHours(vRow("ID"), r.ID, 0, ic, i, 1, False, Nothing, False)
                                    Else
                                        vRow(r.AttrH & CStr((ic - 1) * CountI + i)) -= mSumaSR
                                        mSumaSR = 0
                                        UpdateHours(vRow("ID"), r.ID, GetValueIsDBNull(vRow(r.AttrH & CStr((ic - 1) * CountI + i))), ic, i, 1, False, Nothing, False)
                                    End If
                                    If mSumaSR = 0 Then Exit For
                                Next
                                ' Once the shortfall pass is done, the СР extra cells for the slot
                                ' are cleared outright rather than capped.
                                If ParentPlan.GetVZ(cVidZan.cVZType.midH) IsNot Nothing Then
                                    If ParentPlan.GetVZ(cVidZan.cVZType.midH).HasInter Then
                                        vRow("ЧасовСРInter" & CStr((ic - 1) * CountI + i)) = DBNull.Value
                                        UpdateHours(vRow("ID"), cVidZan.cVZType.midH, 0, ic, i, 2, False, Nothing, False)
                                    End If
                                    If ParentPlan.GetVZ(cVidZan.cVZType.midH).HasDistH Then
                                        vRow("ЧасовСРDist" & CStr((ic - 1) * CountI + i)) = DBNull.Value
                                        UpdateHours(vRow("ID"), cVidZan.cVZType.midH, 0, ic, i, 4, False, Nothing, False)
                                    End If
                                    If ParentPlan.GetVZ(cVidZan.cVZType.midH).HasPrPreparing Then
                                        vRow("ЧасовСРPrPreparing" & CStr((ic - 1) * CountI + i)) = DBNull.Value
                                        UpdateHours(vRow("ID"), cVidZan.cVZType.midH, 0, ic, i, 5, False, Nothing, False)
                                    End If
                                End If
                            End If
                        End If
                        ' The rest of group ic is skipped once the surplus reaches 0.
                        If mDelta = 0 Then Exit For
                    End If
                Next
                ' The remaining groups are skipped too, so slots after the last one touched keep
                ' their hours.
                If mDelta = 0 Then Exit For
            End If
        Next
    End Sub

End Class
