' Keeps the classroom hours in a plan's DataRows, for each course from FirstCourse onward, between
' MinAudNagr and MaxAudNagr. BuildPlan works per course and discip on a weekly load figure.
' BuildPlanZ totals hours per course over the FormZ blocks weighted by Procent, and switches to
' the "_S" columns and the Z variants when RUPNew.CountS is non-zero. Both first rescale through
' CalculateHours or CalculateHoursZ with a factor and a flag, then sum the rows again and nudge
' single columns in steps of 2 through CorractionHours or CorractionHoursZ. ImportFacDiscs
' rescales the DFaculRows rows by ProcAudFac.
Imports SOLBEFEN.DB
Imports SOLBEFEN.Documents
Imports System.Data.SqlClient
Imports UPVODLL.AccessExcel

Partial Public Class cBuildPlanOZ


    ''' <summary>
    ''' Always ends with IsGood set to True. Hours live in columns named vz.AttrH plus a flat index
    ''' (cour - 1) * CountI + discip, so cour 2, CountI 2, discip 1 reads column suffix 3.
    ''' </summary>
    Private Sub BuildPlan(ByRef IsGood As Boolean, ByVal vIDProfil As Integer, Optional ByVal isWithoutB As Boolean = False)
        Dim discip As Integer
        Dim cour As Integer
        Dim HoursAud As Integer
        Dim HoursCorrect As Integer
        Dim NewSroki As Integer
        Dim MaxHoursAudNagr As Integer
        Dim MinHoursAudNagr As Integer
        ' Rounds NewSrokObuch up to a whole number of courses: 3.5 gives 4 and 4.0 stays 4.
        ' FCourse and LCourse keep that range for other members.
        NewSroki = CInt(If(Me.NewSrokObuch - Int(Me.NewSrokObuch) = 0, Me.NewSrokObuch, Int(Me.NewSrokObuch) + 1))
        FCourse = FirstCourse
        LCourse = FirstCourse + NewSroki - 1
        For cour = FirstCourse To FirstCourse + NewSroki - 1
            ' A fractional NewSrokObuch makes the last course a partial one: its minimum becomes 0
            ' and its maximum MaxAudNagr \ 2, so 27 becomes 13 by integer division.
            MinHoursAudNagr = If(NewSrokObuch - Int(NewSrokObuch) > 0 And cour = FirstCourse + NewSroki - 1, 0, Me.MinAudNagr)
            MaxHoursAudNagr = If(NewSrokObuch - Int(NewSrokObuch) > 0 And cour = FirstCourse + NewSroki - 1, Me.MaxAudNagr \ 2, Me.MaxAudNagr)
            For discip = 1 To CountI
                HoursAud = 0
                ' Sums only the columns of kinds that are both IsAud and InAudN, across every row
                ' DiscRows returns, for the current cour and discip.
                For Each row As DataRow In DiscRows(vIDProfil, False, False)
                    For Each vz As cVidZan In RUPNew.Plan.CollVZ
                        If vz.IsAud And vz.InAudN Then
                            HoursAud += Main.GetValueIsDBNull(row(vz.AttrH + CStr(((cour - 1) * RUP.CountI) + discip)))
                        End If
                    Next
                Next
                Dim NagrPerWeek = 0.0!
                ' The divisor is weeks times 6 plus days. Checking it first avoids division by
                ' zero, and the later divisions by the same value are only reached when
                ' NagrPerWeek is positive, so they are covered by this check too.
                If (RUPNew.GYP(cour)(discip).nW_pureT_verPlan * 6 + RUPNew.GYP(cour)(discip).nD_pureT_verPlan) > 0 Then
                    ' Converts total hours into hours per six-day week. For example, nW 17 and nD
                    ' 3 give 105 days, and 378 hours give 378 / 105 * 6 = 21.6.
                    NagrPerWeek = HoursAud / (RUPNew.GYP(cour)(discip).nW_pureT_verPlan * 6 + RUPNew.GYP(cour)(discip).nD_pureT_verPlan) * 6
                End If
                If NagrPerWeek > 0 Then
                    CalculateHoursSRSandEx(vIDProfil, isWithoutB)
                    ' Inside the limits the factor is 1, and the flag is True when the load is
                    ' nearer the maximum. With limits 18 and 27 and a load of 24, 6 > 3 selects
                    ' True.
                    If NagrPerWeek >= MinHoursAudNagr And NagrPerWeek <= MaxHoursAudNagr Then
                        If NagrPerWeek - MinHoursAudNagr > MaxHoursAudNagr - NagrPerWeek Then
                            CalculateHours(1, True, cour, discip, vIDProfil, isWithoutB)
                        Else
                            CalculateHours(1, False, cour, discip, vIDProfil, isWithoutB)
                        End If
                    ElseIf NagrPerWeek > MaxHoursAudNagr And MaxHoursAudNagr > 0 Then
                        ' Above the maximum the factor shrinks the load onto it, for example 27 /
                        ' 30 = 0.9. A maximum of 0 disables this branch.
                        CalculateHours(MaxHoursAudNagr / NagrPerWeek, True, cour, discip, vIDProfil, isWithoutB)
                    ElseIf NagrPerWeek < MinHoursAudNagr Then
                        CalculateHours(MinHoursAudNagr / NagrPerWeek, False, cour, discip, vIDProfil, isWithoutB)
                    End If
                    ' Recounts after the scaling, this time over DiscRows and also the rows
                    ' returned by Me(vIDProfil), so the corrections below see the combined total.
                    HoursAud = 0
                    For Each row As DataRow In DiscRows(vIDProfil, False, False)
                        For Each vz As cVidZan In RUPNew.Plan.CollVZ
                            If vz.IsAud And vz.InAudN Then
                                HoursAud += Main.GetValueIsDBNull(row(vz.AttrH + CStr(((cour - 1) * RUP.CountI) + discip)))
                            End If
                        Next
                    Next
                    For Each row As DataRow In Me(vIDProfil)
                        For Each vz As cVidZan In RUPNew.Plan.CollVZ
                            If vz.IsAud And vz.InAudN Then
                                HoursAud += Main.GetValueIsDBNull(row(vz.AttrH + CStr(((cour - 1) * RUP.CountI) + discip)))
                            End If
                        Next
                    Next
                    CalculateHoursSRSandEx(vIDProfil, isWithoutB)
                    If HoursAud / (RUPNew.GYP(cour)(discip).nW_pureT_verPlan * 6 + RUPNew.GYP(cour)(discip).nD_pureT_verPlan) * 6 > MaxHoursAudNagr And MaxHoursAudNagr > 0 Then
                        ' Converts the weekly limit back to hours for the period, and CInt rounds
                        ' half to even. For example, 600 hours with max 27 over 105 days gives 600
                        ' - 472.5 = 127.5, which becomes 128 hours to remove in steps of 2.
                        HoursCorrect = CInt(HoursAud - MaxHoursAudNagr * (RUPNew.GYP(cour)(discip).nW_pureT_verPlan * 6 + RUPNew.GYP(cour)(discip).nD_pureT_verPlan) / 6)
                        Me.CorractionHours(HoursCorrect, -2, cour, discip, vIDProfil, isWithoutB)
                    ElseIf HoursAud / (RUPNew.GYP(cour)(discip).nW_pureT_verPlan * 6 + RUPNew.GYP(cour)(discip).nD_pureT_verPlan) * 6 < MinHoursAudNagr Then
                        HoursCorrect = CInt(MinHoursAudNagr * (RUPNew.GYP(cour)(discip).nW_pureT_verPlan * 6 + RUPNew.GYP(cour)(discip).nD_pureT_verPlan) / 6 - HoursAud)
                        Me.CorractionHours(HoursCorrect, +2, cour, discip, vIDProfil, isWithoutB)
                    End If
                End If
            Next
        Next
        IsGood = True
    End Sub

    ''' <summary>
    ''' Same outline as BuildPlan, but the load is judged once per course rather than per discip. It
    ''' also always sets IsGood to True.
    ''' </summary>
    Private Sub BuildPlanZ(ByRef IsGood As Boolean, ByVal vIDProfil As Integer, Optional ByVal isWithoutB As Boolean = False)
        Dim discip As Integer
        Dim cour As Integer
        Dim HoursAud As Integer
        Dim HoursCorrect As Integer
        Dim NewSroki As Integer
        Dim MaxHoursAudNagr As Integer
        Dim MinHoursAudNagr As Integer
        NewSroki = CInt(If(Me.NewSrokObuch - Int(Me.NewSrokObuch) = 0, Me.NewSrokObuch, Int(Me.NewSrokObuch) + 1))
        FCourse = FirstCourse
        LCourse = FirstCourse + NewSroki - 1
        For cour = FirstCourse To FirstCourse + NewSroki - 1
            ' NagrPerWeek is an Integer here, so each weighted block share added to it is rounded
            ' when stored.
            Dim NagrPerWeek As Integer = 0

            MinHoursAudNagr = If(NewSrokObuch - Int(NewSrokObuch) > 0 And cour = FirstCourse + NewSroki - 1, 0, Me.MinAudNagr)
            MaxHoursAudNagr = If(NewSrokObuch - Int(NewSrokObuch) > 0 And cour = FirstCourse + NewSroki - 1, Me.MaxAudNagr \ 2, Me.MaxAudNagr)
            HoursAud = 0
            ' HoursAud is reset for each block, and that block's share is its IsAud hours over all
            ' discip times Procent / 100. For example, 200 hours at Procent 40 adds 80. Rows with
            ' VidObject 3 are excluded, as are rows whose IDProfil is neither the plan's КодООП
            ' nor vIDProfil.
            For Each row As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow In FormZ.BlockProcTable
                HoursAud = 0
                For Each row1 As DataRow In DTableOZ.Select("IDBlock=" & CStr(row.Код) & " and VidObject<>" & CStr(3) & " and (IsNull(IDProfil,0)=" & Main.GetValueIsDBNull(RUPNew.MyPlanRow("КодООП")) & " or IsNull(IDProfil,0)=" & vIDProfil & ")", "Index ASC")
                    For Each vz As cVidZan In RUPNew.Plan.CollVZ
                        If vz.IsAud Then
                            For discip = 1 To CountI
                                HoursAud += Main.GetValueIsDBNull(row1(vz.AttrH + CStr(((cour - 1) * RUPNew.CountI) + discip)))
                            Next
                        End If
                    Next
                Next
                NagrPerWeek += (HoursAud * row("Procent")) / 100
            Next

            If NagrPerWeek > 0 Then
                ' CountS = 0 means the plan has no "_S" columns, so scaling and correction go per
                ' discip through the plain methods. Otherwise they go per srok through the Z
                ' methods.
                If RUPNew.CountS = 0 Then
                    CalculateHoursSRSandEx(vIDProfil, isWithoutB)
                    For discip = 1 To CountI
                        ' When both limits are 0, only this call runs for the discip, because a
                        ' positive NagrPerWeek fails every test below.
                        If MinHoursAudNagr = 0 And MaxHoursAudNagr = 0 Then
                            CalculateHours(1, False, cour, discip, vIDProfil, isWithoutB)
                        End If
                        If NagrPerWeek >= MinHoursAudNagr And NagrPerWeek <= MaxHoursAudNagr Then
                            If NagrPerWeek - MinHoursAudNagr > MaxHoursAudNagr - NagrPerWeek Then
                                CalculateHours(1, True, cour, discip, vIDProfil, isWithoutB)
                            Else
                                CalculateHours(1, False, cour, discip, vIDProfil, isWithoutB)
                            End If
                        ElseIf NagrPerWeek > MaxHoursAudNagr And MaxHoursAudNagr > 0 Then
                            CalculateHours(MaxHoursAudNagr / NagrPerWeek, True, cour, discip, vIDProfil, isWithoutB)
                        ElseIf NagrPerWeek < MinHoursAudNagr Then
                            CalculateHours(MinHoursAudNagr / NagrPerWeek, False, cour, discip, vIDProfil, isWithoutB)
                        End If
                    Next
                Else
                    CalculateHoursSRSandExZ(vIDProfil, isWithoutB)
                    For srok = 1 To Me.RUPNew.CountS
                        If MinHoursAudNagr = 0 And MaxHoursAudNagr = 0 Then
                            CalculateHoursZ(1, False, cour, srok, vIDProfil, isWithoutB)
                        End If
                        If NagrPerWeek >= MinHoursAudNagr And NagrPerWeek <= MaxHoursAudNagr Then
                            If NagrPerWeek - MinHoursAudNagr > MaxHoursAudNagr - NagrPerWeek Then
                                CalculateHoursZ(1, True, cour, srok, vIDProfil, isWithoutB)
                            Else
                                CalculateHoursZ(1, False, cour, srok, vIDProfil, isWithoutB)
                            End If
                        ElseIf NagrPerWeek > MaxHoursAudNagr And MaxHoursAudNagr > 0 Then
                            CalculateHoursZ(MaxHoursAudNagr / NagrPerWeek, True, cour, srok, vIDProfil, isWithoutB)
                        ElseIf NagrPerWeek < MinHoursAudNagr Then
                            CalculateHoursZ(MinHoursAudNagr / NagrPerWeek, False, cour, srok, vIDProfil, isWithoutB)
                        End If
                    Next
                End If
                ' HoursAud is not reset inside the discip loop, so it ends as the course total
                ' across all discip. DiscRows rows count every IsAud kind, while the rows from
                ' Me(vIDProfil) need InAudN as well.
                HoursAud = 0
                For discip = 1 To CountI
                    For Each row As DataRow In DiscRows(vIDProfil, False, False)
                        For Each vz As cVidZan In RUPNew.Plan.CollVZ
                            If vz.IsAud Then
                                HoursAud += Main.GetValueIsDBNull(row(vz.AttrH + CStr(((cour - 1) * RUPNew.CountI) + discip)))
                            End If
                        Next
                    Next

                    For Each row As DataRow In Me(vIDProfil)
                        For Each vz As cVidZan In RUPNew.Plan.CollVZ
                            If vz.IsAud And vz.InAudN Then
                                HoursAud += Main.GetValueIsDBNull(row(vz.AttrH + CStr(((cour - 1) * RUPNew.CountI) + discip)))
                            End If
                        Next
                    Next
                Next
                If RUPNew.CountS = 0 Then
                    CalculateHoursSRSandEx(vIDProfil, isWithoutB)
                    For discip = 1 To CountI
                        ' The course total is compared with the limits for each term in turn, and
                        ' is updated after each correction.
                        If HoursAud > MaxHoursAudNagr And MaxHoursAudNagr > 0 Then
                            HoursCorrect = HoursAud - MaxHoursAudNagr
                            Me.CorractionHours(HoursCorrect, -2, cour, discip, vIDProfil, isWithoutB)
                            HoursAud -= HoursCorrect
                        ElseIf HoursAud < MinHoursAudNagr Then
                            HoursCorrect = MinHoursAudNagr - HoursAud
                            Me.CorractionHours(HoursCorrect, +2, cour, discip, vIDProfil, isWithoutB)
                            HoursAud += HoursCorrect
                        End If
                    Next
                Else
                    CalculateHoursSRSandExZ(vIDProfil, isWithoutB)
                    For srok = 1 To Me.RUPNew.CountS
                        If HoursAud > MaxHoursAudNagr And MaxHoursAudNagr > 0 Then
                            HoursCorrect = HoursAud - MaxHoursAudNagr
                            Me.CorractionHoursZ(HoursCorrect, -2, cour, srok, vIDProfil, isWithoutB)
                            HoursAud -= HoursCorrect
                        ElseIf HoursAud < MinHoursAudNagr Then
                            HoursCorrect = MinHoursAudNagr - HoursAud
                            Me.CorractionHoursZ(HoursCorrect, +2, cour, srok, vIDProfil, isWithoutB)
                            HoursAud += HoursCorrect
                        End If
                    Next
                End If

            End If
        Next
        IsGood = True
    End Sub

    ''' <summary>
    ''' Returns the position, 1 to 3, of the argument that is strictly larger than the other two.
    ''' Any tie for the largest falls through to 3, so (5, 5, 2) gives 3.
    ''' </summary>
    Private Function fNumMax(ByVal A As Integer, ByVal b As Integer, ByVal c As Integer) As Integer
        If A > b And A > c Then
            Return 1
        ElseIf b > A And b > c Then
            Return 2
        Else
            Return 3
        End If
    End Function


    Private Sub CorractionHours(ByVal delta As Integer, ByVal iStep As Integer, ByVal C As Integer, ByVal I As Integer, ByVal vIDProfil As Integer, Optional ByVal IsWithoutB As Boolean = False)
        Dim iPr As Integer
        Dim hMax As Integer = 0
        Dim IsCorrect As Boolean
        Dim N As Integer = 0

        ' Each pass may touch several rows. Passes stop once delta is used up or after 1000
        ' passes, which also ends the loop when no row qualifies.
        Do
            For Each row As DataRow In DiscRows(vIDProfil, IsWithoutB, False)
                If Main.GetValueIsDBNull(row("ZET" + CStr((C - 1) * CountI + I))) > 0 Then
                    For Each vz As cVidZan In RUPNew.Plan.CollVZ
                        ' The column used is the last kind in CollVZ that is IsAud and InAudN and
                        ' whose TypeID is neither 10 nor 11.
                        If vz.IsAud And vz.InAudN And vz.TypeID <> 10 And vz.TypeID <> 11 Then
                            iPr = vz.ID
                        End If
                    Next
                    ' hMax is the hours of the chosen column.
                    hMax = CInt(Main.GetValueIsDBNull(row(RUPNew.Plan.GetVZ(iPr).AttrH + CStr((C - 1) * CountI + I))))
                    IsCorrect = True
                    ' A negative step is skipped when the column holds 2 or less, so removing
                    ' hours never takes it to zero or below.
                    If iStep < 0 And hMax <= Math.Abs(iStep) Then IsCorrect = False

                    If IsCorrect Then

                        ' A step is applied only if ЧасовСР minus the step stays positive, so
                        ' adding 2 needs ЧасовСР above 2.
                        If Main.GetValueIsDBNull(row("ЧасовСР" + CStr((C - 1) * CountI + I))) - iStep > 0 Then
                            row(RUPNew.Plan.GetVZ(iPr).AttrH + CStr((C - 1) * CountI + I)) = Main.GetValueIsDBNull(row(RUPNew.Plan.GetVZ(iPr).AttrH + CStr((C - 1) * CountI + I))) + iStep
                        End If

                        ' delta is reduced even when the guard above stops the write, so it counts
                        ' attempts rather than hours actually moved.
                        delta = delta - Math.Abs(iStep)
                        If delta <= 0 Then
                            Exit Do
                        End If
                    End If
                End If
            Next
            N += 1
        Loop While delta > 0 And N < 1000
    End Sub

    ''' <summary>
    ''' Same as CorractionHours but on the "_S" columns, indexed (C - 1) * CountS + S. For example,
    ''' C 2, CountS 3 and S 1 gives suffix _S4.
    ''' </summary>
    Private Sub CorractionHoursZ(ByVal delta As Integer, ByVal iStep As Integer, ByVal C As Integer, ByVal S As Integer, ByVal vIDProfil As Integer, Optional ByVal IsWithoutB As Boolean = False)
        Dim iPr As Integer
        Dim hMax As Integer = 0
        Dim IsCorrect As Boolean
        Dim N As Integer = 0
        Do
            For Each row As DataRow In DiscRows(vIDProfil, IsWithoutB, False)
                ' Whether a row takes part depends on the ZET value at index (C - 1) * CountI + 1,
                ' not on S.
                If Main.GetValueIsDBNull(row("ZET" + CStr((C - 1) * CountI + 1))) > 0 Then
                    For Each vz As cVidZan In RUPNew.Plan.CollVZ
                        If vz.IsAud And vz.InAudN And vz.TypeID <> 10 And vz.TypeID <> 11 Then
                            ' hMax is the hours of the chosen column, the last one set here.
                            hMax = CInt(Main.GetValueIsDBNull(row(vz.AttrH + "_S" + CStr((C - 1) * RUPNew.CountS + S))))
                            iPr = vz.ID
                        End If
                    Next
                    IsCorrect = True
                    If iStep < 0 And hMax <= Math.Abs(iStep) Then IsCorrect = False
                    If IsCorrect Then
                        ' Besides the ЧасовСР_S check, the chosen column plus the step must stay
                        ' positive before it is written.
                        If Main.GetValueIsDBNull(row("ЧасовСР_S" + CStr((C - 1) * RUPNew.CountS + S))) - iStep > 0 And row(RUPNew.Plan.GetVZ(iPr).AttrH + "_S" + CStr((C - 1) * RUPNew.CountS + S)) + (iStep) > 0 Then
                            row(RUPNew.Plan.GetVZ(iPr).AttrH + "_S" + CStr((C - 1) * RUPNew.CountS + S)) = Main.GetValueIsDBNull(row(RUPNew.Plan.GetVZ(iPr).AttrH + "_S" + CStr((C - 1) * RUPNew.CountS + S))) + (iStep)
                        End If
                        delta = delta - Math.Abs(iStep)
                        If delta <= 0 Then
                            Exit Do
                        End If
                    End If
                End If
            Next
            N += 1
        Loop While delta > 0 And N < 1000
    End Sub

    ''' <summary>
    ''' Rescales every kind except IDs 107 and 108 in each DFaculRows row by ProcAudFac, for courses
    ''' FirstCourse to CountC.
    ''' </summary>
    Private Sub ImportFacDiscs(ByVal vIDProfil As Integer)
        For Each row1 As DataRow In DFaculRows(vIDProfil)
            For C = Me.FirstCourse To CountC
                For iuch = 1 To CountI
                    If RUPNew.CountS = 0 Then
                        For Each vz As cVidZan In RUPNew.Plan.CollVZ
                            If vz.ID <> 107 And vz.ID <> 108 Then
                                ' The scaled value is rounded by CInt and then raised to an even
                                ' number if odd. For example, a factor of 0.7 and 36 hours gives
                                ' 25.2, then 25, then 26.
                                row1(vz.AttrH + CStr((C - 1) * CountI + iuch)) = If(CInt(ProcAudFac * Main.GetValueIsDBNull(row1(vz.AttrH + CStr((C - 1) * CountI + iuch)))) Mod 2 = 0, CInt(ProcAudFac * Main.GetValueIsDBNull(row1(vz.AttrH + CStr((C - 1) * CountI + iuch)))), CInt(ProcAudFac * Main.GetValueIsDBNull(row1(vz.AttrH + CStr((C - 1) * CountI + iuch)))) + 1)
                                If Main.GetValueIsDBNull(row1(vz.AttrH + CStr((C - 1) * CountI + iuch))) > Main.GetValueIsDBNull(row1("ЧасовСР" + CStr((C - 1) * CountI + iuch))) Then
                                    ' A result above ЧасовСР is capped at ЧасовСР rounded down to
                                    ' even, so 25 gives 24.
                                    row1(vz.AttrH + CStr((C - 1) * CountI + iuch)) = Main.GetValueIsDBNull(row1("ЧасовСР" + CStr((C - 1) * CountI + iuch))) \ 2 * 2
                                End If
                            End If
                        Next
                        ' The kind with ID 108 gets MinHourseForEx when CountSymbolInRow finds the
                        ' symbol for this index in the row, and 0 otherwise.
                        row1(RUPNew.Plan.GetVZ(108).AttrH + CStr((C - 1) * CountI + iuch)) = If(CountSymbolInRow(row1, Main.GetStrImestrNum((C - 1) * CountI + iuch), 1) > 0, MinHourseForEx, 0)
                    Else
                        For Each vz As cVidZan In RUPNew.Plan.CollVZ
                            If vz.ID <> 107 And vz.ID <> 108 Then
                                ' With "_S" columns present, the result goes to suffix C * CountS,
                                ' which is _S6 for C 2 and CountS 3. It is read from the plain
                                ' column for the current iuch.
                                row1(vz.AttrH + "_S" + CStr(C * RUPNew.CountS)) = If(CInt(ProcAudFac * Main.GetValueIsDBNull(row1(vz.AttrH + CStr((C - 1) * CountI + iuch)))) Mod 2 = 0, CInt(ProcAudFac * Main.GetValueIsDBNull(row1(vz.AttrH + CStr((C - 1) * CountI + iuch)))), CInt(ProcAudFac * Main.GetValueIsDBNull(row1(vz.AttrH + CStr((C - 1) * CountI + iuch)))) + 1)
                                If Main.GetValueIsDBNull(row1(vz.AttrH + "_S" + CStr(C * RUPNew.CountS))) > Main.GetValueIsDBNull(row1("ЧасовСР_S" + CStr(C * RUPNew.CountS))) Then
                                    row1(vz.AttrH + "_S" + CStr(C * RUPNew.CountS)) = Main.GetValueIsDBNull(row1("ЧасовСР_S" + CStr(C * RUPNew.CountS))) \ 2 * 2
                                End If
                            End If
                        Next
                    End If
                Next
            Next
        Next

    End Sub

End Class
