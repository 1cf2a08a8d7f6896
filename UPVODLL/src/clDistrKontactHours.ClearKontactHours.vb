' Moves or clears control-type contact hours on plan rows according to an options table, and
' mirrors every change into the module-plan grid. Each option supplies an object type, a source
' work type (IDCtrl), a control type to clear (IDKontHours or its abbreviation), a target type
' FromID_VZ and a multiplier Hours. Matching rows of ds.ПланыНовыеЧасы are edited in place. The
' cell for the same period in the fRUP.ModulPlan row is then rewritten, and FillImestrHoursVZ
' refreshes the parent level when the row is nested. After all options, the ClZALVEREN helper
' clears its own hours when its flag is set.
Partial Public Class clDistrKontactHours
    ''' <summary>Очиска строки в Ктах</summary>
    Public Sub ClearKontactHours()
        Dim dr() As DataRow
        Dim drNC() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
        Dim drSv() As SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow
        Dim StrSql As String
        ' Work-type code of the control whose hours are cleared for the current plan row. It comes
        ' from the option, or is looked up by abbreviation when the option holds 0.
        Dim ClearIDKontHours As Integer
        ' The options are built on first use; if the table is still empty afterwards, the loop
        ' simply does nothing.
        If Me.dtOptionsTable.Rows.Count = 0 Then Call Me.InitDataTable()
        ' The empty filter returns every option, sorted from the largest FromID_VZ down. When two
        ' options touch the same hours rows, the one with the higher target code edits them first.
        dr = Me.dtOptionsTable.Select("", "FromID_VZ DESC")
        For Each drr As DataRow In dr
            ' Practice-kind condition, appended below only for practice objects that have a
            ' nonzero TypePr.
            StrSql = " and ВидПрактики=" & drr("TypePr")
            Dim drPlanRows() As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow
            ' Selects plan rows of the option's object type that have a non-empty discipline. The
            ' practice-kind condition is added for practices with a kind set, and for class-type
            ' rows only when DetailGiA is on.
            drPlanRows = ds.ПланыСтроки.Select("ТипОбъекта = " & GetValueIsDBNull(drr("IDTypeObject")) & " and Дисциплина<>''" & _
                                        If(GetValueIsDBNull(drr("IDTypeObject")) = SOLBEFEN.[Global].TypeObject.Практика And GetValueIsDBNull(drr("TypePr")) <> 0, StrSql, "") & _
                                        If(GetValueIsDBNull(drr("IDTypeObject")) = SOLBEFEN.[Global].TypeObject.ВидЗаня And fRUP.DetailGiA = True, " and ВидПрактики=" & drr("TypePr"), ""))
            ' Each plan row is matched to its grid row by ID at its nesting level. If none
            ' matches, the later writes to drModulPlan(0) throw inside their Try blocks, so only
            ' the hours table changes.
            For Each drPlanСтроки As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In drPlanRows
                'Код объекта.
                Dim drModulPlan() As DataRow = fRUP.ModulPlan(drPlanСтроки.УровеньВложения).Select("ID =" & drPlanСтроки.Код)
                ' AndAlso binds tighter than OrElse, so when DetailGiA is on every row passes.
                ' Otherwise a state-exam option lets a class-type row through only if its
                ' discipline contains both "госуд" and "экзам". A qualification-work option skips
                ' a class-type row whose name contains neither "квалиф" nor "работ". Matching
                ' ignores case, and rows of other types always pass.
                If fRUP.DetailGiA = True OrElse Not (GetValueIsDBNull(drr("TypePr")) = SOLBEFEN.[Global].CNs.Государственный_экзамен And drPlanСтроки.ТипОбъекта = SOLBEFEN.[Global].TypeObject.ВидЗаня And Not (InStr(drPlanСтроки.Дисциплина, "госуд", CompareMethod.Text) > 0 And _
                    InStr(drPlanСтроки.Дисциплина, "экзам", CompareMethod.Text) > 0)) AndAlso Not (GetValueIsDBNull(drr("TypePr")) = SOLBEFEN.[Global].CNs.Выпускная_квалификационная_работа And drPlanСтроки.ТипОбъекта = SOLBEFEN.[Global].TypeObject.ВидЗаня And InStr(drPlanСтроки.Дисциплина, "квалиф", CompareMethod.Text) = 0 And InStr(drPlanСтроки.Дисциплина, "работ", CompareMethod.Text) = 0) Then

                    ' Source hours are the positive auditorium hours of the option's IDCtrl work
                    ' type on this object. For extramural plans with sessions, only rows with no
                    ' semester are taken.
                    drNC = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & drPlanСтроки.Код & " and КодВидаРаботы=" & GetValueIsDBNull(drr("IDCtrl")) & " and IsNull(Количество,0)>0" & _
                                If(fRUP.ZaochF = True And fRUP.CountS > 0, " and IsNull(Семестр,0)=0", "") & " and КодТипаЧасов=" & SOLBEFEN.[Global].HoursForm.Auditornie)
                    ' Nothing to move or clear for this object.
                    If drNC.Length = 0 Then Continue For
                    'Есл в ВЗ не указаны коды контролирующих - код берем по аббревиатуре
                    drSv = ds.СправочникВидыРабот.Select("Аббревиатура='" & drr("AbbrKontHours") & "'")
                    If GetValueIsDBNull(drr("IDKontHours")) <> 0 Then
                        ClearIDKontHours = drr("IDKontHours")
                    Else
                        If drSv.Length > 0 Then
                            ClearIDKontHours = drSv(0).Код
                        Else
                            ' No control code can be resolved, so this plan row is left untouched.
                            Continue For
                        End If
                    End If
                    For Each dn As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In drNC
                        ' Control rows in the same course, semester and session as the source row,
                        ' with null period fields compared as 0. Only rows with positive hours
                        ' match, so a row already zeroed for an earlier source row is not matched
                        ' again.
                        Dim drKurs As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow() = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & drPlanСтроки.Код & " and КодВидаРаботы=" & ClearIDKontHours & " and КодТипаЧасов=" & SOLBEFEN.[Global].HoursForm.Auditornie & " and IsNull(Курс,0)=" & GetValueIsDBNull(dn("Курс")) & _
                                                                               " and IsNull(Семестр,0)=" & GetValueIsDBNull(dn("Семестр")) & " and IsNull(Сессия,0)=" & GetValueIsDBNull(dn("Сессия")) & " and IsNull(Количество,0)>0")

                        '***Распределение часов ПА по видам контроля(в часах выходные данные)
                        For Each row As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In drKurs

                            ' Hours are transferred only for credit hours when flagForELNENO is
                            ' off, or for state attestation when NumberUniversity is "3471" or the
                            ' flag is on. Other options only clear.
                            If ((drr("FromID_VZ") = SOLBEFEN.[Global].HoursType.Зачеты_в_часах And fRUP.flagForELNENO = False) Or (drr("FromID_VZ") = SOLBEFEN.[Global].HoursType.Госуд_аттестация_в_часах And (NumberUniversity = "3471" Or fRUP.flagForELNENO = True))) Then
                                ' Existing target row of type FromID_VZ in the same period, found
                                ' whatever its quantity.
                                Dim drYesDe As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow() = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & drPlanСтроки.Код & " and КодВидаРаботы=" & drr("FromID_VZ") & " and КодТипаЧасов=" & SOLBEFEN.[Global].HoursForm.Auditornie & " and IsNull(Курс,0)=" & GetValueIsDBNull(row("Курс")) & " and IsNull(Семестр,0)=" & GetValueIsDBNull(row("Семестр")) & " and IsNull(Сессия,0)=" & GetValueIsDBNull(row("Сессия")))
                                Dim idk As Decimal = 0
                                If drYesDe.Length > 0 Then
                                    ' Adds the source quantity times Hours to the target. For
                                    ' example, 2 × 4 = 8 added to an existing 10 gives 18, and idk
                                    ' keeps that total for the grid.
                                    drYesDe(0).Количество = GetValueIsDBNull(drYesDe(0)("Количество")) + GetValueIsDBNull(dn("Количество")) * drr("Hours")
                                    idk = GetValueIsDBNull(drYesDe(0)("Количество"))
                                Else
                                    ' With no target row yet, AddHours creates one holding just
                                    ' the transferred amount, which idk mirrors.
                                    fRUP.ModulPlan.AddHours(drPlanСтроки.Код, GetValueIsDBNull(row("Курс")), GetValueIsDBNull(row("Семестр")), GetValueIsDBNull(row("Сессия")), drr("FromID_VZ"), SOLBEFEN.[Global].HoursForm.Auditornie, GetValueIsDBNull(dn("Количество")) * drr("Hours"), 0, False, Nothing)
                                    idk = GetValueIsDBNull(dn("Количество")) * drr("Hours")
                                End If
                                ' A failure while writing the grid leaves the hours-table change
                                ' in place and lets the loop continue.
                                Try
                                    ' Extramural plans with sessions write only to session
                                    ' columns, so their rows without a session get no grid write.
                                    ' All other plans write to semester columns.
                                    If fRUP.ZaochF = True And fRUP.CountS > 0 Then
                                        'Если это только сессия то в строчки сессии если семестр то в строчки семестра
                                        If GetValueIsDBNull(row("Сессия")) > 0 Then
                                            ' The session column index is (Курс − 1) × CountS +
                                            ' Сессия. With Курс 2, CountS 3 and Сессия 2, the cell
                                            ' is AttrH & "_S5".
                                            drModulPlan(0).Item(fRUP.Plan.GetVZ(drr("FromID_VZ")).AttrH & "_S" & ((GetValueIsDBNull(row("Курс")) - 1) * fRUP.CountS + GetValueIsDBNull(row("Сессия")))) = idk
                                            If drPlanСтроки.УровеньВложения > 1 Then
                                                ' Nested rows need their parent level recomputed for
                                                ' the same work type and period. The last argument
                                                ' is True here and False in the semester branch.
                                                fRUP.ModulPlan.FillImestrHoursVZ(drPlanСтроки.КодРодителя, (drPlanСтроки.УровеньВложения - 1), fRUP.Plan.GetVZ(drr("FromID_VZ")), GetValueIsDBNull(row("Курс")), GetValueIsDBNull(row("Сессия")), SOLBEFEN.[Global].HoursForm.Auditornie, True, True)
                                            End If
                                        End If
                                    Else
                                        ' The semester column index is (Курс − 1) × CountI +
                                        ' Семестр. With Курс 2, CountI 2 and Семестр 1, the cell
                                        ' is AttrH & "3".
                                        drModulPlan(0).Item(fRUP.Plan.GetVZ(drr("FromID_VZ")).AttrH & ((GetValueIsDBNull(row("Курс")) - 1) * fRUP.CountI + GetValueIsDBNull(row("Семестр")))) = idk
                                        ' Заполнение, остальное (в часах)

                                        If drPlanСтроки.УровеньВложения > 1 Then
                                            fRUP.ModulPlan.FillImestrHoursVZ(drPlanСтроки.КодРодителя, (drPlanСтроки.УровеньВложения - 1), fRUP.Plan.GetVZ(drr("FromID_VZ")), GetValueIsDBNull(row("Курс")), GetValueIsDBNull(row("Семестр")), SOLBEFEN.[Global].HoursForm.Auditornie, True, False)
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                            ' Заполнение В Приведенных Часах

                            If (NumberUniversity = "5005" And drr("FromID_VZ") = SOLBEFEN.[Global].HoursType.Зачеты_в_часах) Then
                                ' стоят ли часы на заполняемый вид контроля
                                Dim drYesZ As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow() = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & drPlanСтроки.Код & " and КодВидаРаботы=" & ClearIDKontHours & " and КодТипаЧасов=" & SOLBEFEN.[Global].HoursForm.Auditornie & " and IsNull(Курс,0)=" & GetValueIsDBNull(row("Курс")) & " and IsNull(Семестр,0)=" & GetValueIsDBNull(row("Семестр")) & " and IsNull(Сессия,0)=" & GetValueIsDBNull(row("Сессия")))
                                ' Rows of work type 150 with positive hours in the same period.
                                ' The subtraction below runs only when at least one exists.
                                Dim drNEW = ds.ПланыНовыеЧасы.Select("КодОбъекта=" & drPlanСтроки.Код & " and КодВидаРаботы=150" & " and КодТипаЧасов=" & SOLBEFEN.[Global].HoursForm.Auditornie & " and IsNull(Курс,0)=" & GetValueIsDBNull(row("Курс")) & " and IsNull(Семестр,0)=" & GetValueIsDBNull(row("Семестр")) & " and IsNull(Сессия,0)=" & GetValueIsDBNull(row("Сессия")) & " and IsNull(Количество,0)>0")
                                If drNEW.Length Then
                                    Dim idk As Decimal = 0
                                    If drYesZ.Length > 0 Then
                                        ' Takes the transferred amount back off the control row
                                        ' instead of zeroing it, then rounds to two places. For
                                        ' example, 10.5 − 2 × 4 leaves 2.5.
                                        drYesZ(0).Количество = GetValueIsDBNull(drYesZ(0)("Количество")) - GetValueIsDBNull(dn("Количество")) * drr("Hours")
                                        drYesZ(0).Количество = Math.Round(GetValueIsDBNull(drYesZ(0)("Количество")), 2)
                                        ' If no control row exists, idk stays 0 and that value
                                        ' goes to the grid.
                                        idk = GetValueIsDBNull(drYesZ(0)("Количество"))
                                    End If
                                    Try
                                        If fRUP.ZaochF = True And fRUP.CountS > 0 Then

                                            'Если это только сессия то в строчки сессии если семестр то в строчки семестра
                                            If GetValueIsDBNull(row("Сессия")) > 0 Then
                                                ' Same column scheme as the transfer, but the cell
                                                ' belongs to the control type's AttrH.
                                                drModulPlan(0).Item(fRUP.Plan.GetVZ(ClearIDKontHours).AttrH & "_S" & ((GetValueIsDBNull(row("Курс")) - 1) * fRUP.CountS + GetValueIsDBNull(row("Сессия")))) = SetValueIsDBNull(idk)
                                                If drPlanСтроки.УровеньВложения > 1 Then
                                                    fRUP.ModulPlan.FillImestrHoursVZ(drPlanСтроки.КодРодителя, (drPlanСтроки.УровеньВложения - 1), fRUP.Plan.GetVZ(ClearIDKontHours), GetValueIsDBNull(row("Курс")), GetValueIsDBNull(row("Сессия")), SOLBEFEN.[Global].HoursForm.Auditornie, True, True)
                                                End If
                                            End If
                                        Else
                                            ' Semester cell of the control type, filled with the
                                            ' reduced value.
                                            drModulPlan(0).Item(fRUP.Plan.GetVZ(ClearIDKontHours).AttrH & ((GetValueIsDBNull(row("Курс")) - 1) * fRUP.CountI + GetValueIsDBNull(row("Семестр")))) = SetValueIsDBNull(idk)

                                            ' Заполнение, остальное (в часах)
                                            If drPlanСтроки.УровеньВложения > 1 Then
                                                fRUP.ModulPlan.FillImestrHoursVZ(drPlanСтроки.КодРодителя, (drPlanСтроки.УровеньВложения - 1), fRUP.Plan.GetVZ(ClearIDKontHours), GetValueIsDBNull(row("Курс")), GetValueIsDBNull(row("Семестр")), SOLBEFEN.[Global].HoursForm.Auditornie, True, False)
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If
                            ElseIf (NumberUniversity = "2711" And ClearIDKontHours = SOLBEFEN.[Global].HoursType.Зачеты_в_часах) Then

                                ' Чистим кол-во приведенных часов для зачетов, если стоит галка Учитывать.
                                If fRUP.flagIXDEVO = True Then

                                    ' Subtracts rather than zeroes, so 10 − 2 × 4 leaves 2 on the
                                    ' control row. With the flag off, this branch changes nothing.
                                    row.Количество = GetValueIsDBNull(row("Количество")) - GetValueIsDBNull(dn("Количество")) * drr("Hours")

                                    Try
                                        If fRUP.ZaochF = True And fRUP.CountS > 0 Then
                                            'Если это только сессия то в строчки сессии если семестр то в строчки семестра
                                            If GetValueIsDBNull(row("Сессия")) > 0 Then
                                                ' The grid shows the reduced quantity now held by
                                                ' the row.
                                                drModulPlan(0).Item(fRUP.Plan.GetVZ(ClearIDKontHours).AttrH & "_S" & ((GetValueIsDBNull(row("Курс")) - 1) * fRUP.CountS + GetValueIsDBNull(row("Сессия")))) = SetValueIsDBNull(row.Количество)
                                                If drPlanСтроки.УровеньВложения > 1 Then
                                                    fRUP.ModulPlan.FillImestrHoursVZ(drPlanСтроки.КодРодителя, (drPlanСтроки.УровеньВложения - 1), fRUP.Plan.GetVZ(ClearIDKontHours), GetValueIsDBNull(row("Курс")), GetValueIsDBNull(row("Сессия")), SOLBEFEN.[Global].HoursForm.Auditornie, True, True)
                                                End If
                                            End If
                                        Else
                                            drModulPlan(0).Item(fRUP.Plan.GetVZ(ClearIDKontHours).AttrH & ((GetValueIsDBNull(row("Курс")) - 1) * fRUP.CountI + GetValueIsDBNull(row("Семестр")))) = SetValueIsDBNull(row.Количество)

                                            ' Заполнение, остальное (в часах)
                                            If drPlanСтроки.УровеньВложения > 1 Then
                                                fRUP.ModulPlan.FillImestrHoursVZ(drPlanСтроки.КодРодителя, (drPlanСтроки.УровеньВложения - 1), fRUP.Plan.GetVZ(ClearIDKontHours), GetValueIsDBNull(row("Курс")), GetValueIsDBNull(row("Семестр")), SOLBEFEN.[Global].HoursForm.Auditornie, True, False)
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If

                            Else
                                ' The default case, for every option not caught by the two
                                ' branches above, zeroes the control row. This runs after any
                                ' transfer, so the hours now live only under FromID_VZ.
                                row.Количество = 0
                                Try
                                    If fRUP.ZaochF = True And fRUP.CountS > 0 Then

                                        'Если это только сессия то в строчки сессии если семестр то в строчки семестра
                                        If GetValueIsDBNull(row("Сессия")) > 0 Then
                                            ' The cell is emptied rather than set to 0.
                                            drModulPlan(0).Item(fRUP.Plan.GetVZ(ClearIDKontHours).AttrH & "_S" & ((GetValueIsDBNull(row("Курс")) - 1) * fRUP.CountS + GetValueIsDBNull(row("Сессия")))) = DBNull.Value
                                            If drPlanСтроки.УровеньВложения > 1 Then
                                                fRUP.ModulPlan.FillImestrHoursVZ(drPlanСтроки.КодРодителя, (drPlanСтроки.УровеньВложения - 1), fRUP.Plan.GetVZ(ClearIDKontHours), GetValueIsDBNull(row("Курс")), GetValueIsDBNull(row("Сессия")), SOLBEFEN.[Global].HoursForm.Auditornie, True, True)
                                            End If
                                        End If
                                    Else
                                        ' Semester cell emptied in the same way for non-session
                                        ' plans.
                                        drModulPlan(0).Item(fRUP.Plan.GetVZ(ClearIDKontHours).AttrH & ((GetValueIsDBNull(row("Курс")) - 1) * fRUP.CountI + GetValueIsDBNull(row("Семестр")))) = DBNull.Value

                                        ' Заполнение, остальное (в часах)
                                        If drPlanСтроки.УровеньВложения > 1 Then
                                            fRUP.ModulPlan.FillImestrHoursVZ(drPlanСтроки.КодРодителя, (drPlanСтроки.УровеньВложения - 1), fRUP.Plan.GetVZ(ClearIDKontHours), GetValueIsDBNull(row("Курс")), GetValueIsDBNull(row("Семестр")), SOLBEFEN.[Global].HoursForm.Auditornie, True, False)
                                        End If

                                    End If
                                Catch ex As Exception
                                End Try


                            End If



                        Next
                    Next
                End If
            Next
        Next
        ' Runs once, after every option has been processed, and only when the flag is set and the
        ' helper exists.
        If fRUP.flagForZALVEREN And Not fRUP.ClZALVEREN Is Nothing Then
            fRUP.ClZALVEREN.ClearHoursIFR()
        End If
    End Sub
End Class
