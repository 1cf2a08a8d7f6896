' Moves all hour values of one plan row from one session to a neighbouring session picked by
' GetRecipientSes, either adding them to the target or overwriting it, and then clears the source
' session. A session is addressed by the flat number (course - 1) * CountS + session, and that
' number is appended to the "_S" column names. After the row's own columns, the matching
' ПланыНовыеЧасы control records are moved. Course-level amounts also move when the source course
' is left with no session hours. A chain of Fill*, UpdateInform* and FillAltDisc calls then
' recalculates totals for the row, its parent and its sibling rows.
Imports SOLBEFEN

Partial Public Class CPlanModule
    'Перемещение часов дисциплины из одной сессии в другую внутри одного модуля
    Public Function MoveHSes(ByVal vRow As System.Data.DataRow, ByVal C As Integer, ByVal Im As Integer, ByVal iStep As Integer) As Boolean
        ' Flat number of the source session: with CountS = 2, C = 2 and Im = 1 it gives tNum = 3,
        ' so the source columns end in "_S3".
        Dim tNum As Integer = (C - 1) * CountS + Im
        ' Highest valid flat number, used as the upper bound for the recipient session.
        Dim CountSes As Integer = CountC * CountS
        Dim NewNum As Integer = GetRecipientSes(tNum, iStep)
        Dim pr As System.Data.DataRow = Nothing
        ' Both out-of-range cases return False before anything in the row is changed.
        If NewNum > CountSes Then
            MsgBox("Невозможно перести данные. Перейдите не в последнюю сессию последнего курса.")
            Return False
        ElseIf NewNum < 1 Then
            MsgBox("Невозможно перести данные. Перейдите не в первую сессию первого курса.")
            Return False
        End If

        ' Stays False when the target total is null, so an empty target receives a plain copy
        ' instead of a sum.
        Dim bMove As Boolean = False
        ' This inverts the flat number. With CountS = 2 and NewNum = 6, newC = 5 \ 2 + 1 = 3 and
        ' newIm = 6 - 2 * 2 = 2.
        Dim newC As Integer = (NewNum - 1) \ CountS + 1
        Dim newIm As Integer = NewNum - (newC - 1) * CountS

        ' The column number rebuilt here equals NewNum. Only the total column decides whether the
        ' user is asked; other target columns are overwritten without a prompt when this total is
        ' null.
        If Not IsDBNull(vRow("ЧасовИтого_S" & CStr((newC - 1) * CountS + newIm))) Then
            Dim i As Integer = MsgBox(If(iStep = 1, "Следующая", "Предыдущая") & " сессия не пустая. Выберите способ переноса данных " & vbNewLine & "(Да) суммировать данные, (Нет) заменить данные, (Отмена) отменить действие", MsgBoxStyle.YesNoCancel, "Перенос данных")
            Select Case i
                Case MsgBoxResult.Cancel
                    Return False
                Case MsgBoxResult.Yes
                    bMove = True
                Case MsgBoxResult.No
                    bMove = False
                Case Else
                    Exit Select
            End Select
        End If

        ' Summing mode: each target column becomes target plus source, read through
        ' GetValueIsDBNull and written back through SetValueIsDBNull.
        If bMove Then
            vRow("ЧасовИтого_S" & CStr(NewNum)) = SetValueIsDBNull(GetValueIsDBNull(vRow("ЧасовИтого_S" & CStr(NewNum))) + GetValueIsDBNull(vRow("ЧасовИтого_S" & CStr(tNum))))
            For Each vidzanObj As cVidZan In ParentPlan.CollVZ
                Dim ostr As String = ""
                ' For the work type with ID 107, the Inter, Dist and PrPreparing column names get
                ' the prefix "Часов", and its plain "_S" column is not touched here.
                If vidzanObj.ID = 107 Then
                    ostr = "Часов"
                End If
                If vidzanObj.ID <> 107 Then
                    vRow(vidzanObj.AttrH & "_S" & CStr(NewNum)) = SetValueIsDBNull(GetValueIsDBNull(vRow(vidzanObj.AttrH & "_S" & CStr(NewNum))) + GetValueIsDBNull(vRow(vidzanObj.AttrH & "_S" & CStr(tNum))))
                End If
                ' The Pj column exists only for work types flagged InAudN, so each optional column
                ' is guarded by its own flag.
                If vidzanObj.InAudN Then
                    vRow(vidzanObj.AttrH & "Pj_S" & CStr(NewNum)) = SetValueIsDBNull(GetValueIsDBNull(vRow(vidzanObj.AttrH & "Pj_S" & CStr(NewNum))) + GetValueIsDBNull(vRow(vidzanObj.AttrH & "Pj_S" & CStr(tNum))))
                End If

                If vidzanObj.HasInter Then
                    vRow(ostr & vidzanObj.AttrH & "Inter_S" & CStr(NewNum)) = SetValueIsDBNull(GetValueIsDBNull(vRow(ostr & vidzanObj.AttrH & "Inter_S" & CStr(NewNum))) + GetValueIsDBNull(vRow(ostr & vidzanObj.AttrH & "Inter_S" & CStr(tNum))))
                End If
                If vidzanObj.HasDistH Then
                    vRow(ostr & vidzanObj.AttrH & "Dist_S" & CStr(NewNum)) = SetValueIsDBNull(GetValueIsDBNull(vRow(ostr & vidzanObj.AttrH & "Dist_S" & CStr(NewNum))) + GetValueIsDBNull(vRow(ostr & vidzanObj.AttrH & "Dist_S" & CStr(tNum))))
                End If
                If vidzanObj.HasPrPreparing Then
                    vRow(ostr & vidzanObj.AttrH & "PrPreparing_S" & CStr(NewNum)) = SetValueIsDBNull(GetValueIsDBNull(vRow(ostr & vidzanObj.AttrH & "PrPreparing_S" & CStr(NewNum))) + GetValueIsDBNull(vRow(ostr & vidzanObj.AttrH & "PrPreparing_S" & CStr(tNum))))
                End If
            Next
        Else
            ' Replace mode copies the raw values, so a null source makes the target null as well.
            vRow("ЧасовИтого_S" & CStr(NewNum)) = vRow("ЧасовИтого_S" & CStr(tNum))
            For Each vidzanObj As cVidZan In ParentPlan.CollVZ
                Dim ostr As String = ""
                If vidzanObj.ID = 107 Then
                    ostr = "Часов"
                End If
                If vidzanObj.ID <> 107 Then
                    vRow(vidzanObj.AttrH & "_S" & CStr(NewNum)) = vRow(vidzanObj.AttrH & "_S" & CStr(tNum))
                End If

                If vidzanObj.InAudN Then
                    vRow(vidzanObj.AttrH & "Pj_S" & CStr(NewNum)) = vRow(vidzanObj.AttrH & "Pj_S" & CStr(tNum))
                End If

                If vidzanObj.HasInter Then
                    vRow(ostr & vidzanObj.AttrH & "Inter_S" & CStr(NewNum)) = vRow(ostr & vidzanObj.AttrH & "Inter_S" & CStr(tNum))
                End If
                If vidzanObj.HasDistH Then
                    vRow(ostr & vidzanObj.AttrH & "Dist_S" & CStr(NewNum)) = vRow(ostr & vidzanObj.AttrH & "Dist_S" & CStr(tNum))
                End If
                If vidzanObj.HasPrPreparing Then
                    vRow(ostr & vidzanObj.AttrH & "PrPreparing_S" & CStr(NewNum)) = vRow(ostr & vidzanObj.AttrH & "PrPreparing_S" & CStr(tNum))
                End If
            Next
        End If

        Dim nRows() As dsSOLBEFEN.ПланыНовыеЧасыRow = Nothing
        For Each ctrlObj As CControlType In ParentPlan.ControlsColl
            ' Control records of this row and control type that sit in the source course and
            ' session.
            Dim rRows() As dsSOLBEFEN.ПланыНовыеЧасыRow = CType(RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & GetValueIsDBNull(vRow("ID")) & " and КодВидаРаботы=" & ctrlObj.Code & " and Курс=" & C & " and Сессия=" & Im), dsSOLBEFEN.ПланыНовыеЧасыRow())
            For Each rRow As dsSOLBEFEN.ПланыНовыеЧасыRow In rRows
                ' The target lookup runs again for each source record. If the target has no
                ' record, the first source record is relabelled to the new course and session, and
                ' any later source record finds it and is merged into it.
                nRows = CType(RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & GetValueIsDBNull(vRow("ID")) & " and КодВидаРаботы=" & ctrlObj.Code & " and Курс=" & newC & " and Сессия=" & newIm), dsSOLBEFEN.ПланыНовыеЧасыRow())
                If nRows.Length = 0 Then
                    rRow.Курс = CShort(newC)
                    rRow.Сессия = CByte(newIm)
                Else
                    ' Summing adds the two counts, while replace mode keeps only the source count.
                    nRows(0).Количество = CSng(If(bMove, GetValueIsDBNull(nRows(0)("Количество")) + GetValueIsDBNull(rRow("Количество")), GetValueIsDBNull(rRow("Количество"))))
                    ' The source record stays in the table with a zero count and is not deleted.
                    rRow.Количество = 0
                End If
            Next
            ' Both courses are corrected because the count may have left one course and entered
            ' the other.
            CorrectItogCtrl(C, CInt(GetValueIsDBNull(vRow("ID"))), ctrlObj.Code)
            CorrectItogCtrl(newC, CInt(GetValueIsDBNull(vRow("ID"))), ctrlObj.Code)

            ' Selects records with no session and a positive count, sorted by course, to rebuild
            ' the text in the ExtShortName column.
            Dim sRows() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = CType(RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & GetValueIsDBNull(vRow("ID")) & " and КодВидаРаботы=" & ctrlObj.Code & " and IsNull(Сессия,0) = 0 AND IsNull(Количество, 0) > 0", "Курс ASC"), SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow())
            ' The text is cleared first and then built by appending GetStrImestrNum(Курс) once per
            ' unit of Количество. For example, course 2 with count 2 and course 3 with count 1
            ' give three pieces in course order.
            vRow(ctrlObj.ExtShortName) = ""
            For Each irow As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In sRows
                For j As Integer = 1 To CInt(GetValueIsDBNull(irow.Количество))
                    vRow(ctrlObj.ExtShortName) += GetStrImestrNum(irow.Курс)
                Next
            Next
        Next

        ' Clearing has to come after the copy loops above, because those loops read the tNum
        ' columns.
        vRow("ЧасовИтого_S" & CStr(tNum)) = DBNull.Value
        vRow("ЧасовИтогоPj_S" & CStr(tNum)) = DBNull.Value
        For Each vidzanObj As cVidZan In ParentPlan.CollVZ
            Dim ostr As String = ""
            If vidzanObj.ID = 107 Then
                ostr = "Часов"
            End If
            If vidzanObj.ID <> 107 Then
                vRow(vidzanObj.AttrH & "_S" & CStr(tNum)) = DBNull.Value
            End If
            If vidzanObj.InAudN Then
                vRow(vidzanObj.AttrH & "Pj_S" & CStr(tNum)) = DBNull.Value
            End If

            If vidzanObj.HasInter Then
                vRow(ostr & vidzanObj.AttrH & "Inter_S" & CStr(tNum)) = DBNull.Value
            End If
            If vidzanObj.HasDistH Then
                vRow(ostr & vidzanObj.AttrH & "Dist_S" & CStr(tNum)) = DBNull.Value
            End If
            If vidzanObj.HasPrPreparing Then
                vRow(ostr & vidzanObj.AttrH & "PrPreparing_S" & CStr(tNum)) = DBNull.Value
            End If
        Next

        ' When set, practice distribution is moved between the courses further below.
        Dim iToZET As Boolean = False
        ' Course-level values are checked only when the move crosses into another course.
        If (RUP.CountS > 0) And (newC <> C) Then
            Dim dSumH As Decimal = 0
            Dim dSumWithoutZet As Decimal = 0
            ' Runs after the source session was cleared, so a zero sum means the source course has
            ' no session hours left.
            For i As Integer = 1 To RUP.CountS
                dSumH += GetValueIsDBNull(vRow("ЧасовИтого_S" & CStr(((C - 1) * RUP.CountS) + i)))
            Next

            ' IsWithoutZET decides whether the course amount is kept in the ЧасовИтого columns or
            ' in the ZET columns.
            If GetValueIsDBNull(vRow("IsWithoutZET")) Then
                dSumWithoutZet = GetValueIsDBNull(vRow("ЧасовИтого" & CStr(C)))
            Else
                dSumWithoutZet = CDec(GetValueIsDBNull(vRow("ZET" & CStr(C))))
            End If

            ' A course with no session hours but a positive course amount moves that amount, along
            ' with Weeks and Days, to the new course in the chosen mode. All six source course
            ' columns are then cleared in both modes.
            If dSumH = 0 And dSumWithoutZet > 0 Then
                If bMove Then
                    If GetValueIsDBNull(vRow("IsWithoutZET")) Then
                        vRow("ЧасовИтогоPj" & CStr(newC)) = SetValueIsDBNull(GetValueIsDBNull(vRow("ЧасовИтогоPj" & CStr(newC))) + GetValueIsDBNull(vRow("ЧасовИтогоPj" & CStr(C))))
                        vRow("ЧасовИтого" & CStr(newC)) = SetValueIsDBNull(GetValueIsDBNull(vRow("ЧасовИтого" & CStr(newC))) + GetValueIsDBNull(vRow("ЧасовИтого" & CStr(C))))
                    Else
                        vRow("ZETPj" & CStr(newC)) = SetValueIsDBNull(GetValueIsDBNull(vRow("ZETPj" & CStr(newC))) + GetValueIsDBNull(vRow("ZETPj" & CStr(C))))
                        vRow("ZET" & CStr(newC)) = SetValueIsDBNull(GetValueIsDBNull(vRow("ZET" & CStr(newC))) + GetValueIsDBNull(vRow("ZET" & CStr(C))))
                    End If
                    vRow("Weeks" & CStr(newC)) = SetValueIsDBNull(GetValueIsDBNull(vRow("Weeks" & CStr(newC))) + GetValueIsDBNull(vRow("Weeks" & CStr(C))))
                    vRow("Days" & CStr(newC)) = SetValueIsDBNull(GetValueIsDBNull(vRow("Days" & CStr(newC))) + GetValueIsDBNull(vRow("Days" & CStr(C))))
                Else
                    If GetValueIsDBNull(vRow("IsWithoutZET")) Then
                        vRow("ЧасовИтого" & CStr(newC)) = vRow("ЧасовИтого" & CStr(C))
                        vRow("ЧасовИтогоPj" & CStr(newC)) = vRow("ЧасовИтогоPj" & CStr(C))
                    Else
                        vRow("ZET" & CStr(newC)) = vRow("ZET" & CStr(C))
                        vRow("ZETPj" & CStr(newC)) = vRow("ZETPj" & CStr(C))
                    End If
                    vRow("Weeks" & CStr(newC)) = vRow("Weeks" & CStr(C))
                    vRow("Days" & CStr(newC)) = vRow("Days" & CStr(C))
                End If
                vRow("ZET" & CStr(C)) = DBNull.Value
                vRow("ZETPj" & CStr(C)) = DBNull.Value
                vRow("ЧасовИтого" & CStr(C)) = DBNull.Value
                vRow("ЧасовИтогоPj" & CStr(C)) = DBNull.Value
                vRow("Weeks" & CStr(C)) = DBNull.Value
                vRow("Days" & CStr(C)) = DBNull.Value
                iToZET = True
            End If
        End If
        ' Recalculates the target session totals and then the row's overall totals.
        FillSessionItogHours(CInt(vRow("ID")), CInt(vRow("Levelnum")), newC, newIm, False)
        FillSessionItogHoursPj(CInt(vRow("ID")), CInt(vRow("Levelnum")), newC, newIm, False)

        FillItogHours(vRow("ID"), vRow("Levelnum"))

        ' Course totals are refilled for both courses only for rows measured in ZET.
        If Not GetValueIsDBNull(vRow("IsWithoutZET")) Then
            FillImestrItogHours(vRow("ID"), vRow("LevelNum"), C, 1)
            FillImestrItogHours(vRow("ID"), vRow("LevelNum"), newC, 1)
        End If

        ' Refreshes the discipline info for both sessions and the new course. The old course is
        ' refreshed only after the optional practice move.
        UpdateInformAboutDiscSes(vRow, C, Im, True)
        UpdateInformAboutDiscSes(vRow, newC, newIm, True)
        UpdateInformAboutDiscIm(vRow, newC, 1, True)
        If (iToZET) Then
            MoveDistrPractice(vRow, C, 1, newC, 1)
        End If

        UpdateInformAboutDiscIm(vRow, C, 1, True)

        ' Rows above the first level have a parent in the table one level up, found by IDParent.
        ' Its session, course, control, ZET and session-row values are refreshed for both the old
        ' and the new position.
        If vRow("Levelnum") > 1 Then
            pr = Me(vRow("LevelNum") - 1).Rows.Find(vRow("IDParent"))
            UpdateInformAboutDiscSes(pr, C, Im, True)
            UpdateInformAboutDiscSes(pr, newC, newIm, True)
            UpdateInformAboutDiscIm(pr, C, 1, True)
            UpdateInformAboutDiscIm(pr, newC, 1, True)
            For Each ctrlType As CControlType In ParentPlan.ControlsColl
                UpdateControlsSesMod(ctrlType, pr, C, Im)
                UpdateControlsSesMod(ctrlType, pr, newC, newIm)
            Next
            FillZETImestr(pr("ID"), pr("Levelnum"), newC, 1, False)
            FillZETImestr(pr("ID"), pr("Levelnum"), C, 1, False)
            FillRowSession(pr("ID"), pr("Levelnum"), newC, newIm, False)
            FillRowSession(pr("ID"), pr("Levelnum"), C, Im, False)
        End If
        ' C and Im are passed ByVal, so these assignments change only the local copies and not the
        ' caller's values.
        C = newC
        Im = newIm

        ' Alternative disciplines are refilled only for a discipline whose plan parameters and
        ' PzType do not allow siblings to differ, and only when the row is neither multiselect nor
        ' a non-equal DV.
        If vRow("VidObject") = [Global].VidObject.Discipline AndAlso Not fRUP.PlanParamRow.IsNotEqualsOther AndAlso Not IsMultiselect(vRow) AndAlso Not IsDVnotEquals(vRow) AndAlso GetValueIsDBNull(vRow("PzType")) = PzType.PzNotEquals Then
            ' Siblings are the other non-empty rows at the same level with the same parent,
            ' excluding rows of type ParentRup.
            Dim altRows() As Data.DataRow = Me(vRow.Item("LevelNum")).Select("ID<>" & vRow.Item("ID") & " and IDParent=" & vRow.Item("IDParent") & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.ParentRup)
            For Each row As Data.DataRow In altRows
                ' Each of the three flags is True when IsEqualsDV is set or when the matching
                ' IsNotEquals parameter is off.
                FillAltDisc(row, (fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsCtrl), (fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsVZ), (fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsOther))
            Next
        End If
        ' True is returned only after the data has moved and every recalculation has finished.
        Return True
    End Function
End Class
