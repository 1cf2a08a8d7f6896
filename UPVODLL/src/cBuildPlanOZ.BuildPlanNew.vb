' Redistributes the ZET of a profile's disciplines over a new study length, one slot at a time,
' where a slot is one period of one course. The current ZET of the DiscRows rows is moved into the
' ArrDiscs queue and the rows are cleared. The rows of Me(vIDProfil) are set first, and only then
' are the per-course and per-slot capacities ArrZETC and ArrZETI derived, less ZETForPrAndIGA and
' ZET already held elsewhere. Each slot is filled in up to four passes: multi-period disciplines
' already under way, queues pulled from earlier slots, ZET pulled back from the next slot, and the
' largest single-period queue. Overflow is carried forward, and study data is moved through
' ChangeImestrStudy, TransferHours or inline code. Leftovers go into the last usable slot; if any
' still remain the user decides through IsGood, otherwise session hours, ReduceStudyLoad and the
' ZETExp totals of ДВ rows are reconciled.
Imports SOLBEFEN.[Global]

Partial Public Class cBuildPlanOZ
    ''' <summary>
    ''' A slot number is (course − 1)·CountI + period, so with CountI = 2, course 3 period 1 is slot
    ''' 5. ByRef IsGood is assigned only on the failure path near the end, so on success it keeps
    ''' whatever the caller passed in. IsWithoutB narrows the profile filter to vIDProfil alone and
    ''' makes the DiscRowsB rows count against slot capacity.
    ''' </summary>
    Private Sub BuildPlanNew(ByRef IsGood As Boolean, ByVal vIDProfil As Integer, Optional IsWithoutB As Boolean = False)
        Dim i, j, k, n As Integer
        Dim ZETinOneImestr As Single
        Dim PlanItogo As Single
        Dim ArrZETC() As Single
        Dim ArrZETI() As Single
        Dim ZET, ZetDV As Single
        Dim NewZET, NewZET_C As Single
        Dim iCountOZItogo As Integer
        Dim NewArrZETC() As DataRow
        Dim dArrZETI(,) As Single
        Dim ArrDiscs(,) As Single
        Dim r, l As Integer
        Dim k1, t1, j1 As Integer
        Dim Course, Imestr, i1, FirstImestr As Integer

        Dim NewZETinOneCourse As Single
        Dim NewZETinOneImestr As Single

        Dim PkDV As Integer = 0

        ' PkDV is the Код of the first ПланыЦиклы row flagged Факультативы. With no such row it
        ' stays 0, and the IDBlock<> test below then excludes only rows with IDBlock 0.
        Dim DVRows() As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow = CType(RUPNew.PlanDS.ПланыЦиклы.Select("Факультативы=true"), SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow())
        If DVRows.Length > 0 Then PkDV = DVRows(0).Код

        Dim Filtrst As String

        ' With IsWithoutB, only rows whose IDProfil (null read as 0) equals vIDProfil are taken.
        ' Otherwise rows whose IDProfil equals the plan row's КодООП are also taken.
        If IsWithoutB Then
            Filtrst = "IsNull(IDProfil,0)=" & vIDProfil
        Else
            Filtrst = "(IsNull(IDProfil,0)=" & GetValueIsDBNull(RUPNew.MyPlanRow("КодООП")) & " or IsNull(IDProfil,0)=" & vIDProfil & ")"
        End If

        Dim dr() As DataRow
        ' dr is selected from a copy of DTableOZ made before the loop below clears ZET and
        ' ЧасовИтого, so it keeps the earlier values. Later code reads CountImestrs(dr(i − 1)) for
        ' the i-th DiscRows row, so this selection and DiscRows must yield the same rows in the
        ' same order.
        dr = DTableOZ.Copy.Select("IDBlock<>" & PkDV & "and not Elective and IsPhizk=false and VidObject<>" & VidObject.ДВ & " and " & Filtrst & If(RUPNew.EduAsp, " and TypeObject=3 and IsDiff=true", ""), "Index ASC")
        ' ArrDiscs(i, slot) is the ZET still queued for discipline i. ArrZETI(slot) and
        ' ArrZETC(course) become the free capacities. All three arrays are used 1-based and index
        ' 0 stays 0, which matters where ArrDiscs(t1, k1 − 1) is read with k1 = 1.
        ReDim ArrDiscs(DiscRows(vIDProfil, IsWithoutB, RUPNew.EduAsp).Length, CountC * CountI), ArrZETC(CountC), ArrZETI(CountC * CountI)
        l = 0
        i = 0


        ' Each discipline's current ZET is moved into ArrDiscs and its row is blanked, so the
        ' passes below start from empty columns. l counts, over all rows and slots, the slots
        ' named in the row's control-code-1 column, and SCountEx and MaxCountEx are derived from
        ' this total.
        For Each dr1 As DataRow In DiscRows(vIDProfil, IsWithoutB, RUPNew.EduAsp)
            i = i + 1
            For j = 1 To CountC
                For k = 1 To CountI
                    ArrDiscs(i, (j - 1) * CountI + k) = GetValueIsDBNull(dr1("ZET" & (j - 1) * CountI + k))
                    dr1("ZET" & (j - 1) * CountI + k) = DBNull.Value
                    dr1("ЧасовИтого" & (j - 1) * CountI + k) = DBNull.Value

                    ' Дис rows that are neither multiselect nor DVnotEquals pass the zeroing on to
                    ' UpdateZETAltDisc with the True flag. Every later placement makes the same
                    ' test before calling it.
                    If dr1("VidObject") = VidObject.Дис AndAlso Not RUP.ModulPlan.IsMultiselect(dr1) AndAlso Not RUP.ModulPlan.IsDVnotEquals(dr1) Then
                        UpdateZETAltDisc(dr1, (j - 1) * CountI + k, 0, True)
                    End If

                    If InStr(GetStrValueIsDBNull(dr1(TryCast(RUP.Plan.ControlsColl(1), CControlType).ExtShortName)), GetStrImestrNum((j - 1) * CountI + k)) > 0 Then l = l + 1
                Next k
            Next j
        Next dr1

        Dim ItogZet As Single = 0

        ' k is the course count: the new length rounded up when its fraction exceeds 0.25,
        ' otherwise its whole part, because assigning to an Integer rounds and a fraction of 0.25
        ' or less rounds down. ItogZet is the period count, with one extra for such a fraction.
        ' NewSrokObuch = 3.5 with CountI = 2 gives k = 4 and ItogZet = 7; a length of 3.2 gives k
        ' = 3 and ItogZet = 6.
        k = If(NewSrokObuch - Int(NewSrokObuch) > 0.25, Int(NewSrokObuch) + 1, NewSrokObuch)
        ItogZet = If(NewSrokObuch - Int(NewSrokObuch) > 0.25, Int(NewSrokObuch) * CountI + 1, Int(NewSrokObuch) * CountI)

        ' FCourse and LCourse record the course span; FirstCourse = 2 and k = 4 give courses 2 to
        ' 5.
        FCourse = FirstCourse
        LCourse = FirstCourse + k - 1

        ' This sets the per-course ZET target. With months given, NewZETinOneImestr is ZET per
        ' month and a course gets twelve months' worth: SrokObuch 4 and ZETinYear 60 over 4 years
        ' 6 months give 240 / 54 ≈ 4.44, then × 12 = 53.3, and Int gives 53. Without months the
        ' total is split over k courses, so 240 / 5 = 48.
        If NewSrokMongth > 0 Then
            iCountOZItogo = NewSrokYear * 12 + NewSrokMongth
            NewZETinOneImestr = SrokObuch * ZETinYear / iCountOZItogo
            NewZETinOneCourse = Int(NewZETinOneImestr * 12)
        Else
            NewZETinOneImestr = SrokObuch * ZETinYear / k
            NewZETinOneCourse = Int(NewZETinOneImestr)
        End If

        ' NewZET_C starts as one period's share of a course, for example 48 / 2 = 24 with CountI =
        ' 2. It serves as the per-slot target and as the capacity of a partial last course, and is
        ' later reused as the running course total.
        NewZET_C = NewZETinOneCourse / CountI


        ' SCountEx is the average number of control-code-1 marks per period. MaxCountEx is the
        ' count per course, rounded up when its fraction exceeds 0.19: l = 30 with k = 4 gives 7.5
        ' → 8, and l = 28 gives 7. Both act as quotas in the distribution loop, where l is reset
        ' and reused as a per-course counter.
        SCountEx = l / ItogZet

        MaxCountEx = If(l / k - Int(l / k) > 0.19, Int(l / k) + 1, Int(l / k))

        NewZET = 0

        ' These rows must be set before the capacity step, which subtracts their ZET. When the new
        ' length exceeds SrokObuch by half a year or more, each row gets its whole load in
        ' FirstCourse and zero everywhere else. Otherwise only their IsAud columns are nulled.
        If Me(vIDProfil).Length > 0 Then
            'Устанавливаем количество зет в семестре равным 0
            If NewSrokObuch - SrokObuch >= 0.5 Then
                ItogZet = 0
                For Each drof As DataRow In Me(vIDProfil)
                    ' ItogZet is reused here as the running sum for the current row; its earlier
                    ' value has already fed SCountEx.
                    PlanItogo = GetValueIsDBNull(drof("HPlanItogo"))
                    ItogZet = 0

                    For j = 1 To CountI
                        ' The load is split evenly over FirstCourse's periods, and the last period
                        ' takes the remainder so the parts add up to the whole. ZETExp = 7 with
                        ' CountI = 2 gives 7 \ 2 = 3, then 7 − 3 = 4. IsWithoutZET rows split the
                        ' HPlanItogo hours the same way, using / instead of \.
                        If drof("IsWithoutZET") Then
                            If j <> CountI Then
                                drof("ЧасовИтого" & (FirstCourse - 1) * CountI + j) = CLng(PlanItogo) / CountI
                                ItogZet = ItogZet + GetValueIsDBNull(drof("ЧасовИтого" & (FirstCourse - 1) * CountI + j))
                            Else
                                drof("ЧасовИтого" & (FirstCourse - 1) * CountI + j) = PlanItogo - ItogZet
                            End If
                        Else

                            If j <> CountI Then
                                drof("ZET" & (FirstCourse - 1) * CountI + j) = GetValueIsDBNull(drof("ZETExp")) \ CountI
                                ItogZet = ItogZet + GetValueIsDBNull(drof("ZET" & (FirstCourse - 1) * CountI + j))
                            Else
                                drof("ZET" & (FirstCourse - 1) * CountI + j) = GetValueIsDBNull(drof("ZETExp")) - ItogZet
                            End If

                            drof("ЧасовИтого" & (FirstCourse - 1) * CountI + j) = GetValueIsDBNull(drof("ZET" & (FirstCourse - 1) * CountI + j)) * GetValueIsDBNull(drof("HinZET"))
                        End If

                        ' IsAud columns for FirstCourse are zeroed per slot when CountS is 0.
                        ' Otherwise the per-course _S columns are zeroed, indexed (course −
                        ' 1)·CountS + s.
                        If RUPNew.CountS = 0 Then
                            For Each AtrH As CVidZan In RUPNew.Plan.CollVZ
                                If AtrH.IsAud Then _
                                   drof(AtrH.AttrH & ((FirstCourse - 1) * CountI + j)) = 0
                            Next
                        Else
                            For s As Integer = 1 To RUPNew.CountS
                                For Each AtrH As CVidZan In RUPNew.Plan.CollVZ
                                    If AtrH.IsAud Then drof(AtrH.AttrH & "_S" & ((FirstCourse - 1) * RUPNew.CountS + s)) = 0
                                Next
                            Next
                        End If

                    Next j


                    ' For these rows, every course other than FirstCourse has its ZET, ЧасовИтого
                    ' and IsAud columns emptied.
                    For i = 1 To CountC
                        If i <> FirstCourse Then
                            For j = 1 To CountI

                                drof("ZET" & (i - 1) * CountI + j) = 0
                                drof("ЧасовИтого" & (i - 1) * CountI + j) = 0
                                If RUPNew.CountS = 0 Then
                                    For Each AtrH As CVidZan In RUPNew.Plan.CollVZ
                                        If AtrH.IsAud Then _
                                           drof(AtrH.AttrH & ((i - 1) * CountI + j)) = 0
                                    Next
                                Else
                                    For s As Integer = 1 To RUPNew.CountS
                                        For Each AtrH As CVidZan In RUPNew.Plan.CollVZ
                                            If AtrH.IsAud Then drof(AtrH.AttrH & "_S" & ((i - 1) * RUPNew.CountS + s)) = 0
                                        Next
                                    Next
                                End If

                            Next

                        End If
                    Next

                Next
            Else
                ' In the other case the rows keep their ZET, and only their IsAud columns become
                ' DBNull in every course.
                For Each drof As DataRow In Me(vIDProfil)
                    For i = 1 To CountC

                        If RUPNew.CountS = 0 Then
                            For j = 1 To CountI
                                For Each AtrH As CVidZan In RUPNew.Plan.CollVZ
                                    If AtrH.IsAud Then _
                                       drof(AtrH.AttrH & ((i - 1) * CountI + j)) = DBNull.Value
                                Next
                            Next

                        Else
                            For j = 1 To RUPNew.CountS
                                For Each AtrH As CVidZan In RUPNew.Plan.CollVZ
                                    If AtrH.IsAud Then _
                                      drof(AtrH.AttrH & "_S" & ((i - 1) * RUPNew.CountS + j)) = DBNull.Value
                                Next
                            Next

                        End If

                    Next
                Next

            End If

        End If

        For i = 1 To CountC
            ArrZETC(i) = 0
        Next
        For j = 1 To CountC * CountI
            ArrZETI(j) = 0
        Next

        ReDim dArrZETI(CountC, CountI)

        ' dArrZETI(course, period) totals ZET already placed by the DiscRowsB rows. It stays all
        ' zero unless IsWithoutB is set, and it is subtracted from capacity below.
        If IsWithoutB Then
            For Each dr2 As DataRow In DiscRowsB
                For i = 1 To CountC
                    For j = 1 To CountI
                        dArrZETI(i, j) = dArrZETI(i, j) + GetValueIsDBNull(dr2("ZET" & (i - 1) * CountI + j))
                    Next
                Next
            Next
        End If

        'Для попавших в промежуточную аттестацию учитываем экзамены 
        For i = FirstCourse To FirstCourse + k - 1
            ' Course capacity is NewZETinOneCourse. The exception is the last course when k
            ' differs from NewSrokObuch: it gets one period's share, NewZET_C, and only its first
            ' period receives slot capacity. ZETForPrAndIGA and dArrZETI are subtracted at both
            ' levels: a course target of 60 with NewZET_C 30 and reserves 3 and 6 gives ArrZETC =
            ' 51 and slot capacities 27 and 24.
            ArrZETC(i) = If((i = FirstCourse + k - 1) And Not (k = NewSrokObuch), NewZET_C, NewZETinOneCourse)
            For j = 1 To If((i = FirstCourse + k - 1) And Not (k = NewSrokObuch), 1, CountI)
                ArrZETC(i) = ArrZETC(i) - (ZETForPrAndIGA(i, j) + dArrZETI(i, j))
                ArrZETI((i - 1) * CountI + j) = NewZET_C - ZETForPrAndIGA(i, j) - dArrZETI(i, j)
            Next
        Next

        ' For EduAsp plans, ZET still present in the matching DTableOZ rows is also taken off both
        ' capacities. This filter differs from dr's: it has no Elective test, and it uses
        ' TypeObject<>ДВ instead of the TypeObject=3 and IsDiff conditions.
        If RUPNew.EduAsp Then
            For Each dr1 As DataRow In DTableOZ.Select("IDBlock<>" & PkDV & " and IsPhizk=false and VidObject<>" & VidObject.ДВ & " and " & Filtrst & " and TypeObject<>" & VidObject.ДВ, "Index ASC")
                For i = FirstCourse To FirstCourse + k - 1
                    For j = 1 To CountI
                        ArrZETC(i) = ArrZETC(i) - GetValueIsDBNull(dr1("ZET" & (i - 1) * CountI + j))
                        ArrZETI((i - 1) * CountI + j) = ArrZETI((i - 1) * CountI + j) - GetValueIsDBNull(dr1("ZET" & (i - 1) * CountI + j))
                    Next
                Next
            Next
        End If


        ' With several periods per course, a slot's capacity is capped by ZETFullItog when that
        ' value is positive and lower. The excess goes to a neighbouring period of the same
        ' course: the next one for period 1, the previous one otherwise. Capacity 27 with
        ' ZETFullItog 20 leaves 20 here and adds 7 next door. The Me(vIDProfil) rows are then
        ' subtracted, so their placement above must already be final.
        If RUPNew.CountI > 1 Then
            For i = FirstCourse To FirstCourse + k - 1
                For j = 1 To CountI
                    If RUP.ModulPlan.ZETFullItog(i, j, False, False) > 0 And RUP.ModulPlan.ZETFullItog(i, j, False, False) < ArrZETI((i - 1) * CountI + j) Then
                        If j = 1 Then
                            ArrZETI((i - 1) * CountI + j + 1) = ArrZETI((i - 1) * CountI + j + 1) + (ArrZETI((i - 1) * CountI + j) - RUP.ModulPlan.ZETFullItog(i, j, False, False))
                        Else
                            ArrZETI((i - 1) * CountI + j - 1) = ArrZETI((i - 1) * CountI + j - 1) + (ArrZETI((i - 1) * CountI + j) - RUP.ModulPlan.ZETFullItog(i, j, False, False))
                        End If
                        ArrZETI((i - 1) * CountI + j) = RUP.ModulPlan.ZETFullItog(i, j, False, False)
                    End If

                Next

                For Each drof As DataRow In Me(vIDProfil)

                    ArrZETC(i) = ArrZETC(i) - GetValueIsDBNull(drof("ZET_C" & i))
                    For j = 1 To CountI
                        ArrZETI((i - 1) * CountI + j) = ArrZETI((i - 1) * CountI + j) - GetValueIsDBNull(drof("ZET" & (i - 1) * CountI + j))
                    Next
                Next

            Next
        End If


        ' The distribution runs only when DiscRows returns rows. Otherwise IsGood keeps its passed
        ' value, and the session, ReduceStudyLoad and ZETExp steps are skipped as well.
        If DiscRows(vIDProfil, IsWithoutB, RUPNew.EduAsp).Length <> 0 Then
            'Переходим к распределению дисциплин на семестр 
            Dim IsExam As Boolean = False
            Dim ZETForExams As Single = 0
            ' NewArrZETC(i − 1), dr(i − 1) and ArrDiscs(i, ·) all refer to the same discipline.
            NewArrZETC = DiscRows(vIDProfil, IsWithoutB, RUPNew.EduAsp)

            ' Slots are filled in order, starting at the first slot of FirstCourse. With
            ' FirstCourse = 1, k = 4, CountI = 2 and NewSrokObuch = 4, the end is 3·2 + 1 = 7, the
            ' first slot of the last course. ZET still queued after this loop is put into the last
            ' slot further down.
            For j = (FirstCourse - 1) * CountI + 1 To (FirstCourse + k - 2) * CountI + If(NewSrokObuch - k <= 0.25, 1, 0)

                ' For each slot, NewZET is the ZET placed in slot j, n counts the control-code-1
                ' marks placed in it, and IsExam records whether the mark preference has been
                ' dropped.
                NewZET = 0
                n = 0
                IsExam = False

                ' At the first period of each course, or at every slot when CountI = 1, the course
                ' total NewZET_C and the course mark counter l start again from zero.
                If j Mod CountI = 1 Or CountI = 1 Then
                    NewZET_C = 0.0
                    l = 0
                End If

                'идем по всем активным дисциплинам
                For i = 1 To NewArrZETC.Length
                    ' ZETForExams here is the ZET already written to this row's earlier slots. In
                    ' this first pass only a multi-period discipline that has started and still
                    ' has ZET queued at j is served, so disciplines under way continue before new
                    ' ones begin. The last slot overall is excluded because the remainder is
                    ' carried to j + 1.
                    ZETForExams = 0
                    For s As Integer = 1 To j - 1
                        ZETForExams = ZETForExams + GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & s))
                    Next

                    If CountImestrs(dr(i - 1)) > 1 And ZETForExams > 0 And ArrDiscs(i, j) > 0 And j < CountC * CountI Then
                        ' The placement is the smaller of the queued amount and the slot's free
                        ' room, or the course's free room in a course's last period. Example: 5
                        ' queued with 3 free places 3, carries 2 to j + 1, and sets ZetDV to 0.4,
                        ' the share moved on.
                        ZET = If(ArrDiscs(i, j) <= (ArrZETI(j) - NewZET), ArrDiscs(i, j), ArrZETI(j) - NewZET)

                        If j Mod CountI = 0 Then
                            ZET = If(ArrDiscs(i, j) <= (ArrZETC((j - 1) \ CountI + 1) - NewZET_C), ArrDiscs(i, j), (ArrZETC((j - 1) \ CountI + 1) - NewZET_C))
                        End If

                        ' ЧасовИтого is recomputed as ZET × HinZET after each change to a ZET
                        ' column, here and in every later placement.
                        NewArrZETC(i - 1)("ZET" & j) = GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & j)) + ZET
                        NewArrZETC(i - 1)("ЧасовИтого" & j) = GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & j)) * GetValueIsDBNull(NewArrZETC(i - 1)("HinZET"))

                        If NewArrZETC(i - 1)("VidObject") = VidObject.Дис AndAlso Not RUP.ModulPlan.IsMultiselect(NewArrZETC(i - 1)) AndAlso Not RUP.ModulPlan.IsDVnotEquals(NewArrZETC(i - 1)) Then
                            UpdateZETAltDisc(NewArrZETC(i - 1), j, ZET, False)
                        End If

                        'ищем экзамены
                        If GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & j)) > 0 And CountSymbolInRow(NewArrZETC(i - 1), GetStrImestrNum(j), 1) > 0 Then
                            n = n + 1
                            l = l + 1
                        End If
                        NewZET = NewZET + ZET
                        NewZET_C = NewZET_C + ZET

                        ArrDiscs(i, j + 1) = ArrDiscs(i, j + 1) + (ArrDiscs(i, j) - ZET)
                        ZetDV = (ArrDiscs(i, j) - ZET) / ArrDiscs(i, j)
                        ' These values name two slots as (course, period): (Course, i1) is slot j
                        ' + 1 and (Imestr, FirstImestr) is slot j. With CountI = 2, j = 4 gives
                        ' (3, 1) and (2, 2), so the pair wraps into the next course.
                        Course = j \ CountI + 1
                        Imestr = (j - 1) \ CountI + 1
                        i1 = If(j Mod CountI = 0, 1, j - (j - 1) \ CountI * CountI + 1)
                        FirstImestr = j - (j - 1) \ CountI * CountI

                        ' ChangeImestrStudy is called only when part of the queue was carried on.
                        If ArrDiscs(i, j) > ZET Then
                            ChangeImestrStudy(NewArrZETC(i - 1), Course, Imestr, i1, FirstImestr, ZetDV, False, False)
                        End If

                        ArrDiscs(i, j) = 0
                        ZET = 0

                        ' And binds tighter than Or. The pass stops when a non-final period is
                        ' within 1 ZET of its capacity, or when the course total exactly equals
                        ' the course capacity.
                        If j Mod CountI > 0 And (NewZET = ArrZETI(j) Or NewZET >= ArrZETI(j) - 1) Or NewZET_C = ArrZETC((j - 1) \ CountI + 1) Then Exit For
                    End If

                Next

                'распределяем оставшуюся нагрузку
                If j Mod CountI > 0 And NewZET < ArrZETI(j) - 1 Or j Mod CountI = 0 And NewZET_C <> ArrZETC((j - 1) \ CountI + 1) Then
                    For k1 = 1 To j
                        i = 1
                        ' Once the slot's mark count reaches SCountEx or the course's count
                        ' reaches MaxCountEx, the mark preference is dropped for this whole k1
                        ' scan.
                        If n >= SCountEx Or l >= MaxCountEx Then IsExam = True
                        ' The test is at the bottom of the loop, so each later k1 still runs one
                        ' row check even when the slot is already full.
                        Do

                            ' Until IsExam is set, a row queued at j itself is taken only if it
                            ' has a control-code-1 mark at j. If() evaluates just one branch, so
                            ' CountSymbolInRow is not called otherwise.
                            If ArrDiscs(i, k1) > 0 And If(Not IsExam And k1 = j, CountSymbolInRow(NewArrZETC(i - 1), GetStrImestrNum(k1), 1) > 0, True) Then
                                NewZET = NewZET + ArrDiscs(i, k1)
                                NewZET_C = NewZET_C + ArrDiscs(i, k1)


                                ' The whole queue is placed if the slot stays within capacity + 1
                                ' and the course within its capacity. The sums were added
                                ' tentatively above and are taken back in the other branches.
                                If NewZET <= ArrZETI(j) + 1 And NewZET_C <= ArrZETC((j - 1) \ CountI + 1) Then
                                    NewArrZETC(i - 1)("ZET" & j) = GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & j)) + ArrDiscs(i, k1)
                                    NewArrZETC(i - 1)("ЧасовИтого" & j) = GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & j)) * GetValueIsDBNull(NewArrZETC(i - 1)("HinZET"))
                                    If NewArrZETC(i - 1)("VidObject") = VidObject.Дис AndAlso Not RUP.ModulPlan.IsMultiselect(NewArrZETC(i - 1)) AndAlso Not RUP.ModulPlan.IsDVnotEquals(NewArrZETC(i - 1)) Then
                                        UpdateZETAltDisc(NewArrZETC(i - 1), j, ArrDiscs(i, k1), False)
                                    End If

                                    If GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & j)) > 0 And CountSymbolInRow(NewArrZETC(i - 1), GetStrImestrNum(k1), 1) > 0 Then
                                        n = n + 1
                                        l = l + 1
                                    End If

                                    'ищем, есть ли у дисциплины нагрузка в следующих семестрах
                                    ZETForExams = 0
                                    ' From here on, ZETForExams means the ZET still queued for
                                    ' this row after slot k1.
                                    For s As Integer = k1 + 1 To CountC * CountI
                                        ZETForExams = ZETForExams + ArrDiscs(i, s)
                                    Next

                                    ' A single-period discipline pulled from k1 into j has its
                                    ' study data moved with fraction 1; (Course, i1) is slot j and
                                    ' (Imestr, FirstImestr) is slot k1.
                                    If k1 <> j And CountImestrs(dr(i - 1)) = 1 Then

                                        Course = (j - 1) \ CountI + 1
                                        Imestr = (k1 - 1) \ CountI + 1
                                        i1 = j - (j - 1) \ CountI * CountI
                                        FirstImestr = k1 - (k1 - 1) \ CountI * CountI

                                        ChangeImestrStudy(NewArrZETC(i - 1), Course, Imestr, i1, FirstImestr, 1, False, False)

                                    ElseIf k1 <> j And CountImestrs(dr(i - 1)) > 1 And ZETForExams > 0 Then

                                        ' A multi-period discipline with later ZET has its whole
                                        ' queue delayed by j − k1 slots. Copying runs from the
                                        ' last slot downward so each source is read before it is
                                        ' overwritten; values that would move past the last slot
                                        ' are overwritten. For j = 5 and k1 = 3, slot 8 takes slot
                                        ' 6, then 7 takes 5, and 6 takes 4.
                                        For t2 As Integer = CountC * CountI To j + 1 Step -1
                                            ArrDiscs(i, t2) = ArrDiscs(i, t2 + k1 - j)
                                        Next

                                        ' TransferHours receives j − 1 and the negative offset k1
                                        ' − j. Afterwards slots up to j are cleared in ArrDiscs,
                                        ' because their ZET is now placed or shifted.
                                        TransferHours(NewArrZETC(i - 1), j - 1, (k1 - j), False, False)

                                        For t2 As Integer = 1 To j - 1
                                            ArrDiscs(i, t2) = 0
                                        Next

                                        ArrDiscs(i, j) = 0

                                    End If

                                    ArrDiscs(i, k1) = 0
                                    ' Only this full-placement branch advances i itself.
                                    i = i + 1

                                    ' This is the same stop test as in the first pass. Exit Do
                                    ' ends only this k1 scan; the For k1 loop continues.
                                    If j Mod CountI > 0 And (NewZET = ArrZETI(j) Or NewZET >= ArrZETI(j) - 1) Or NewZET_C = ArrZETC((j - 1) \ CountI + 1) Then Exit Do

                                ElseIf CountImestrs(dr(i - 1)) > 1 And k1 < CountC * CountI Then

                                    ' Partial placement for a multi-period row not at the last
                                    ' slot. The tentative sums are undone, the free room is placed
                                    ' (slot room, or course room in a final period), and the rest
                                    ' is added to slot k1 + 1. While k1 < j the outer loop still
                                    ' visits k1 + 1, so that rest can be drawn into j again.
                                    NewZET = NewZET - ArrDiscs(i, k1)
                                    NewZET_C = NewZET_C - ArrDiscs(i, k1)
                                    ZET = ArrZETI(j) - NewZET
                                    If j Mod CountI = 0 Then
                                        ZET = ArrZETC((j - 1) \ CountI + 1) - NewZET_C
                                    End If


                                    NewArrZETC(i - 1)("ZET" & j) = GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & j)) + ZET
                                    NewArrZETC(i - 1)("ЧасовИтого" & j) = GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & j)) * GetValueIsDBNull(NewArrZETC(i - 1)("HinZET"))
                                    If NewArrZETC(i - 1)("VidObject") = VidObject.Дис AndAlso Not RUP.ModulPlan.IsMultiselect(NewArrZETC(i - 1)) AndAlso Not RUP.ModulPlan.IsDVnotEquals(NewArrZETC(i - 1)) Then
                                        UpdateZETAltDisc(NewArrZETC(i - 1), j, ZET, False)
                                    End If
                                    ArrDiscs(i, k1 + 1) = ArrDiscs(i, k1 + 1) + (ArrDiscs(i, k1) - ZET)
                                    NewZET = NewZET + ZET
                                    NewZET_C = NewZET_C + ZET

                                    If k1 <> j Then
                                        ' ZetDV is the share of the k1 queue left unplaced: 6
                                        ' queued with 4 placed gives 1/3. For k1 ≠ j, (Course, i1)
                                        ' is slot j and (Imestr, FirstImestr) is slot k1. For k1 =
                                        ' j, the first pair is slot j + 1, as in the first pass.
                                        ZetDV = (ArrDiscs(i, k1) - ZET) / ArrDiscs(i, k1)

                                        Course = (j - 1) \ CountI + 1
                                        Imestr = (k1 - 1) \ CountI + 1
                                        i1 = j - (j - 1) \ CountI * CountI
                                        FirstImestr = k1 - (k1 - 1) \ CountI * CountI
                                        ChangeImestrStudy(NewArrZETC(i - 1), Course, Imestr, i1, FirstImestr, ZetDV, False, False)
                                    Else
                                        ZetDV = (ArrDiscs(i, k1) - ZET) / ArrDiscs(i, k1)
                                        Course = (j \ CountI) + 1
                                        Imestr = (k1 - 1) \ CountI + 1
                                        i1 = If(j Mod CountI = 0, 1, j - (j - 1) \ CountI * CountI + 1)
                                        FirstImestr = k1 - (k1 - 1) \ CountI * CountI

                                        ChangeImestrStudy(NewArrZETC(i - 1), Course, Imestr, i1, FirstImestr, ZetDV, False, False)
                                    End If

                                    ZETForExams = 0
                                    For s As Integer = k1 + 1 To CountC * CountI
                                        ZETForExams = ZETForExams + ArrDiscs(i, s)
                                    Next


                                    ' The delay shift runs after the carry, so the rest added at
                                    ' k1 + 1 moves with it and ends up in slot j + 1.
                                    If k1 <> j And CountImestrs(dr(i - 1)) > 1 And ZETForExams > 0 Then

                                        For t2 As Integer = CountC * CountI To j + 1 Step -1
                                            ArrDiscs(i, t2) = ArrDiscs(i, t2 + k1 - j)
                                        Next

                                        TransferHours(NewArrZETC(i - 1), j - 1, (k1 - j), False, False)

                                        For t2 As Integer = 1 To j - 1
                                            ArrDiscs(i, t2) = 0
                                        Next
                                        ArrDiscs(i, j) = 0


                                    End If


                                    ' i is not advanced here. With ArrDiscs(i, k1) now 0, the next
                                    ' round takes the last Else branch, which moves on to the next
                                    ' row.
                                    ArrDiscs(i, k1) = 0
                                    ZET = 0

                                Else

                                    ' This branch handles a single-period row, or k1 at the last
                                    ' slot, that does not fit. The tentative sums are undone. For
                                    ' k1 < j, later rows t1 are searched for ZET queued at k1 that
                                    ' can fill the room: either a single-period row whose queue
                                    ' fits, or a multi-period row with nothing queued at k1 − 1.
                                    NewZET = NewZET - ArrDiscs(i, k1)
                                    NewZET_C = NewZET_C - ArrDiscs(i, k1)
                                    ZET = ArrZETI(j) - NewZET
                                    If j Mod CountI = 0 Then
                                        ZET = ArrZETC((j - 1) \ CountI + 1) - NewZET_C
                                    End If

                                    If k1 <> j Then
                                        For t1 = i + 1 To NewArrZETC.Length
                                            If ArrDiscs(t1, k1) > 0 And (ArrDiscs(t1, k1) <= ZET And CountImestrs(dr(t1 - 1)) = 1 Or CountImestrs(dr(t1 - 1)) > 1 And ArrDiscs(t1, k1 - 1) = 0) Then
                                                ' A matching multi-period row is delayed by j − k1
                                                ' slots, and this copy also fills slot j itself.
                                                ' Then as much of its new slot-j queue as fits is
                                                ' placed.
                                                If CountImestrs(dr(t1 - 1)) > 1 Then
                                                    For t2 As Integer = CountC * CountI To j Step -1
                                                        ArrDiscs(t1, t2) = ArrDiscs(t1, t2 + k1 - j)
                                                    Next
                                                    TransferHours(NewArrZETC(t1 - 1), j - 1, (k1 - j), False, False)
                                                    For t2 As Integer = 1 To j - 1
                                                        ArrDiscs(t1, t2) = 0
                                                    Next
                                                    NewArrZETC(t1 - 1)("ZET" & j) = GetValueIsDBNull(NewArrZETC(t1 - 1)("ZET" & j)) + If(ArrDiscs(t1, j) < ZET, ArrDiscs(t1, j), ZET)
                                                    NewArrZETC(t1 - 1)("ЧасовИтого" & j) = GetValueIsDBNull(NewArrZETC(t1 - 1)("ZET" & j)) * GetValueIsDBNull(NewArrZETC(t1 - 1)("HinZET"))
                                                    If NewArrZETC(t1 - 1)("VidObject") = VidObject.Дис AndAlso Not RUP.ModulPlan.IsMultiselect(NewArrZETC(t1 - 1)) AndAlso Not RUP.ModulPlan.IsDVnotEquals(NewArrZETC(t1 - 1)) Then
                                                        UpdateZETAltDisc(NewArrZETC(t1 - 1), j, If(ArrDiscs(t1, j) < ZET, ArrDiscs(t1, j), ZET), False)
                                                    End If

                                                    NewZET = NewZET + If(ArrDiscs(t1, j) < ZET, ArrDiscs(t1, j), ZET)
                                                    NewZET_C = NewZET_C + If(ArrDiscs(t1, j) < ZET, ArrDiscs(t1, j), ZET)

                                                    ZET = ZET - If(ArrDiscs(t1, k1) < ZET, ArrDiscs(t1, k1), ZET)
                                                End If

                                                If GetValueIsDBNull(NewArrZETC(t1 - 1)("ZET" & j)) > 0 And CountSymbolInRow(NewArrZETC(t1 - 1), GetStrImestrNum(j), 1) > 0 Then
                                                    n = n + 1
                                                    l = l + 1
                                                End If

                                                ZETForExams = 0
                                                For t2 As Integer = k1 + 1 To CountC * CountI
                                                    ZETForExams = ZETForExams + ArrDiscs(t1, t2)
                                                Next

                                                ' A single-period row's queue at k1 is placed up to
                                                ' the room and moved with fraction 1 from slot k1 to
                                                ' slot j. Any excess is carried to k1 + 1, and ZET
                                                ' shrinks by the amount placed.
                                                If CountImestrs(dr(t1 - 1)) = 1 Then
                                                    NewArrZETC(t1 - 1)("ZET" & j) = GetValueIsDBNull(NewArrZETC(t1 - 1)("ZET" & j)) + If(ArrDiscs(t1, k1) < ZET, ArrDiscs(t1, k1), ZET)
                                                    NewArrZETC(t1 - 1)("ЧасовИтого" & j) = GetValueIsDBNull(NewArrZETC(t1 - 1)("ZET" & j)) * GetValueIsDBNull(NewArrZETC(t1 - 1)("HinZET"))
                                                    If NewArrZETC(t1 - 1)("VidObject") = VidObject.Дис AndAlso Not RUP.ModulPlan.IsMultiselect(NewArrZETC(t1 - 1)) AndAlso Not RUP.ModulPlan.IsDVnotEquals(NewArrZETC(t1 - 1)) Then
                                                        UpdateZETAltDisc(NewArrZETC(t1 - 1), j, If(ArrDiscs(t1, k1) < ZET, ArrDiscs(t1, k1), ZET), False)
                                                    End If

                                                    NewZET = NewZET + If(ArrDiscs(t1, k1) < ZET, ArrDiscs(t1, k1), ZET)
                                                    NewZET_C = NewZET_C + If(ArrDiscs(t1, k1) < ZET, ArrDiscs(t1, k1), ZET)

                                                    Course = (j - 1) \ CountI + 1
                                                    Imestr = (k1 - 1) \ CountI + 1
                                                    i1 = j - (j - 1) \ CountI * CountI
                                                    FirstImestr = k1 - (k1 - 1) \ CountI * CountI
                                                    ChangeImestrStudy(NewArrZETC(t1 - 1), Course, Imestr, i1, FirstImestr, 1, False, False)

                                                    If ArrDiscs(t1, k1) > ZET Then ArrDiscs(t1, k1 + 1) = ArrDiscs(t1, k1 + 1) + (ArrDiscs(t1, k1) - ZET)
                                                    ZET = ZET - If(ArrDiscs(t1, k1) < ZET, ArrDiscs(t1, k1), ZET)
                                                    ArrDiscs(t1, k1) = 0
                                                ElseIf CountImestrs(dr(t1 - 1)) > 1 And ZETForExams > 0 Then
                                                    ' For a delayed multi-period row, the part of slot j
                                                    ' beyond the room moves on to j + 1. j1 is capped at
                                                    ' the last slot only for the pair handed to
                                                    ' ChangeImestrStudy, which is skipped when nothing
                                                    ' is carried.
                                                    j1 = j + 1
                                                    If j1 > CountC * CountI Then j1 = CountC * CountI

                                                    Course = (j1 - 1) \ CountI + 1
                                                    Imestr = (j - 1) \ CountI + 1
                                                    i1 = j1 - (j1 - 1) \ CountI * CountI
                                                    FirstImestr = j - (j - 1) \ CountI * CountI


                                                    ZetDV = If(ArrDiscs(t1, j) > ZET, (ArrDiscs(t1, j) - ZET) / ArrDiscs(t1, j), 0)
                                                    If ZetDV > 0 Then
                                                        ChangeImestrStudy(NewArrZETC(t1 - 1), Course, Imestr, i1, FirstImestr, ZetDV, False, False)
                                                    End If
                                                    If ArrDiscs(t1, j) > ZET Then
                                                        ArrDiscs(t1, j + 1) = ArrDiscs(t1, j + 1) + (ArrDiscs(t1, j) - ZET)
                                                    End If
                                                    ZET = ZET - If(ArrDiscs(t1, j) < ZET, ArrDiscs(t1, j), ZET)

                                                    ArrDiscs(t1, j) = 0
                                                End If

                                                ' ZET = 0 means the room is filled, and Exit Do ends
                                                ' the scan for this k1.
                                                If ZET = 0 Then Exit Do

                                            End If
                                        Next

                                        ' When the For ends without Exit Do, t1 is one past the
                                        ' last row, so setting i to it also ends the Do loop.
                                        i = t1
                                    Else
                                        i = i + 1
                                    End If

                                End If

                            Else

                                ' Row i has nothing usable at k1. If the mark preference is still
                                ' on and the quota is reached or the rows run out, the scan
                                ' restarts at row 1 with IsExam set, so rows without a mark at j
                                ' are then accepted.
                                i = i + 1
                                If Not IsExam And (n >= SCountEx Or l = MaxCountEx Or i > NewArrZETC.Length) Then
                                    i = 1
                                    IsExam = True
                                End If

                            End If

                        Loop While i <= NewArrZETC.Length And (j Mod CountI > 0 And NewZET < ArrZETI(j) - 1 Or j Mod CountI = 0 And NewZET_C <> ArrZETC((j - 1) \ CountI + 1))

                    Next
                End If

                ' In the third pass a slot that is still short pulls ZET back from slot j + 1 of
                ' multi-period rows. Only rows that already have ZET in j and more than 1 queued
                ' at j + 1 qualify, and at least 1 is left behind: a room of 4 with 3 queued next
                ' takes 2. Because And binds before Or, the last-slot test applies only to a final
                ' period.
                If j Mod CountI > 0 And NewZET < ArrZETI(j) - 1 Or j Mod CountI = 0 And NewZET_C <> ArrZETC((j - 1) \ CountI + 1) And j < CountC * CountI Then

                    ZET = ArrZETI(j) - NewZET
                    If j Mod CountI = 0 Then
                        ZET = ArrZETC((j - 1) \ CountI + 1) - NewZET_C
                    End If

                    For i = 1 To NewArrZETC.Length
                        If GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & j)) > 0 And CountImestrs(dr(i - 1)) > 1 And ArrDiscs(i, j + 1) > 1 Then
                            ZETinOneImestr = If(ArrDiscs(i, j + 1) > ZET, ZET, ArrDiscs(i, j + 1) - 1)
                            NewArrZETC(i - 1)("ZET" & j) = GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & j)) + ZETinOneImestr
                            NewArrZETC(i - 1)("ЧасовИтого" & j) = GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & j)) * GetValueIsDBNull(NewArrZETC(i - 1)("HinZET"))
                            If NewArrZETC(i - 1)("VidObject") = VidObject.Дис AndAlso Not RUP.ModulPlan.IsMultiselect(NewArrZETC(i - 1)) AndAlso Not RUP.ModulPlan.IsDVnotEquals(NewArrZETC(i - 1)) Then
                                UpdateZETAltDisc(NewArrZETC(i - 1), j, ZETinOneImestr, False)
                            End If

                            ' ZetDV is the share of the j + 1 queue pulled back. Here (Course, i1)
                            ' is slot j and (Imestr, FirstImestr) is slot j + 1.
                            ZetDV = (ZETinOneImestr) / (ArrDiscs(i, j + 1))

                            Course = (j - 1) \ CountI + 1
                            Imestr = j \ CountI + 1
                            i1 = j - (j - 1) \ CountI * CountI
                            FirstImestr = If(j Mod CountI = 0, 1, j - (j - 1) \ CountI * CountI + 1)

                            ChangeImestrStudy(NewArrZETC(i - 1), Course, Imestr, i1, FirstImestr, ZetDV, False, False)
                            ArrDiscs(i, j + 1) = ArrDiscs(i, j + 1) - ZETinOneImestr
                            NewZET = NewZET + ZETinOneImestr
                            NewZET_C = NewZET_C + ZETinOneImestr

                            ZET = ZET - ZETinOneImestr
                            If ZET = 0 Then Exit For

                        End If

                    Next

                End If

                If j Mod CountI > 0 And NewZET < ArrZETI(j) - 1 Or j Mod CountI = 0 And NewZET_C <> ArrZETC((j - 1) \ CountI + 1) Then

                    'Нужно найти, у кого есть ещё ЗЕТ, чтобы их перетащить сюда
                    ZET = ArrZETI(j) - NewZET
                    If j Mod CountI = 0 Then
                        ZET = ArrZETC((j - 1) \ CountI + 1) - NewZET_C
                    End If

                    ' Last resort: scanning slots upward from j, the first slot holding any
                    ' single-period queue is found, and the largest queue in it is chosen. On a
                    ' tie the earlier row is kept, because the test is a strict >.
                    Dim Hour As Single = 0
                    Dim iFound As Integer = 0
                    k1 = j
                    Do
                        For i = 1 To NewArrZETC.Length
                            If CountImestrs(dr(i - 1)) = 1 And ArrDiscs(i, k1) > Hour Then
                                Hour = ArrDiscs(i, k1)
                                iFound = i
                                r = k1
                            End If
                        Next
                        If iFound = 0 Then k1 = k1 + 1
                    Loop While iFound = 0 And k1 <= CountC * CountI

                    If iFound > 0 Then
                        With NewArrZETC(iFound - 1)
                            ' The chosen row's slot-j ZET is set to the room, replacing the value
                            ' rather than adding to it.
                            .Item("ZET" & j) = ZET

                            .Item("ЧасовИтого" & j) = GetValueIsDBNull(.Item("ZET" & j)) * GetValueIsDBNull(.Item("HinZET"))
                            If .Item("VidObject") = VidObject.Дис AndAlso Not RUP.ModulPlan.IsMultiselect(NewArrZETC(iFound - 1)) AndAlso Not RUP.ModulPlan.IsDVnotEquals(NewArrZETC(iFound - 1)) Then
                                UpdateZETAltDisc(NewArrZETC(iFound - 1), j, ZET, True)
                            End If
                            NewZET = NewZET + ZET
                            NewZET_C = NewZET_C + ZET
                            ' ZetDV is the placed share of the source queue: a queue of 8 with
                            ' room 2 gives 0.25. When the source is j itself, the remainder moves
                            ' on to j + 1.
                            ZetDV = (ZET) / (ArrDiscs(iFound, r))
                            If r = j Then
                                ArrDiscs(iFound, r + 1) = ArrDiscs(iFound, r) - ZET
                                ArrDiscs(iFound, r) = 0
                            Else
                                ArrDiscs(iFound, r) = ArrDiscs(iFound, r) - ZET
                            End If
                            ZET = 0
                            ' (Course, i1) combines r's course with j's period, and (Imestr,
                            ' FirstImestr) is the slot after r. The loops below move the share 1 −
                            ' ZetDV of hours from the first to the second, and zero the source
                            ' when ЧасовИтого at r is 0.
                            Course = (r - 1) \ CountI + 1
                            Imestr = r \ CountI + 1
                            i1 = j - (j - 1) \ CountI * CountI
                            FirstImestr = If((r Mod CountI = 0), 1, r - (r - 1) \ CountI * CountI + 1)

                            For r1 As Integer = 1 To RUPNew.CountS
                                .Item("ЧасовИтого_S" & (Imestr - 1) * RUPNew.CountS + r1) = GetValueIsDBNull(.Item("ЧасовИтого_S" & (Imestr - 1) * RUPNew.CountS + r1)) + GetValueIsDBNull(.Item("ЧасовИтого_S" & (Course - 1) * RUPNew.CountS + r1)) * (1 - ZetDV)
                                .Item("ЧасовИтого_S" & (Course - 1) * RUPNew.CountS + r1) = GetValueIsDBNull(.Item("ЧасовИтого_S" & (Course - 1) * RUPNew.CountS + r1)) - GetValueIsDBNull(.Item("ЧасовИтого_S" & (Course - 1) * RUPNew.CountS + r1)) * (1 - ZetDV)
                                If GetValueIsDBNull(.Item("ЧасовИтого" & r)) = 0 Then .Item("ЧасовИтого_S" & ((Course - 1) * RUPNew.CountS + r1)) = 0
                            Next
                            For Each AtrH As CVidZan In RUPNew.Plan.CollVZ
                                ' The columns moved are those with both IsAud and InAudN, plus the
                                ' one with ID 1000; And binds first.
                                If AtrH.IsAud And AtrH.InAudN Or AtrH.ID = 1000 Then
                                    If RUPNew.CountS = 0 Then
                                        .Item(AtrH.AttrH & ((Imestr - 1) * CountI + FirstImestr)) = GetValueIsDBNull(.Item(AtrH.AttrH & ((Imestr - 1) * CountI + FirstImestr))) + GetValueIsDBNull(.Item(AtrH.AttrH & ((Course - 1) * CountI + i1))) * (1 - ZetDV)
                                        .Item(AtrH.AttrH & ((Course - 1) * CountI + i1)) = GetValueIsDBNull(.Item(AtrH.AttrH & ((Course - 1) * CountI + i1))) - GetValueIsDBNull(.Item(AtrH.AttrH & ((Course - 1) * CountI + i1))) * (1 - ZetDV)
                                        If GetValueIsDBNull(.Item("ЧасовИтого" & r)) = 0 Then .Item(AtrH.AttrH & ((Course - 1) * CountI + i1)) = 0
                                    Else

                                        For r1 As Integer = 1 To RUPNew.CountS
                                            .Item(AtrH.AttrH & "_S" & ((Imestr - 1) * RUPNew.CountS + r1)) = GetValueIsDBNull(.Item(AtrH.AttrH & "_S" & ((Imestr - 1) * RUPNew.CountS + r1))) + GetValueIsDBNull(.Item(AtrH.AttrH & "_S" & ((Course - 1) * RUPNew.CountS + r1))) * (1 - ZetDV)
                                            .Item(AtrH.AttrH & "_S" & ((Course - 1) * RUPNew.CountS + r1)) = GetValueIsDBNull(.Item(AtrH.AttrH & "_S" & ((Course - 1) * RUPNew.CountS + r1))) - GetValueIsDBNull(.Item(AtrH.AttrH & "_S" & ((Course - 1) * RUPNew.CountS + r1))) * (1 - ZetDV)
                                            If GetValueIsDBNull(.Item("ЧасовИтого" & r)) = 0 Then _
                                                    .Item(AtrH.AttrH & "_S" & ((Course - 1) * RUPNew.CountS + r1)) = 0
                                        Next


                                    End If

                                End If

                            Next

                            ' When the source slot has no code-1 or code-3 mark, the row's code-2
                            ' column gains the target slot's marker and loses every occurrence of
                            ' the source's marker.
                            If CountSymbolInRow(NewArrZETC(iFound - 1), GetStrImestrNum((Course - 1) * CountI + i1), 1) = 0 And
                               CountSymbolInRow(NewArrZETC(iFound - 1), GetStrImestrNum((Course - 1) * CountI + i1), 3) = 0 Then

                                .Item(RUP.Plan.ControlsColl(2).ExtShortName) = .Item(RUP.Plan.ControlsColl(2).ExtShortName) & GetStrImestrNum((Imestr - 1) * CountI + FirstImestr)
                                .Item(RUP.Plan.ControlsColl(2).ExtShortName) = Replace(GetStrValueIsDBNull(.Item(RUP.Plan.ControlsColl(2).ExtShortName)), GetStrImestrNum((Course - 1) * CountI + i1), "")


                            End If

                            ' Each other control code marked at the source is moved. The target
                            ' gets as many markers as the source had, unless it already has one,
                            ' and then every source marker is removed with Replace.
                            For Each AtrV As CControlType In RUPNew.Plan.ControlsColl
                                If AtrV.Code <> 2 AndAlso CountSymbolInRow(NewArrZETC(iFound - 1), GetStrImestrNum((Course - 1) * CountI + i1), AtrV.Code) > 0 Then

                                    If CountSymbolInRow(NewArrZETC(iFound - 1), GetStrImestrNum((Imestr - 1) * CountI + FirstImestr), AtrV.Code) = 0 Then
                                        For k1 = 1 To CountSymbolInRow(NewArrZETC(iFound - 1), GetStrImestrNum((Course - 1) * CountI + i1), AtrV.Code)
                                            .Item(AtrV.ExtShortName) = .Item(AtrV.ExtShortName) & GetStrImestrNum((Imestr - 1) * CountI + FirstImestr)
                                        Next
                                    End If

                                    .Item(AtrV.ExtShortName) = Replace(GetStrValueIsDBNull(.Item(AtrV.ExtShortName)), GetStrImestrNum((Course - 1) * CountI + i1), "")

                                End If
                            Next

                            ' The source course's Control_S text is appended to the target course,
                            ' and the source is set to DBNull.
                            For r1 As Integer = 1 To RUPNew.CountS

                                .Item("Control_S" & ((Imestr - 1) * RUPNew.CountS + r1)) = GetStrValueIsDBNull(.Item("Control_S" & ((Imestr - 1) * RUPNew.CountS + r1))) & GetStrValueIsDBNull(.Item("Control_S" & ((Course - 1) * RUPNew.CountS + r1)))
                                .Item("Control_S" & ((Course - 1) * RUPNew.CountS + r1)) = DBNull.Value

                            Next


                            ' ДВ rows sharing this row's IDParent get the same session-hour,
                            ' column and control-marker moves, but without the ID 1000 column.
                            ' Their zeroing test reads the chosen row's ЧасовИтого at r, not their
                            ' own.
                            For Each dr3 As DataRow In DTableOZ.Select("IDParent=" & GetValueIsDBNull(.Item("IDParent")) & " and isPhizk=false and VidObject=" & VidObject.ДВ, "Index ASC")
                                For r1 As Integer = 1 To RUPNew.CountS
                                    dr3("ЧасовИтого_S" & ((Imestr - 1) * RUPNew.CountS + r1)) = GetValueIsDBNull(dr3("ЧасовИтого_S" & ((Imestr - 1) * RUPNew.CountS + r1))) + GetValueIsDBNull(dr3("ЧасовИтого_S" & ((Course - 1) * RUPNew.CountS + r1))) * (1 - ZetDV)
                                    dr3("ЧасовИтого_S" & ((Course - 1) * RUPNew.CountS + r1)) = GetValueIsDBNull(dr3("ЧасовИтого_S" & ((Course - 1) * RUPNew.CountS + r1))) - GetValueIsDBNull(dr3("ЧасовИтого_S" & ((Course - 1) * RUPNew.CountS + r1))) * (1 - ZetDV)
                                    If GetValueIsDBNull(.Item("ЧасовИтого" & r)) = 0 Then _
                                        dr3("ЧасовИтого_S" & ((Course - 1) * RUPNew.CountS + r1)) = 0


                                Next

                                For Each AtrH As CVidZan In RUPNew.Plan.CollVZ
                                    If AtrH.IsAud And AtrH.InAudN Then
                                        If RUPNew.CountS = 0 Then

                                            dr3(AtrH.AttrH & ((Imestr - 1) * CountI + FirstImestr)) = _
                                              GetValueIsDBNull(dr3(AtrH.AttrH & ((Imestr - 1) * CountI + FirstImestr))) + _
                                              GetValueIsDBNull(dr3(AtrH.AttrH & ((Course - 1) * CountI + i1))) * (1 - ZetDV)
                                            dr3(AtrH.AttrH & ((Course - 1) * CountI + i1)) = _
                                              GetValueIsDBNull(dr3(AtrH.AttrH & ((Course - 1) * CountI + i1))) - _
                                              GetValueIsDBNull(dr3(AtrH.AttrH & ((Course - 1) * CountI + i1))) * (1 - ZetDV)
                                            If GetValueIsDBNull(.Item("ЧасовИтого" & r)) = 0 Then _
                                               dr3(AtrH.AttrH & ((Course - 1) * CountI + i1)) = 0

                                        Else

                                            For r1 As Integer = 1 To RUPNew.CountS
                                                dr3(AtrH.AttrH & "_S" & ((Imestr - 1) * RUPNew.CountS + r1)) = GetValueIsDBNull(dr3(AtrH.AttrH & "_S" & ((Imestr - 1) * RUPNew.CountS + r1))) + GetValueIsDBNull(dr3(AtrH.AttrH & "_S" & ((Course - 1) * RUPNew.CountS + r1))) * (1 - ZetDV)
                                                dr3(AtrH.AttrH & "_S" & ((Course - 1) * RUPNew.CountS + r1)) = GetValueIsDBNull(dr3(AtrH.AttrH & "_S" & ((Course - 1) * RUPNew.CountS + r1))) - GetValueIsDBNull(dr3(AtrH.AttrH & "_S" & ((Course - 1) * RUPNew.CountS + r1))) * (1 - ZetDV)
                                                If GetValueIsDBNull(.Item("ЧасовИтого" & r)) = 0 Then _
                                                    dr3(AtrH.AttrH & "_S" & ((Course - 1) * RUPNew.CountS + r1)) = 0

                                            Next

                                        End If

                                    End If


                                Next


                                If CountSymbolInRow(dr3, GetStrImestrNum((Course - 1) * CountI + i1), 1) = 0 And
                                 CountSymbolInRow(dr3, GetStrImestrNum((Course - 1) * CountI + i1), 3) = 0 Then

                                    dr3.Item(RUP.Plan.ControlsColl(2).ExtShortName) = dr3.Item(RUP.Plan.ControlsColl(2).ExtShortName) & GetStrImestrNum((Imestr - 1) * CountI + FirstImestr)
                                    dr3.Item(RUP.Plan.ControlsColl(2).ExtShortName) = Replace(GetStrValueIsDBNull(dr3.Item(RUP.Plan.ControlsColl(2).ExtShortName)), GetStrImestrNum((Course - 1) * CountI + i1), "")


                                End If

                                For Each AtrV As CControlType In RUPNew.Plan.ControlsColl

                                    If AtrV.Code <> 2 AndAlso CountSymbolInRow(dr3, GetStrImestrNum((Course - 1) * CountI + i1), AtrV.Code) > 0 Then

                                        If CountSymbolInRow(dr3, GetStrImestrNum((Imestr - 1) * CountI + FirstImestr), AtrV.Code) = 0 Then
                                            For k1 = 1 To CountSymbolInRow(dr3, GetStrImestrNum((Course - 1) * CountI + i1), AtrV.Code)
                                                dr3.Item(AtrV.ExtShortName) = dr3.Item(AtrV.ExtShortName) & GetStrImestrNum((Imestr - 1) * CountI + FirstImestr)
                                            Next
                                        End If

                                        dr3.Item(AtrV.ExtShortName) = Replace(GetStrValueIsDBNull(dr3.Item(AtrV.ExtShortName)), GetStrImestrNum((Course - 1) * CountI + i1), "")

                                    End If
                                Next

                                For r1 As Integer = 1 To RUPNew.CountS

                                    dr3("Control_S" & ((Imestr - 1) * RUPNew.CountS + r1)) = GetStrValueIsDBNull(dr3("Control_S" & ((Imestr - 1) * RUPNew.CountS + r1))) & GetStrValueIsDBNull(dr3("Control_S" & ((Course - 1) * RUPNew.CountS + r1)))
                                    dr3("Control_S" & ((Course - 1) * RUPNew.CountS + r1)) = DBNull.Value

                                Next

                            Next
                        End With

                    End If
                End If

            Next

            ' Everything still queued goes into the last usable slot. LastImestr starts from
            ' CountI or CountI − 1, depending on NewSrokObuch − k. If that period's
            ' nW_pureT_verPlan × 6 + nD_pureT_verPlan is 0, it steps back one period, into the
            ' previous course's period CountI when it is already at period 1.
            NewZET = 0
            NewZET_C = 0
            Dim LastCourse As Integer = FirstCourse + k - 1
            Dim LastImestr As Integer = If(NewSrokObuch - k <= 0.25, CountI, CountI - 1)
            If RUPNew.GYP(LastCourse)(LastImestr).nW_pureT_verPlan * 6 + RUPNew.GYP(LastCourse)(LastImestr).nD_pureT_verPlan = 0 Then
                If LastImestr > 1 Then
                    LastImestr = LastImestr - 1
                Else
                    LastImestr = CountI
                    LastCourse = LastCourse - 1
                End If
            End If

            For i = 1 To NewArrZETC.Length
                ' The sweep covers every slot from FirstCourse's first slot to the last slot
                ' overall, so ZET delayed past the plan's end also lands in the target. ZetDV is 1
                ' when the source column is empty; otherwise it is the moved share of source plus
                ' target. Moving 2 with ZET 4 at j and 6 at the target, which already includes the
                ' 2, gives 0.2.
                For j = (FirstCourse - 1) * CountI + 1 To CountC * CountI
                    NewArrZETC(i - 1)("ZET" & ((LastCourse - 1) * CountI + LastImestr)) = GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & ((LastCourse - 1) * CountI + LastImestr))) + ArrDiscs(i, j)
                    NewArrZETC(i - 1)("ЧасовИтого" & ((LastCourse - 1) * CountI + LastImestr)) = GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & ((LastCourse - 1) * CountI + LastImestr))) * GetValueIsDBNull(NewArrZETC(i - 1)("HinZET"))
                    If NewArrZETC(i - 1)("VidObject") = VidObject.Дис AndAlso Not RUP.ModulPlan.IsMultiselect(NewArrZETC(i - 1)) AndAlso Not RUP.ModulPlan.IsDVnotEquals(NewArrZETC(i - 1)) Then
                        UpdateZETAltDisc(NewArrZETC(i - 1), (LastCourse - 1) * CountI + LastImestr, ArrDiscs(i, j), False)
                    End If
                    NewZET = NewZET + ArrDiscs(i, j)
                    NewZET_C = NewZET_C + ArrDiscs(i, j)
                    If GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & j)) = 0 Then
                        ZetDV = 1
                    Else
                        ZetDV = ArrDiscs(i, j) / (GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & j)) + GetValueIsDBNull(NewArrZETC(i - 1)("ZET" & ((LastCourse - 1) * CountI + LastImestr))))
                    End If
                    Course = LastCourse
                    Imestr = (j - 1) \ CountI + 1
                    FirstImestr = j - (j - 1) \ CountI * CountI
                    ' Study data is not moved for the target slot itself or for empty queues.
                    If ArrDiscs(i, j) > 0 And Not (j = (LastCourse - 1) * CountI + LastImestr) Then
                        ChangeImestrStudy(NewArrZETC(i - 1), Course, Imestr, LastImestr, FirstImestr, ZetDV, False, False)
                    End If
                    ArrDiscs(i, j) = 0
                Next
            Next

            ' A positive entry left in ArrDiscs for slots 1 to CountC means no acceptable plan was
            ' found. The user is asked whether to keep the partial result, IsGood records whether
            ' Yes was chosen, and the method returns before the session, ReduceStudyLoad and
            ' ZETExp steps.
            For i = 1 To NewArrZETC.Length
                For j = 1 To CountC
                    If ArrDiscs(i, j) > 0 Then
                        IsGood = MsgBoxResult.Yes = MsgBox("Получить допустимый план не удалось. Построить план, который получен на данном этапе?", MsgBoxStyle.YesNo, "Студия «Вектор»")
                        Return
                    End If
                Next
            Next

            ' Within each course, the last non-empty session column is set to ЧасовИтого at
            ' column j * CountI minus the earlier sessions, so the sessions add up. Example: a
            ' total of 100 with sessions 30, 40 and 25 makes the last one 30. SumH is an Integer,
            ' so each partial sum is rounded.
            If RUPNew.CountS > 0 Then
                For i = 1 To NewArrZETC.Length
                    For j = FirstCourse To CountC
                        ' A Dim inside a loop without an initializer keeps its value from the
                        ' previous iteration, so SumH and LastS are reset explicitly.
                        Dim SumH, LastS As Integer
                        SumH = 0
                        LastS = 0
                        For s As Integer = RUPNew.CountS To 1 Step -1
                            If GetValueIsDBNull(NewArrZETC(i - 1)("ЧасовИтого_S" & ((j - 1) * RUPNew.CountS + s))) > 0 Then
                                LastS = s
                                Exit For
                            End If
                        Next
                        If LastS > 0 Then
                            For s As Integer = 1 To LastS - 1
                                SumH = SumH + GetValueIsDBNull(NewArrZETC(i - 1)("ЧасовИтого_S" & ((j - 1) * RUPNew.CountS + s)))
                            Next
                            NewArrZETC(i - 1)("ЧасовИтого_S" & ((j - 1) * RUPNew.CountS + LastS)) = GetValueIsDBNull(NewArrZETC(i - 1)("ЧасовИтого" & (j * CountI))) - SumH
                        End If
                    Next
                    ' For a Дис row, the ДВ rows sharing its IDParent get the same balancing of
                    ' their _S columns against their own ЧасовИтого.
                    If NewArrZETC(i - 1)("VidObject") = VidObject.Дис Then
                        For Each dr3 As DataRow In DTableOZ.Select("IDParent=" & GetValueIsDBNull(NewArrZETC(i - 1)("IDParent")) & " and isPhizk=false and VidObject=" & VidObject.ДВ, "Index ASC")
                            For j = FirstCourse To CountC
                                Dim SumH, LastS As Integer
                                SumH = 0
                                LastS = 0
                                For s As Integer = RUPNew.CountS To 1 Step -1
                                    If GetValueIsDBNull(dr3("ЧасовИтого_S" & ((j - 1) * RUPNew.CountS + s))) > 0 Then
                                        LastS = s
                                        Exit For
                                    End If
                                Next
                                If LastS > 0 Then
                                    For s As Integer = 1 To LastS - 1
                                        SumH = SumH + GetValueIsDBNull(dr3("ЧасовИтого_S" & ((j - 1) * RUPNew.CountS + s)))
                                    Next
                                    dr3("ЧасовИтого_S" & ((j - 1) * RUPNew.CountS + LastS)) = GetValueIsDBNull(dr3("ЧасовИтого" & (j * CountI))) - SumH
                                End If
                            Next
                        Next
                    End If
                Next
            End If

            ' ReduceStudyLoad runs after all ZET and session values are final, and only when there
            ' is more than one period per course.
            If RUPNew.CountI > 1 Then
                ReduceStudyLoad(vIDProfil, IsWithoutB)
            End If

            ' Each ДВ row not flagged IsWithoutZET or isPhizk (and, for EduAsp, with TypeObject 3
            ' and IsDiff) is made to sum to ZETExp over the slots from FirstCourse to LastZ, its
            ' last non-empty slot. A shortfall is added to LastZ, and a surplus is taken from the
            ' end backwards.
            For Each drZET As DataRow In DTableOZ.Select("IsWithoutZET=false and isPhizk=false and VidObject=" & VidObject.ДВ & If(RUPNew.EduAsp, " and TypeObject=3 and IsDiff=true", ""), "Index ASC")
                ' These are reset explicitly, because locals declared inside a loop keep their
                ' values between iterations. SumZ is an Integer, so each partial sum is rounded.
                Dim SumZ, LastZ As Integer
                SumZ = 0
                LastZ = 0
                For j1 = CountC * CountI To (FirstCourse - 1) * CountI + 1 Step -1
                    If GetValueIsDBNull(drZET("ZET" & j1)) > 0 Then
                        LastZ = j1
                        Exit For
                    End If
                Next
                For j1 = (FirstCourse - 1) * CountI + 1 To LastZ
                    SumZ = SumZ + GetValueIsDBNull(drZET("ZET" & j1))
                Next
                ' Nothing changes for a row with no ZET in range (LastZ = 0), with ZETExp of 0 or
                ' less, or when the sum already matches.
                If LastZ > 0 And GetValueIsDBNull(drZET("ZETExp")) > 0 And SumZ <> GetValueIsDBNull(drZET("ZETExp")) Then
                    ZET = GetValueIsDBNull(drZET("ZETExp")) - SumZ
                    If ZET >= 0 Then
                        drZET("ZET" & LastZ) = GetValueIsDBNull(drZET("ZET" & LastZ)) + ZET
                        drZET("ЧасовИтого" & LastZ) = GetValueIsDBNull(drZET("ZET" & LastZ)) * GetValueIsDBNull(drZET("HinZET"))
                    Else
                        ' Example: slots holding 4 and 1 with ZETExp 3 give ZET = −2. The last
                        ' slot's 1 is too small, so it becomes 0 and ZET becomes −1; then the 4
                        ' becomes 3 and the loop stops.
                        For j1 = LastZ To (FirstCourse - 1) * CountI + 1 Step -1
                            If GetValueIsDBNull(drZET("ZET" & j1)) >= Math.Abs(ZET) Then
                                drZET("ZET" & j1) = GetValueIsDBNull(drZET("ZET" & j1)) + ZET
                                ZET = 0
                            Else
                                ZET = ZET + GetValueIsDBNull(drZET("ZET" & j1))
                                drZET("ZET" & j1) = 0
                            End If
                            drZET("ЧасовИтого" & j1) = GetValueIsDBNull(drZET("ZET" & j1)) * GetValueIsDBNull(drZET("HinZET"))
                            ' A slot emptied this way also loses its course's _S hour columns and
                            ' every CollVZ column except the one with ID 107. With CountS > 0, all
                            ' _S columns of that course are cleared.
                            If drZET("ZET" & j1) = 0 Then
                                If RUPNew.CountS > 0 Then
                                    Course = (j1 - 1) \ CountI + 1
                                    For s As Integer = (Course - 1) * RUPNew.CountS + 1 To Course * RUPNew.CountS
                                        drZET("ЧасовИтого_S" & s) = 0
                                    Next
                                End If
                                For Each AtrH As CVidZan In RUP.Plan.CollVZ
                                    If AtrH.ID <> 107 Then
                                        If RUPNew.CountS = 0 Then
                                            drZET(AtrH.AttrH & j1) = 0
                                        Else
                                            Course = (j1 - 1) \ CountI + 1
                                            For s As Integer = (Course - 1) * RUPNew.CountS + 1 To Course * RUPNew.CountS
                                                drZET(AtrH.AttrH & "_S" & s) = 0
                                            Next
                                        End If
                                    End If
                                Next
                            End If
                            If ZET = 0 Then Exit For
                        Next
                    End If
                End If
            Next

        End If

    End Sub

End Class
