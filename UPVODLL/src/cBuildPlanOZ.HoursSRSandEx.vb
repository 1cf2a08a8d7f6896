' Computes exam and attestation hours per term for the rows of DTableOZ, and scales the auxiliary
' hour columns (Inter, Dist, PrPreparing) to match. CalculateHoursSRSandEx divides each term's
' exam days among the exams counted in that term. It writes the result into each row's exam
' column, snapped down to 9, 18, 27 or 36. CalculateHoursSRSandExZ instead prices each control
' symbol at a fixed hour rate. Columns are named by a prefix plus a running term number (i - 1) *
' CountI + II, so with two terms per course, course 2 term 1 is column 3. The proportional methods
' find each row's DTableO twin by ID and carry its share of extra hours over to the DTableOZ row.
Imports FastReport
Imports Microsoft.VisualBasic

Partial Public Class cBuildPlanOZ

    ''' <summary>
    ''' Works in two passes: it first builds dcNewEx, the exam hours per exam for each term, and
    ''' then writes those hours into each selected row. Afterwards it handles rows flagged
    ''' IsWithoutZET or isPhizk. dcNewEx is indexed by course up to CountC, so LCourse must not
    ''' exceed CountC.
    ''' </summary>
    Private Sub CalculateHoursSRSandEx(ByVal vIDProfil As Integer, Optional ByVal IsWithoutB As Boolean = False)
        ' Entries stay 0 unless a branch below sets them, so a term whose share is under 9 hours
        ' gets 0 exam hours.
        Dim dcNewEx(CountC, CountI) As Integer
        Dim Temp As Integer
        Dim i As Integer = FCourse
        Dim Hours As Single
        Dim Hours_None_B As Single

        'заполнение количества часов на игзамены для каждого курспа и семстра
        While i <= LCourse
            Dim II As Integer = 1

            While II <= CountI
                Temp = 0
                ' Temp sums what CountSymbolInRow reports with kind 1 for this term over both
                ' discipline and faculty rows. It becomes the divisor of the term's exam hours.
                Dim myDiscRows As DataRow() = Me.DiscRows(vIDProfil, IsWithoutB, RUPNew.EduAsp)
                For Each DockRow In myDiscRows
                    ' The running term number, passed through GetStrImestrNum, is the symbol
                    ' looked up here and in the InStr tests further down.
                    Temp += CountSymbolInRow(DockRow, Main.GetStrImestrNum((i - 1) * RUP.CountI + II), 1)
                Next

                Dim myFDisciRows As DataRow() = Me.DFaculRows(vIDProfil)
                For Each DockRow In myFDisciRows
                    Temp += CountSymbolInRow(DockRow, Main.GetStrImestrNum((i - 1) * RUP.CountI + II), 1)
                Next
                ' Hours_None_B is the exam hours already held by DiscRowsB in this term. They are
                ' taken off the pool only when IsWithoutB is set.
                Hours_None_B = 0
                If IsWithoutB = True Then
                    For Each DockRow As DataRow In DiscRowsB
                        Hours_None_B += Main.GetValueIsDBNull(DockRow(RUPNew.Plan.GetVZ(108).AttrH & ((i - 1) * CountI + II)))
                    Next
                End If
                ' Exam weeks become days at 6 per week, and each day is worth 9 hours (54 / 6).
                ' Example: 2 weeks and 0 days give 108 hours; with 20 held by B rows and Temp 4,
                ' (108 - 20) / 4 = 22, which snaps down to 18.
                Hours = (RUPNew.GYP(i)(II).nW_Ex * 6 + RUPNew.GYP(i)(II).nD_Ex) * 54 / 6 - Hours_None_B
                ' Hours is Single, so a Temp of zero raises no error. A positive pool becomes
                ' infinity and stores 36, while a zero pool becomes NaN, matches no branch and
                ' leaves 0.
                Hours = Hours / Temp
                If Hours >= 9 And Hours < 18 Then
                    dcNewEx(i, II) = 9
                ElseIf Hours >= 18 And Hours < 27 Then
                    dcNewEx(i, II) = 18
                ElseIf Hours >= 27 And Hours < 36 Then
                    dcNewEx(i, II) = 27
                ElseIf Hours >= 36 Then
                    dcNewEx(i, II) = 36
                End If
                II += 1
            End While
            i += 1
        End While

        Dim strProfil As String

        ' With IsWithoutB only rows of the given profile are taken; otherwise rows of the plan's
        ' own КодООП are included too. IsNull maps a missing IDProfil to 0.
        If IsWithoutB = True Then
            strProfil = "IsNull(IDProfil,0)=" & vIDProfil
        Else
            strProfil = "(IsNull(IDProfil,0)=" & Main.GetValueIsDBNull(RUPNew.MyPlanRow("КодООП")) & " or IsNull(IDProfil,0)=" & vIDProfil & ")"
        End If

        ' No-credit and physical-training rows are left out unless the plan is EduSPO_NPO. For
        ' EduAsp only differentiated share-of-discipline rows are kept. Rows are visited in Index
        ' order.
        Dim D_RowsO As DataRow() = Me.DTableOZ.Select(IIf(RUP.EduSPO_NPO = False, "IsWithoutZET=false and isPhizk=false and ", "") & strProfil & IIf(RUPNew.EduAsp = True, " and TypeObject=" & TypeObject.ДоляПоОтношениюКДисциплине & " and IsDiff=true", ""), "Index ASC")


        'заполнение количества часов на игзамены для каждой дисциплины и выравнивание часов по курсам и срокам обучения
        For Each rowOZ As DataRow In D_RowsO
            i = FCourse
            While i <= LCourse
                Dim II As Integer = 1
                While II <= CountI

                    ' Clearing first means a term without positive ЧасовСР ends with a null exam
                    ' cell rather than a leftover value.
                    rowOZ.Item(RUPNew.Plan.GetVZ(108).AttrH & (i - 1) * CountI + II) = DBNull.Value

                    If Main.GetValueIsDBNull(rowOZ("ЧасовСР" & ((i - 1) * CountI + II))) > 0 Then
                        ' When the new study period is longer than the old one, exam hours come
                        ' from dcNewEx, but only in terms whose control string (first entry of
                        ' ControlsColl) holds the term's symbol. Otherwise the value is copied
                        ' from the DTableO row with the same ID.
                        If NewSrokObuch > SrokObuch Then
                            rowOZ.Item(RUPNew.Plan.GetVZ(108).AttrH & (i - 1) * CountI + II) = IIf(InStr(Main.GetStrValueIsDBNull(rowOZ(TryCast(RUP.Plan.ControlsColl.Item(1), CControlType).ExtShortName)), Main.GetStrImestrNum((i - 1) * RUP.CountI + II)) > 0, dcNewEx(i, II), 0)
                        Else
                            rowOZ.Item(RUPNew.Plan.GetVZ(108).AttrH & (i - 1) * CountI + II) = Me.DTableO.Rows.Find(rowOZ("ID")).Item(RUPNew.Plan.GetVZ(108).AttrH & (i - 1) * CountI + II)
                        End If
                        If Main.GetValueIsDBNull(rowOZ("ЧасовСР" & ((i - 1) * CountI + II))) < 0 Then
                            ' ЧасовСР is read again after every step, so it must change with the
                            ' exam column or this loop never ends. Each pass takes up to 9 exam
                            ' hours away until self-study is no longer negative or exam hours
                            ' reach zero, and the exam value itself is not taken below zero.
                            Dim exam As String = RUPNew.Plan.GetVZ(108).AttrH & ((i - 1) * CountI + II)
                            Do While Main.GetValueIsDBNull(rowOZ("ЧасовСР" & ((i - 1) * CountI + II))) < 0 AndAlso Main.GetValueIsDBNull(rowOZ(exam)) > 0
                                rowOZ.Item(exam) = IIf(Main.GetValueIsDBNull(rowOZ(exam)) > 9, Main.GetValueIsDBNull(rowOZ(exam)) - 9, 0)
                            Loop
                        End If
                    End If
                    II += 1
                End While
                i += 1
            End While
        Next

        ' Me(vIDProfil) must return a non-empty array for the special rows to be touched at all.
        If Me(vIDProfil).Length > 0 Then
            ' When the study period is stretched by at least half a unit, the IsWithoutZET /
            ' isPhizk rows keep hours only in FirstCourse. Every other course has its exam hours,
            ' all type hours except TypeID 103 and ID 107, and their Inter, Dist and PrPreparing
            ' variants set to 0. These rows are selected without the profile filter.
            If NewSrokObuch - SrokObuch >= 0.5 Then
                Dim D_RowsOT As DataRow() = Me.DTableOZ.Select("IsWithoutZET=true or isPhizk=true", "Index ASC")

                For Each rowOZ As DataRow In D_RowsOT
                    i = FCourse
                    Dim ss = LCourse
                    While i <= ss
                        If i <> FirstCourse Then
                            Dim II As Integer = 1
                            While II <= CountI
                                rowOZ.Item(RUPNew.Plan.GetVZ(108).AttrH & ((i - 1) * CountI + II)) = 0
                                For Each VZ As cVidZan In RUPNew.Plan.CollVZ
                                    If VZ.TypeID <> 103 And VZ.ID <> 107 Then
                                        rowOZ.Item(VZ.AttrH & ((i - 1) * CountI + II)) = 0
                                        If VZ.HasInter Then
                                            rowOZ.Item(VZ.AttrH & "Inter" & ((i - 1) * CountI + II)) = 0
                                        End If
                                        If VZ.HasDistH Then
                                            rowOZ.Item(VZ.AttrH & "Dist" & ((i - 1) * CountI + II)) = 0
                                        End If
                                        If VZ.HasPrPreparing Then
                                            rowOZ.Item(VZ.AttrH & "PrPreparing" & ((i - 1) * CountI + II)) = 0
                                        End If
                                    End If
                                Next
                                II += 1
                            End While
                        Else
                            Dim II As Integer = 1
                            While II <= CountI
                                ' In FirstCourse a term with the exam symbol gets MinHourseForEx
                                ' and other terms get 0. The first type with TypeID 1 gets 6
                                ' hours; Exit For leaves any later TypeID 1 types unchanged.
                                rowOZ.Item(RUPNew.Plan.GetVZ(108).AttrH & ((i - 1) * CountI + II)) = IIf(InStr(Main.GetStrValueIsDBNull(rowOZ(TryCast(RUP.Plan.ControlsColl.Item(1), CControlType).ExtShortName)), Main.GetStrImestrNum((i - 1) * RUP.CountI + II)) > 0, MinHourseForEx, 0)
                                For Each VZ As cVidZan In RUPNew.Plan.CollVZ
                                    If VZ.TypeID = 1 Then
                                        rowOZ.Item(VZ.AttrH & ((i - 1) * CountI + II)) = 6
                                        Exit For
                                    End If
                                Next
                                II += 1
                            End While
                        End If
                        i += 1
                    End While
                Next
            Else
                ' Without that stretch, only the exam column of these rows is reset, for every
                ' course, to MinHourseForEx or 0 by the same symbol test.
                For Each rowOZ As DataRow In DTableOZ.Select("IsWithoutZET=true or isPhizk=true", "Index ASC")
                    i = FCourse
                    While i <= LCourse
                        Dim II As Integer = 1
                        While II <= CountI
                            rowOZ.Item(RUPNew.Plan.GetVZ(108).AttrH & ((i - 1) * CountI + II)) = IIf(InStr(Main.GetStrValueIsDBNull(rowOZ(TryCast(RUP.Plan.ControlsColl.Item(1), CControlType).ExtShortName)), Main.GetStrImestrNum((i - 1) * RUP.CountI + II)) > 0, MinHourseForEx, 0)
                            II += 1
                        End While
                        i += 1
                    End While
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prices each control in a row at a fixed rate instead of sharing out exam days: exam column =
    ''' kind 1 count × HoursEx + kind 2 count × HoursZach + kind 3 count × HoursZachO. Example: one
    ''' kind 1 and two kind 2 symbols give HoursEx + 2 × HoursZach. Term columns are filled only
    ''' when CountI exceeds 1, and session columns ("_S") only when CountS is positive. Both can
    ''' run, and neither runs for CountI 1 with no sessions.
    ''' </summary>
    Private Sub CalculateHoursSRSandExZ(ByVal vIDProfil As Integer, Optional ByVal IsWithoutB As Boolean = False)

        Dim strProfil As String

        If IsWithoutB = True Then
            strProfil = "IsNull(IDProfil,0)=" & vIDProfil
        Else
            strProfil = "(IsNull(IDProfil,0)=" & Main.GetValueIsDBNull(RUPNew.MyPlanRow("КодООП")) & " or IsNull(IDProfil,0)=" & vIDProfil & ")"
        End If

        Dim D_RowsO2 As DataRow() = Me.DTableOZ.Select(IIf(RUP.EduSPO_NPO = False, "IsWithoutZET=false and isPhizk=false and ", "") & strProfil, "Index ASC")

        Dim D_RowsO As DataRow()


        If RUPNew.CountI > 1 Then
            D_RowsO = D_RowsO2


            For Each rowOZ As DataRow In D_RowsO
                Dim i = FCourse
                While i <= LCourse
                    Dim II As Integer = 1
                    While II <= CountI
                        rowOZ.Item(RUPNew.Plan.GetVZ(108).AttrH & ((i - 1) * CountI + II)) = _
                        CountSymbolInRow(rowOZ, Main.GetStrImestrNum((i - 1) * RUP.CountI + II), 1) * HoursEx + _
                        CountSymbolInRow(rowOZ, Main.GetStrImestrNum((i - 1) * RUP.CountI + II), 2) * HoursZach + _
                        CountSymbolInRow(rowOZ, Main.GetStrImestrNum((i - 1) * RUP.CountI + II), 3) * HoursZachO

                        II += 1
                    End While
                    i += 1
                End While
            Next

            ' The no-credit and physical-training rows get the same formula, selected without the
            ' profile or EduSPO_NPO filter.
            Dim D_RowsOT As DataRow() = Me.DTableOZ.Select("IsWithoutZET=true or isPhizk=true", "Index ASC")

            For Each rowOZ As DataRow In D_RowsOT
                Dim i = FCourse
                While i <= LCourse
                    Dim II As Integer = 1
                    While II <= CountI
                        rowOZ.Item(RUPNew.Plan.GetVZ(108).AttrH & ((i - 1) * CountI + II)) = _
                          CountSymbolInRow(rowOZ, Main.GetStrImestrNum((i - 1) * RUP.CountI + II), 1) * HoursEx + _
                          CountSymbolInRow(rowOZ, Main.GetStrImestrNum((i - 1) * RUP.CountI + II), 2) * HoursZach + _
                          CountSymbolInRow(rowOZ, Main.GetStrImestrNum((i - 1) * RUP.CountI + II), 3) * HoursZachO

                        II += 1
                    End While
                    i += 1
                End While
            Next

        End If
        ' Session columns count the exam, ЗачетССО and Зачет symbols in the session's Control_S
        ' string. They are numbered (i - 1) * CountS + II rather than by term.
        If RUPNew.CountS > 0 Then

            D_RowsO = D_RowsO2


            For Each rowOZ As DataRow In D_RowsO
                Dim i = FCourse
                While i <= LCourse
                    Dim II As Integer = 1
                    While II <= RUPNew.CountS
                        rowOZ.Item(RUPNew.Plan.GetVZ(108).AttrH & "_S" & ((i - 1) * RUPNew.CountS + II)) = _
                        RUPNew.ModulPlan.CountSymbol(Main.GetStrValueIsDBNull(rowOZ("Control_S" & ((i - 1) * RUPNew.CountS + II))), RUPNew.Plan.GetControl(ControlType.Экзамен).ControlSymbol) * HoursEx + _
                        RUPNew.ModulPlan.CountSymbol(Main.GetStrValueIsDBNull(rowOZ("Control_S" & ((i - 1) * RUPNew.CountS + II))), RUPNew.Plan.GetControl(ControlType.ЗачетССО).ControlSymbol) * HoursZach + _
                        RUPNew.ModulPlan.CountSymbol(Main.GetStrValueIsDBNull(rowOZ("Control_S" & ((i - 1) * RUPNew.CountS + II))), RUPNew.Plan.GetControl(ControlType.Зачет).ControlSymbol) * HoursZachO


                        II += 1
                    End While
                    i += 1
                End While
            Next

            Dim D_RowsOT As DataRow() = Me.DTableOZ.Select("IsWithoutZET=true or isPhizk=true", "Index ASC")

            For Each rowOZ As DataRow In D_RowsOT
                Dim i = FCourse
                While i <= LCourse
                    Dim II As Integer = 1
                    While II <= RUPNew.CountS
                        rowOZ.Item(RUPNew.Plan.GetVZ(108).AttrH & "_S" & ((i - 1) * RUPNew.CountS + II)) = _
                        RUPNew.ModulPlan.CountSymbol(Main.GetStrValueIsDBNull(rowOZ("Control_S" & ((i - 1) * RUPNew.CountS + II))), RUPNew.Plan.GetControl(ControlType.Экзамен).ControlSymbol) * HoursEx + _
                        RUPNew.ModulPlan.CountSymbol(Main.GetStrValueIsDBNull(rowOZ("Control_S" & ((i - 1) * RUPNew.CountS + II))), RUPNew.Plan.GetControl(ControlType.ЗачетССО).ControlSymbol) * HoursZach + _
                        RUPNew.ModulPlan.CountSymbol(Main.GetStrValueIsDBNull(rowOZ("Control_S" & ((i - 1) * RUPNew.CountS + II))), RUPNew.Plan.GetControl(ControlType.Зачет).ControlSymbol) * HoursZachO


                        II += 1
                    End While
                    i += 1
                End While
            Next

        End If

    End Sub

    ''' <summary>
    ''' For each selected row, course 1 to CountC, term and hour type (cVidZan), hands
    ''' CalculateAdditionalHoursEx every Inter, Dist or PrPreparing column that is both flagged and
    ''' supported by the type. Returns at once when no flag is set. The empty filter used under
    ''' EduSPO_NPO selects every row.
    ''' </summary>
    Private Sub CalculateAdditionalHours(ByVal calc_inter As Boolean, ByVal calc_distr As Boolean, ByVal calc_prprep As Boolean)

        If calc_inter = False And calc_distr = False And calc_prprep = False Then Return

        Dim D_RowsO As DataRow() = Me.DTableOZ.Select(IIf(RUP.EduSPO_NPO = False, "IsWithoutZET=false and isPhizk=false", ""))
        Dim DiscO As DataRow
        DiscO = Nothing
        Dim i As Integer
        Dim ii As Integer
        For Each rowOZ As DataRow In D_RowsO
            ' DiscO, the DTableO row with the same ID, supplies the proportions, so every
            ' processed row needs such a twin.
            DiscO = Me.DTableO.Rows.Find(rowOZ("ID"))
            For i = 1 To CountC
                For ii = 1 To CountI
                    Dim main_col As String
                    Dim col As String
                    For Each VZ As cVidZan In RUPNew.Plan.CollVZ
                        ' Type ID 107 stores its hours under a "Часов" prefix, so its base and
                        ' extra column names both carry it.
                        main_col = IIf(VZ.ID = 107, "Часов", "")
                        col = main_col & VZ.AttrH & ((i - 1) * CountI + ii)
                        Dim col_dop As String = ""
                        If calc_inter = True Then
                            If VZ.HasInter = True Then
                                col_dop = main_col & VZ.AttrH & "Inter" & ((i - 1) * CountI + ii)
                                Me.CalculateAdditionalHoursEx(DiscO, rowOZ, col, col_dop)
                            End If
                        End If
                        If calc_distr = True Then
                            If VZ.HasDistH = True Then
                                col_dop = main_col & VZ.AttrH & "Dist" & ((i - 1) * CountI + ii)
                                Me.CalculateAdditionalHoursEx(DiscO, rowOZ, col, col_dop)
                            End If

                        End If
                        If calc_prprep = True Then
                            If VZ.HasPrPreparing = True Then
                                col_dop = main_col & VZ.AttrH & "PrPreparing" & ((i - 1) * CountI + ii)
                                Me.CalculateAdditionalHoursEx(DiscO, rowOZ, col, col_dop)
                            End If

                        End If
                    Next
                Next
            Next
        Next

    End Sub

    ''' <summary>
    ''' Gives DiscOZ's extra column the same share of its base hours as DiscO has, rounded to an
    ''' even number, then caps it at DiscOZ's base hours. For a missing column the ?. test yields
    ''' Nothing, which If treats as false, so missing and read-only columns are both skipped.
    ''' </summary>
    Private Sub CalculateAdditionalHoursEx(ByVal DiscO As DataRow, ByVal DiscOZ As DataRow, ByVal cl_name_orig As String, ByVal cl_name_dop As String)

        If DiscOZ.Table.Columns(cl_name_dop)?.ReadOnly = False Then
            If Main.GetValueIsDBNull(DiscO(cl_name_orig)) > 0 Then
                ' CInt rounds half to even at each step. Example: DiscO with 12 extra of 36 base
                ' and DiscOZ base 54 give 18, halved to 9 and doubled back to 18; a raw 17.4
                ' rounds to 17, halves to 8.5, rounds to 8 and ends as 16.
                DiscOZ(cl_name_dop) = CInt(CInt(Main.GetValueIsDBNull(DiscO(cl_name_dop)) / Main.GetValueIsDBNull(DiscO(cl_name_orig)) * Main.GetValueIsDBNull(DiscOZ(cl_name_orig))) / 2) * 2
            End If
            ' When DiscO has no base hours the old extra value is kept, but this cap still applies
            ' to it.
            If Main.GetValueIsDBNull(DiscOZ(cl_name_dop)) > Main.GetValueIsDBNull(DiscOZ(cl_name_orig)) Then
                DiscOZ(cl_name_dop) = DiscOZ(cl_name_orig)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same proportional rule as CalculateAdditionalHoursEx, written inline for Inter
    ''' columns only, over all courses 1 to CountC.
    ''' </summary>
    Private Sub CalculateInterHours()
        Dim D_RowsO As DataRow() = Me.DTableOZ.Select(IIf(RUP.EduSPO_NPO = False, "IsWithoutZET=false and isPhizk=false", ""))
        Dim DiscO As DataRow
        DiscO = Nothing
        Dim i As Integer
        Dim ii As Integer
        For Each rowOZ As DataRow In D_RowsO
            DiscO = Me.DTableO.Rows.Find(rowOZ("ID"))
            For i = 1 To CountC
                For ii = 1 To CountI
                    For Each VZ As cVidZan In RUPNew.Plan.CollVZ
                        If VZ.HasInter = True Then
                            Dim main_col As String
                            Dim col As String
                            Dim col_dop As String
                            main_col = IIf(VZ.ID = 107, "Часов", "")

                            col = main_col & VZ.AttrH & ((i - 1) * CountI + ii)
                            col_dop = main_col & VZ.AttrH & "Inter" & ((i - 1) * CountI + ii)
                            If rowOZ.Table.Columns(col_dop)?.ReadOnly = False Then
                                If Main.GetValueIsDBNull(DiscO(col)) > 0 Then
                                    rowOZ(col_dop) = CInt(CInt(Main.GetValueIsDBNull(DiscO(col_dop)) / Main.GetValueIsDBNull(DiscO(col)) * Main.GetValueIsDBNull(rowOZ(col))) / 2) * 2
                                End If
                                If Main.GetValueIsDBNull(rowOZ(col_dop)) > Main.GetValueIsDBNull(rowOZ(col)) Then
                                    rowOZ(col_dop) = rowOZ(col)
                                End If
                            End If
                        End If
                    Next
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Dist-column counterpart of CalculateInterHours, with the same share, even rounding and cap.
    ''' </summary>
    Private Sub CalculateDistHours()

        Dim D_RowsO As DataRow() = Me.DTableOZ.Select(IIf(RUP.EduSPO_NPO = False, "IsWithoutZET=false and isPhizk=false", ""))
        Dim DiscO As DataRow
        DiscO = Nothing
        Dim i As Integer
        Dim ii As Integer
        For Each rowOZ As DataRow In D_RowsO
            DiscO = Me.DTableO.Rows.Find(rowOZ("ID"))
            For i = 1 To CountC
                For ii = 1 To CountI
                    For Each VZ As cVidZan In RUPNew.Plan.CollVZ
                        If VZ.HasDistH = True Then
                            Dim main_col As String
                            Dim col As String
                            Dim col_dop As String
                            main_col = IIf(VZ.ID = 107, "Часов", "")

                            col = main_col & VZ.AttrH & ((i - 1) * CountI + ii)
                            col_dop = main_col & VZ.AttrH & "Dist" & ((i - 1) * CountI + ii)
                            If rowOZ.Table.Columns(col_dop)?.ReadOnly = False Then
                                If Main.GetValueIsDBNull(DiscO(col)) > 0 Then
                                    rowOZ(col_dop) = CInt(CInt(Main.GetValueIsDBNull(DiscO(col_dop)) / Main.GetValueIsDBNull(DiscO(col)) * Main.GetValueIsDBNull(rowOZ(col))) / 2) * 2
                                End If
                                If Main.GetValueIsDBNull(rowOZ(col_dop)) > Main.GetValueIsDBNull(rowOZ(col)) Then
                                    rowOZ(col_dop) = rowOZ(col)
                                End If
                            End If
                        End If
                    Next
                Next
            Next
        Next

    End Sub

End Class
