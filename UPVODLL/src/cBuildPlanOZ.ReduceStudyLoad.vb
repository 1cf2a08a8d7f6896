' Relieves overloaded periods of the plan by moving credit units (ZET) of disciplines in DTableOZ
' to a neighbouring period until the weekly load is at most 54 hours or nothing more can be moved.
' ReduceStudyLoad first recalculates SRS and exam hours. It then walks every course and period,
' sums the period's hours and divides them by the period's weeks. Each move updates the row's ZET
' and ЧасовИтого columns and mirrors the change onto equal-study alternative rows through
' UpdateZETAltDisc. Moves made by the second and third passes also call ChangeImestrStudy, which
' shifts plan-cell hours in the OZ row and, by default, in the matching DTableO row.
Imports SOLBEFEN.DB

Partial Public Class cBuildPlanOZ

    ''' <summary>
    ''' Mirrors a ZET change of a discipline onto its alternatives: credit-bearing rows with the
    ''' same IDParent (null read as 0) whose VidObject is FAlt. Only alternatives flagged
    ''' IsEqualStudy change. Delta is added to period Im, or written as the new value when
    ''' isChangeValue is True. Period hours are then recomputed as ZET times HinZET, e.g. 2.5 ZET at
    ''' 36 hours per ZET gives 90.
    ''' </summary>
    Private Sub UpdateZETAltDisc(ByVal vDisc As DataRow, ByVal Im As Integer, ByVal delta As Single, Optional ByVal isChangeValue As Boolean = False)
        Dim drAlt() As DataRow = DTableOZ.Select("IsNull(IDParent,0)=" & _
                GetValueIsDBNull(vDisc("IDParent")) & " and IsWithoutZET=false and isPhizk=false and VidObject=" & VidObject.FAlt, "Index ASC")
        For Each drAltRow As DataRow In drAlt
            If drAltRow("IsEqualStudy") Then
                If isChangeValue Then
                    drAltRow("ZET" & Im) = delta
                Else
                    drAltRow("ZET" & Im) = GetValueIsDBNull(drAltRow("ZET" & Im)) + delta
                End If
                drAltRow("ЧасовИтого" & Im) = GetValueIsDBNull(drAltRow("ZET" & Im)) * GetValueIsDBNull(drAltRow("HinZET"))
            End If
        Next
    End Sub

    ''' <summary>
    ''' The column suffix for course c and period b is (c-1)*CountI+b, so with two periods per
    ''' course the second period of course 2 uses ZET4 and ЧасовИтого4.
    ''' </summary>
    Private Sub ReduceStudyLoad(ByVal vIDProfil As Integer, Optional ByVal IsWithoutB As Boolean = False)
        Dim StrIDProfil As String
        ' With IsWithoutB only rows of vIDProfil are taken; otherwise rows of the plan's own
        ' КодООП are included too, so they count towards the same load.
        If IsWithoutB Then
            StrIDProfil = "IsNull(IDProfil,0)=" & vIDProfil
        Else
            StrIDProfil = "(IsNull(IDProfil,0)=" & GetValueIsDBNull(RUPNew.MyPlanRow.Item("КодООП")) & " or IsNull(IDProfil,0)=" & vIDProfil & ")"
        End If

        ' rowsOZ holds the credit-bearing rows that may be moved, in Index order, which decides
        ' which row each pass tries first; alternative rows are left out and follow their parent
        ' via UpdateZETAltDisc. rowWithoutZET rows only add their ЧасовИтого to the load.
        Dim rowsOZ() As DataRow = DTableOZ.Select("IsWithoutZET=false and isPhizk=false and VidObject<>" & CInt(VidObject.FAlt) & " and " & StrIDProfil, "Index ASC")
        Dim rowWithoutZET() As DataRow = DTableOZ.Select("(IsWithoutZET=true or IsPhizk=true) and " & StrIDProfil)

        ' Declared Integer, so each addition to the running total is rounded to a whole number of
        ' hours.
        Dim factIZET As Integer = 0

        ' Declared outside the course loop, so once an overloaded last period has pushed units
        ' backwards, later periods keep moving to the previous period until an overloaded first
        ' period resets it.
        Dim noMove As Boolean = False
        Dim prevImestr As Integer
        Dim newImestr As Integer
        Dim IDRowStudy As Integer
        Dim ZET_Im As Single

        Dim IDBlock As Integer = 0
        ' IDBlock is the code of the first block marked Факультативы, or 0 when there is none; it
        ' separates the passes below.
        Dim blocksds() As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow = RUPNew.PlanDS.ПланыЦиклы.Select("Факультативы=true")
        If blocksds.Length > 0 Then
            IDBlock = blocksds(0).Код
        End If

        ' SRS and exam hours are recomputed before the load is measured, by a separate routine
        ' when ZaochF is set and CountS is positive.
        If RUPNew.ZaochF And RUPNew.CountS > 0 Then
            CalculateHoursSRSandExZ(vIDProfil, IsWithoutB)
        Else
            CalculateHoursSRSandEx(vIDProfil, IsWithoutB)
        End If


        For Course As Integer = 1 To CountC
            newImestr = 0
            prevImestr = 0

            For blok As Integer = 1 To CountI
                factIZET = 0
                For Each rowOZ As DataRow In rowsOZ
                    ' Load of a period: ZET times HinZET of each movable row, less the hours under
                    ' attribute GetVZ(108).AttrH when the row's first control-type column lists
                    ' this period's number, plus ЧасовИтого of non-alternative rows without ZET.
                    factIZET += GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok))) * GetValueIsDBNull(rowOZ("HinZET"))
                    If InStr(CStr(GetStrValueIsDBNull(rowOZ(TryCast(RUP.Plan.ControlsColl(1), CControlType).ExtShortName))), GetStrImestrNum((Course - 1) * RUP.CountI + blok)) > 0 Then
                        factIZET -= GetValueIsDBNull(rowOZ(RUPNew.Plan.GetVZ(108).AttrH & ((Course - 1) * CountI + blok)))
                    End If
                Next
                For Each rowOZWithoutZET As DataRow In rowWithoutZET
                    If rowOZWithoutZET("VidObject") <> VidObject.FAlt Then
                        factIZET += GetValueIsDBNull(rowOZWithoutZET("ЧасовИтого" & ((Course - 1) * CountI + blok)))
                    End If
                Next

                ' Weeks are nW_pureT_verPj plus nD_pureT_verPj/6. Above 54 hours per week, the
                ' excess in ZET is rounded up using Norms.HInZet, or 36 when that is not positive:
                ' with 18 weeks and 1050 hours, 1050/18 ≈ 58.3, and (1050-972)/36 ≈ 2.17 gives
                ' ZET_Im = 3.
                If factIZET / (RUPNew.GYP(Course)(blok).nW_pureT_verPj + RUPNew.GYP(Course)(blok).nD_pureT_verPj / 6) > 54 Then
                    ZET_Im = Math.Ceiling(((factIZET - (RUPNew.GYP(Course)(blok).nW_pureT_verPj + RUPNew.GYP(Course)(blok).nD_pureT_verPj / 6) * 54) / If(RUPNew.Norms.HInZet > 0, RUPNew.Norms.HInZet, 36)))

                    ' newImestr is the overloaded period; prevImestr is the neighbour that
                    ' receives units: the next period, unless this is the last period or noMove is
                    ' set, in which case the previous one.
                    newImestr = blok
                    If (blok = 1) And Not (blok = CountI) Then
                        prevImestr = blok + 1
                        noMove = False
                    ElseIf (blok < CountI) And (Not noMove) Then
                        prevImestr = blok + 1
                    ElseIf (blok < CountI) And (noMove) Then
                        prevImestr = blok - 1
                    ElseIf (blok = CountI) Then
                        prevImestr = blok - 1
                        noMove = True
                    End If

                    ' Each iteration moves units from at most one row, taken by the first pass
                    ' that finds one; the loop stops when the load is within 54 hours per week or
                    ' no pass found a row.
                    Do
                        IDRowStudy = 0

                        'Сначала пробуем найти что-то из ОЗ (приоретет от первого курса)
                        For Each rowOZ As DataRow In rowsOZ
                            ' First pass: outside the IDBlock block, moves only half a unit per
                            ' iteration from a row with more than 1 ZET here, CountImestrs above
                            ' 1, and some ZET already in the target period. It does not consult
                            ' ZET_Im and does not call ChangeImestrStudy.
                            If (Not (rowOZ("IDBlock") = IDBlock)) _
                            AndAlso ((GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok))) > 1 And CountImestrs(rowOZ) > 1) _
                               And (GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + prevImestr))) > 0)) _
                            Then
                                rowOZ("ZET" & ((Course - 1) * CountI + blok)) = GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok))) - 0.5
                                rowOZ("ЧасовИтого" & ((Course - 1) * CountI + blok)) = GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok))) * GetValueIsDBNull(rowOZ("HinZET"))
                                ' Equal alternatives of FDV rows that are neither multiselect nor
                                ' IsDVnotEquals follow by the same 0.5, subtracted here and added
                                ' in the target period below.
                                If rowOZ("VidObject") = VidObject.FDV AndAlso Not ModulPlan.IsMultiselect(rowOZ) AndAlso Not ModulPlan.IsDVnotEquals(rowOZ) Then
                                    UpdateZETAltDisc(rowOZ, ((Course - 1) * CountI + blok), -0.5)
                                End If

                                rowOZ("ZET" & ((Course - 1) * CountI + prevImestr)) = GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + prevImestr))) + 0.5

                                ZET_Im = ZET_Im - 0.5
                                rowOZ("ЧасовИтого" & ((Course - 1) * CountI + prevImestr)) = GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + prevImestr))) * GetValueIsDBNull(rowOZ("HinZET"))
                                If rowOZ("VidObject") = VidObject.FDV AndAlso Not ModulPlan.IsMultiselect(rowOZ) AndAlso Not ModulPlan.IsDVnotEquals(rowOZ) Then
                                    UpdateZETAltDisc(rowOZ, ((Course - 1) * CountI + prevImestr), 0.5)
                                End If

                                IDRowStudy = rowOZ("ID")

                                Exit For
                            End If
                        Next

                        'Если в ОЗ не нашли - ищем среди Бюджета
                        If IDRowStudy = 0 AndAlso ZET_Im > 0 Then
                            For Each rowOZ As DataRow In rowsOZ
                                ' Second pass: only rows of the IDBlock block (the double negation
                                ' means equality) that have ZET in this period and no control of
                                ' the first type scheduled in it.
                                If (Not (rowOZ("IDBlock") <> IDBlock)) AndAlso (GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok))) > 0 And _
                                    (InStr(CStr(GetStrValueIsDBNull(rowOZ(TryCast(RUP.Plan.ControlsColl(1), CControlType).ExtShortName))), GetStrImestrNum((Course - 1) * RUP.CountI + blok)) = 0)) Then
                                    IDRowStudy = rowOZ("ID")

                                    ' Recomputed with the same rules and the same blok and noMove,
                                    ' so the target period matches the one chosen above.
                                    If blok = 1 And Not blok = CountI Then
                                        prevImestr = blok + 1
                                        noMove = False
                                    ElseIf (blok < CountI) And (Not noMove) Then
                                        prevImestr = blok + 1
                                    ElseIf (blok < CountI) And (noMove) Then
                                        prevImestr = blok - 1
                                    ElseIf (blok = CountI) Then
                                        prevImestr = blok - 1
                                        noMove = True
                                    End If

                                    Dim pars As Single = 1
                                    Dim ZET_Min As Single
                                    ' Moves at most the remaining excess: if the row holds 3 ZET
                                    ' and ZET_Im is 2, ZET_Min is 2 and pars is 2/3, the share
                                    ' passed to ChangeImestrStudy; a row holding no more than
                                    ' ZET_Im moves entirely with pars 1.
                                    If GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok))) <= ZET_Im Then
                                        ZET_Min = CType(GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok))), Single)
                                    Else
                                        ZET_Min = ZET_Im
                                        pars = ZET_Min / GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok)))
                                    End If
                                    ZET_Im = ZET_Im - ZET_Min

                                    rowOZ("ZET" & ((Course - 1) * CountI + prevImestr)) = GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + prevImestr))) + ZET_Min
                                    If rowOZ("VidObject") = VidObject.FDV Then
                                        If Not ModulPlan.IsMultiselect(rowOZ) AndAlso Not ModulPlan.IsDVnotEquals(rowOZ) Then
                                            ' With isChangeValue, alternatives get ZET_Min written
                                            ' as their value in the target period, and below the
                                            ' row's remainder in the source period, rather than a
                                            ' delta.
                                            UpdateZETAltDisc(rowOZ, ((Course - 1) * CountI + prevImestr), ZET_Min, True)
                                        End If
                                    End If

                                    ' ZET_Min is at most the source value, so the remainder is
                                    ' zero or more; in the example above 3 - 2 leaves 1.
                                    rowOZ("ZET" & ((Course - 1) * CountI + blok)) = Math.Abs(GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok))) - ZET_Min)
                                    If rowOZ("VidObject") = VidObject.FDV Then
                                        If Not ModulPlan.IsMultiselect(rowOZ) AndAlso Not ModulPlan.IsDVnotEquals(rowOZ) Then
                                            UpdateZETAltDisc(rowOZ, ((Course - 1) * CountI + blok), GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok))), True)
                                        End If
                                    End If

                                    ' Shifts the row's plan-cell hours between the two periods of
                                    ' the same course, scaled by pars.
                                    ChangeImestrStudy(rowOZ, Course, Course, prevImestr, newImestr, pars)
                                    Exit For
                                End If
                            Next
                        End If


                        'Здесь события - если не нашли найдем идем по остальным дисциплинам
                        If IDRowStudy = 0 AndAlso ZET_Im > 0 Then
                            For Each rowOZ As DataRow In rowsOZ
                                ' Third pass: any row outside IDBlock whose Elective flag is not
                                ' True (a null Elective counts as not elective), with ZET here and
                                ' no control of the first type in this period; the move then
                                ' follows the second pass.
                                If Not (rowOZ("IDBlock") = IDBlock OrElse (Not rowOZ.IsNull("Elective") AndAlso CBool(rowOZ("Elective")))) AndAlso ((GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok))) > 0 And (InStr(CStr(GetStrValueIsDBNull(rowOZ(TryCast(RUP.Plan.ControlsColl(1), CControlType).ExtShortName))), GetStrImestrNum((Course - 1) * RUP.CountI + blok)) = 0))) Then
                                    IDRowStudy = rowOZ("ID")

                                    If blok = 1 And Not blok = CountI Then
                                        prevImestr = blok + 1
                                        noMove = False
                                    ElseIf (blok < CountI) And (Not noMove) Then
                                        prevImestr = blok + 1
                                    ElseIf (blok < CountI) And (noMove) Then
                                        prevImestr = blok - 1
                                    ElseIf (blok = CountI) Then
                                        prevImestr = blok - 1
                                        noMove = True
                                    End If

                                    Dim pars As Single = 1
                                    Dim ZET_Min As Single
                                    If GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok))) <= ZET_Im Then
                                        ZET_Min = CType(GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok))), Single)
                                    Else
                                        ZET_Min = ZET_Im
                                        pars = CType(ZET_Min / (GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok)))), Single)
                                    End If
                                    ZET_Im = ZET_Im - ZET_Min

                                    rowOZ("ZET" & ((Course - 1) * CountI + prevImestr)) = GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + prevImestr))) + ZET_Min
                                    If rowOZ("VidObject") = VidObject.FDV AndAlso Not ModulPlan.IsMultiselect(rowOZ) AndAlso Not ModulPlan.IsDVnotEquals(rowOZ) Then
                                        UpdateZETAltDisc(rowOZ, ((Course - 1) * CountI + prevImestr), ZET_Min, True)
                                    End If

                                    rowOZ("ZET" & ((Course - 1) * CountI + blok)) = Math.Abs(GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok))) - ZET_Min)
                                    If rowOZ("VidObject") = VidObject.FDV AndAlso Not ModulPlan.IsMultiselect(rowOZ) AndAlso Not ModulPlan.IsDVnotEquals(rowOZ) Then
                                        UpdateZETAltDisc(rowOZ, ((Course - 1) * CountI + blok), GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok))), True)
                                    End If

                                    ChangeImestrStudy(rowOZ, Course, Course, prevImestr, newImestr, pars)
                                    Exit For
                                End If
                            Next
                        End If


                        ' The load is recomputed exactly as before the loop, so the loop condition
                        ' sees the effect of this iteration's move.
                        factIZET = 0
                        'и пересчитываем ЗЕТ
                        For Each rowOZ As DataRow In rowsOZ
                            factIZET += GetValueIsDBNull(rowOZ("ZET" & ((Course - 1) * CountI + blok))) * GetValueIsDBNull(rowOZ("HinZET"))
                            If InStr(CStr(GetStrValueIsDBNull(rowOZ(TryCast(RUP.Plan.ControlsColl(1), CControlType).ExtShortName))), GetStrImestrNum((Course - 1) * RUP.CountI + blok)) > 0 Then
                                factIZET -= GetValueIsDBNull(rowOZ(RUPNew.Plan.GetVZ(108).AttrH & ((Course - 1) * CountI + blok)))
                            End If
                        Next
                        For Each rowOZWithoutZET As DataRow In rowWithoutZET
                            If rowOZWithoutZET("VidObject") <> VidObject.FAlt Then
                                factIZET += GetValueIsDBNull(rowOZWithoutZET("ЧасовИтого" & ((Course - 1) * CountI + blok)))
                            End If
                        Next
                    Loop While factIZET / (RUPNew.GYP(Course)(blok).nW_pureT_verPj + RUPNew.GYP(Course)(blok).nD_pureT_verPj / 6) > 54 And IDRowStudy <> 0
                End If
            Next
        Next
    End Sub


    ''' <summary>
    ''' Moves plan-cell hours of vDisc between (Course1, Im1) and (Course2, Im2) with factor Koef:
    ''' first for the OZ row with the caller's flagOch, then, unless FlagNotChangeIm is set, for the
    ''' DTableO row whose primary key equals the same ID, with flagOch passed as True.
    ''' </summary>
    Public Sub ChangeImestrStudy(ByVal vDisc As DataRow, ByVal Course1 As Integer, ByVal Course2 As Integer, ByVal Im1 As Integer, ByVal Im2 As Integer, ByVal Koef As Single, Optional ByVal FlagNotChangeIm As Boolean = False, Optional ByVal flagOch As Boolean = False)
        'Перенос часов в клетках плана вместе со списком проверки
        ModulPlan.ChangeImestrStudy(RUPNew, vDisc, Course1, Course2, Im1, Im2, Koef, flagOch, False, True)
        If Not FlagNotChangeIm Then
            Dim drO As DataRow = DTableO.Rows.Find(vDisc("ID"))
            ModulPlan.ChangeImestrStudy(RUPNew, drO, Course1, Course2, Im1, Im2, Koef, True, False, True)
        End If
    End Sub

End Class
