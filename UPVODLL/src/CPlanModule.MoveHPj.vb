' Moves a discipline row's project hours one semester or one session forward or back, keeping the
' totals and control-form markers in step. It also imports project data and keeps per-course
' control totals in line with their session rows. MoveHPj and MoveHPjSes turn a course and a
' position within it into a flat index. If the neighbour is occupied they ask the user how to
' merge, then sum or copy the source columns into the target, clear the source and refresh the
' totals. ProjectImportData first scans all disciplines with DataInBlockH for any hours, then
' passes that single flag to ImportDataForDisc for every discipline.
Imports SOLBEFEN.DB
Imports DRANOLOR.ui

Partial Public Class CPlanModule


    ''' <summary>
    ''' Keeps the course-level rows (session null or 0) for one object, work kind and course equal
    ''' to the sum of that course's per-session rows. With a zero sum the course rows are deleted.
    ''' With a nonzero sum the first existing course row takes the sum, and if there is none,
    ''' AddContrl adds one.
    ''' </summary>
    Private Sub CorrectItogCtrl(ByVal c As Integer, ByVal ID As Integer, ByVal ctrlID As Integer)
        Dim vRes() As DataRow = RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & ID & " and КодВидаРаботы=" & ctrlID & " and Курс=" & c & " and IsNull(Сессия,0)=0")
        Dim sum As Integer = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & ID & " and КодВидаРаботы=" & ctrlID & " and Курс=" & c & " and IsNull(Сессия,0) <> 0"))
        If sum = 0 Then
            For i = vRes.Length - 1 To 0 Step -1
                vRes(i).Delete()
            Next
        ElseIf vRes.Length > 0 Then
            vRes(0).Item("Количество") = sum
        Else
            AddContrl(ID, c, 1, 0, ctrlID, sum, False)
        End If
    End Sub

    Public Function MoveHPj(ByVal vRow As DataRow, ByVal C As Integer, ByVal Im As Integer, ByVal iStep As Integer) As Boolean
        ' Flat semester index across the plan: with CountI = 2, course 2 semester 1 gives ii = 3.
        ' The total i = CountC * CountI is the last valid index.
        Dim ii As Integer = (C - 1) * Me.CountI + Im
        Dim i As Integer = Me.CountC * Me.CountI
        Dim j As Integer = ii + iStep


        ' A forward step past the last semester, or any step below index 1, is refused with a
        ' message before the row is touched.
        If j > i And iStep = 1 Then
            MsgBox("Невозможно перести данные. Перейдите не в последний семестр.")
            Return False
        End If

        If j < 1 Then
            MsgBox("Невозможно перести данные. Перейдите не в первый семестр.")
            Return False
        End If
        ' Converts the flat index back to course and semester: j = 4 with CountI = 2 gives C2 = 3
        ' \ 2 + 1 = 2 and Im2 = 4 - 2 = 2.
        Dim C2 As Integer = (j - 1) \ Me.CountI + 1
        Dim Im2 As Integer = j - (C2 - 1) * Me.CountI

        Dim bReplace As Boolean = False
        ' The target counts as occupied when its hours total or its ZET column holds a value; the
        ' index expression equals j. An empty target leaves bReplace False, so the copy branch
        ' overwrites it.
        If Not IsDBNull(vRow("ЧасовИтогоPj" & ((C2 - 1) * Me.CountI + Im2))) Or Not IsDBNull(vRow("ZETPj" & ((C2 - 1) * Me.CountI + Im2))) Then
            ' Yes sets bReplace and so takes the summing branch below. No takes the copy branch,
            ' and Cancel leaves the row unchanged.
            Select Case MsgBox(If((iStep = 1), "Следующий", "Предыдущий") + _
                " семестр не пустой. Выберите способ переноса данных " + vbCrLf + _
                "(Да) суммировать данные, (Нет) заменить данные, (Отмена) отменить действие", _
                MsgBoxStyle.YesNoCancel, "Перенос данных")
                Case MsgBoxResult.Cancel
                    Return False
                Case MsgBoxResult.No
                    bReplace = False
                Case MsgBoxResult.Yes
                    bReplace = True
            End Select

        End If
        If bReplace Then
            ' IsWithoutZET decides which total is carried: hours when set, ZET otherwise. The
            ' other total column is not merged.
            If GetValueIsDBNull(vRow("IsWithoutZET")) Then
                vRow("ЧасовИтогоPj" & j) = SetValueIsDBNull(GetValueIsDBNull(vRow("ЧасовИтогоPj" & j)) + GetValueIsDBNull(vRow("ЧасовИтогоPj" & ii)))
            Else
                vRow("ZETPj" & j) = SetValueIsDBNull(GetValueIsDBNull(vRow("ZETPj" & j)) + GetValueIsDBNull(vRow("ZETPj" & ii)))
            End If

            Dim objVZ As cVidZan
            For Each objVZ In Me.ParentPlan.CollVZ
                If objVZ.InAudN Then
                    vRow(objVZ.AttrH & "Pj" & j) = SetValueIsDBNull(GetValueIsDBNull(vRow(objVZ.AttrH & "Pj" & j)) + GetValueIsDBNull(vRow(objVZ.AttrH & "Pj" & ii)))
                End If
            Next
            Dim objTL As CControlType
            For Each objTL In Me.ParentPlan.ControlsColl
                Dim s As String = GetStrValueIsDBNull(vRow(objTL.ExtShortName))
                ' Left keeps the text up to and including the found position, and the target
                ' marker is spliced in after it. Both markers then sit side by side until the
                ' clearing loop below removes the source marker.
                Dim iPos As Integer = InStr(s, GetStrImestrNum(ii))
                If iPos > 0 Then
                    s = Left(s, iPos) & GetStrImestrNum(j) & Mid(s, iPos + 1)
                End If
                vRow(objTL.ExtShortName) = SetStrValueIsDBNull(s)
            Next
        Else
            If GetValueIsDBNull(vRow("IsWithoutZET")) Then
                vRow("ЧасовИтогоPj" & j) = vRow("ЧасовИтогоPj" & ii)
            Else
                vRow("ZETPj" & j) = vRow("ZETPj" & ii)
            End If

            Dim objVZ As cVidZan
            For Each objVZ In Me.ParentPlan.CollVZ
                If objVZ.InAudN Then
                    vRow(objVZ.AttrH & "Pj" & j) = vRow(objVZ.AttrH & "Pj" & ii)
                End If
            Next
            Dim objTL As CControlType
            For Each objTL In Me.ParentPlan.ControlsColl
                Dim s As String = GetStrValueIsDBNull(vRow(objTL.ExtShortName))
                ' Copy mode swaps every occurrence of the source marker for the target marker and
                ' writes the column only when a change is made.
                If InStr(s, GetStrImestrNum(ii)) > 0 Then
                    s = Replace(s, GetStrImestrNum(ii), GetStrImestrNum(j))
                    vRow(objTL.ExtShortName) = SetStrValueIsDBNull(s)
                End If

            Next
        End If

        ' Whichever branch ran, the source semester is emptied: its totals, its in-class hours and
        ' its marker. ChangeControls runs only for control types whose text still held the source
        ' marker at this point.
        vRow("ZETPj" & ii) = DBNull.Value
        vRow("ЧасовИтогоPj" & ii) = DBNull.Value

        Dim objVZ2 As cVidZan
        For Each objVZ2 In Me.ParentPlan.CollVZ
            If objVZ2.InAudN Then
                vRow(objVZ2.AttrH & "Pj" & ii) = DBNull.Value
            End If
        Next
        Dim objTL2 As CControlType
        For Each objTL2 In Me.ParentPlan.ControlsColl
            Dim s As String = GetStrValueIsDBNull(vRow(objTL2.ExtShortName))
            If InStr(s, GetStrImestrNum(ii)) > 0 Then
                s = Replace(s, GetStrImestrNum(ii), "")
                vRow(objTL2.ExtShortName) = SetStrValueIsDBNull(s)
                ChangeControls(objTL2, vRow)
            End If
        Next

        ' The target semester's hour total is recomputed by FillImestrItogHoursPj only in ZET
        ' mode.
        If Not GetValueIsDBNull(vRow("IsWithoutZET")) Then _
            FillImestrItogHoursPj(vRow.Item("ID"), vRow.Item("Levelnum"), C2, Im2)

        ' Refreshes both the vacated semester and the filled one.
        UpdateInformAboutDiscIm(vRow, C, Im, True)
        UpdateInformAboutDiscIm(vRow, C2, Im2, True)
        C = C2
        Im = Im2
        Return True
    End Function

    Public Function MoveHPjSes(ByVal vRow As DataRow, ByVal C As Integer, ByVal Im As Integer, ByVal iStep As Integer) As Boolean
        ' Same flat-index scheme as MoveHPj, counted in sessions per course. With CountS = 3,
        ' course 1 session 3 gives ii = 3, and a forward step gives j = 4, C2 = 2, Im2 = 1.
        Dim ii As Integer = (C - 1) * Me.CountS + Im
        Dim i As Integer = Me.CountC * Me.CountS
        Dim j As Integer = ii + iStep


        If j > i And iStep = 1 Then
            MsgBox("Невозможно перести данные. Перейдите не в последнюю сессию.")
            Return False
        End If

        If j < 1 Then
            MsgBox("Невозможно перести данные. Перейдите не в первую сессию.")
            Return False
        End If

        Dim C2 As Integer = (j - 1) \ Me.CountS + 1
        Dim Im2 As Integer = j - (C2 - 1) * Me.CountS

        Dim bReplace As Boolean = False
        ' Only the session hours total decides whether the target is occupied.
        If Not IsDBNull(vRow("ЧасовИтогоPj_S" & ((C2 - 1) * Me.CountS + Im2))) Then
            Select Case MsgBox(If((iStep = 1), "Следующая", "Предыдущая") + _
                " сессия не пустая. Выберите способ переноса данных " + vbCrLf + _
                "(Да) суммировать данные, (Нет) заменить данные, (Отмена) отменить действие", _
                MsgBoxStyle.YesNoCancel, "Перенос данных")
                Case MsgBoxResult.Cancel
                    Return False
                Case MsgBoxResult.No
                    bReplace = False
                Case MsgBoxResult.Yes
                    bReplace = True
            End Select

        End If
        ' Summing covers only the InAudN hour columns. The session total is not summed here but is
        ' rebuilt by FillSessionItogHoursPj at the end.
        If bReplace Then
            Dim objVZ As cVidZan
            For Each objVZ In Me.ParentPlan.CollVZ
                If objVZ.InAudN Then
                    vRow(objVZ.AttrH & "Pj_S" & j) = SetValueIsDBNull(GetValueIsDBNull(vRow(objVZ.AttrH & "Pj_S" & j)) + GetValueIsDBNull(vRow(objVZ.AttrH & "Pj_S" & ii)))
                End If
            Next
            Dim objTL As CControlType
            For Each objTL In Me.ParentPlan.ControlsColl
                Dim s As String = GetStrValueIsDBNull(vRow(objTL.ExtShortName))
                ' Session control markers are course numbers, so they change only when the move
                ' crosses into another course (C differs from C2). Within one course they are left
                ' as they are.
                Dim iPos As Integer = InStr(s, C.ToString)
                If iPos > 0 And Not (C = C2) Then
                    s = Left(s, iPos) & C2.ToString & Mid(s, iPos + 1)
                End If
                vRow(objTL.ExtShortName) = SetStrValueIsDBNull(s)
            Next
        Else
            Dim objVZ As cVidZan
            For Each objVZ In Me.ParentPlan.CollVZ
                If objVZ.InAudN Then
                    vRow(objVZ.AttrH & "Pj_S" & j) = vRow(objVZ.AttrH & "Pj_S" & ii)
                End If
            Next
            Dim objTL As CControlType
            For Each objTL In Me.ParentPlan.ControlsColl
                Dim s As String = GetStrValueIsDBNull(vRow(objTL.ExtShortName))
                If InStr(s, C.ToString) > 0 And (Not (C = C2)) Then
                    s = Replace(s, C.ToString, C2.ToString)
                    vRow(objTL.ExtShortName) = SetStrValueIsDBNull(s)
                End If

            Next
        End If


        ' Clears the source session's total and in-class hours. Its course marker is removed, with
        ' ChangeControls called, only when the course changed.
        vRow("ЧасовИтогоPj_S" & ii) = DBNull.Value
        Dim objVZ2 As cVidZan
        For Each objVZ2 In Me.ParentPlan.CollVZ
            If objVZ2.InAudN Then
                vRow(objVZ2.AttrH & "Pj_S" & ii) = DBNull.Value
            End If
        Next
        Dim objTL2 As CControlType
        For Each objTL2 In Me.ParentPlan.ControlsColl
            Dim s As String = GetStrValueIsDBNull(vRow(objTL2.ExtShortName))
            If InStr(s, C.ToString) > 0 And Not (C = C2) Then
                s = Replace(s, C.ToString, "")
                vRow(objTL2.ExtShortName) = SetStrValueIsDBNull(s)
                ChangeControls(objTL2, vRow)
            End If
        Next


        C = C2
        Im = Im2

        ' Rebuilds the target session's totals from the moved hours.
        FillSessionItogHoursPj(vRow.Item("ID"), vRow.Item("Levelnum"), C2, Im2, False)


        Return True

    End Function
    Public Overloads Sub ProjectImportData()
        ' The first pass stops at the first discipline in any level that DataInBlockH reports as
        ' holding hours. bNotEmpty is therefore one flag for the whole plan, not one per
        ' discipline.
        Dim bNotEmpty As Boolean = False
        For L = 1 To RUP.CountLevel
            ' Both passes consider only discipline rows whose Name is not empty.
            For Each drDisc As DataRow In RUP.ModulPlan(L).Select("TypeObject=" & ОбъектРУП.Дисциплина & " and Name<>''")
                bNotEmpty = Me.DataInBlockH(drDisc)
                If bNotEmpty Then Exit For
            Next
            If bNotEmpty Then Exit For
        Next

        For L = 1 To RUP.CountLevel
            For Each drDisc As DataRow In RUP.ModulPlan(L).Select("TypeObject=" & ОбъектРУП.Дисциплина & " and Name<>''")
                Me.ImportDataForDisc(drDisc, bNotEmpty)
            Next
        Next

    End Sub
    ''' <summary>
    ''' Reports whether any semester of the discipline reaches 0.75 by singleHToHInW, using that
    ''' course and semester's nW_T and nD_T from fRUP.GYP.
    ''' </summary>
    Private Function DataInBlockH(ByVal Disc As DataRow) As Boolean
        For i = 1 To Me.CountC
            For j = 1 To Me.CountI
                Dim nW_T As Integer = Me.fRUP.GYP(i)(j).nW_T
                Dim nD_T As Integer = Me.fRUP.GYP(i)(j).nD_T
                Dim nr As Decimal = 0
                Dim objVZ As cVidZan
                For Each objVZ In Me.fParentPlan.CollVZ
                    If objVZ.InAudN Then
                        ' nr starts at 0 for each semester and is fed back into singleHToHInW with
                        ' each in-class kind's hours, so the threshold is tested after every kind.
                        ' The column name uses the plain flat index without the Pj suffix.
                        nr = Me.singleHToHInW(CDec(GetValueIsDBNull(Disc(objVZ.AttrH & Me.CountI * (i - 1) + j))), nr, nW_T, nD_T)
                        If CDbl(nr) >= 0.75 Then
                            Return True
                        End If
                    End If
                Next
            Next
        Next
        Return False
    End Function

End Class
