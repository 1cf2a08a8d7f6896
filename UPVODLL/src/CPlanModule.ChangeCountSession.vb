' Changes and clears the per-session data of a plan module. ChangeCountSession rewrites the
' ПланыНовыеЧасы and Заезды rows of RUP.PlanDS when the number of sessions per course changes. On
' a decrease, the leading sessions are folded into later ones and the rest are renumbered. On an
' increase, every session moves up, so the new empty sessions come first. ClearSession blanks hour
' columns in the module's own level tables, which use one flat session index across all courses.
Imports SOLBEFEN

Partial Public Class CPlanModule

#Region "Сессии"

    ''' <summary>Изменение сессий</summary>
    ''' <param name="OldCountS">Старое кол-во сессий</param>
    ''' <param name="NewCountS">Новое кол-во сессий</param>
    Public Sub ChangeCountSession(ByVal OldCountS As Integer, ByVal NewCountS As Integer)
        Dim i, j As Integer

        Dim rowsПланыНовыеЧасы() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
        Dim rowПланыНовыеЧасы As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
        Dim NewSessMax As Integer
        Dim rowsПланыНовыеЧасы1() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
        Dim rowПланыНовыеЧасы1 As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow

        Dim viewЗаезды() As dsSOLBEFEN.ЗаездыRow
        Dim viewЗаезды1() As dsSOLBEFEN.ЗаездыRow
        Dim rowЗаезды1 As dsSOLBEFEN.ЗаездыRow


        ' Decrease: sessions 1 to OldCountS-NewCountS of each course are merged away, then the
        ' remaining sessions are shifted down. With 4 old and 2 new, sessions 1 and 2 are merged
        ' and deleted, then 3 and 4 become 1 and 2.
        If OldCountS > NewCountS Then
            For i = 1 To CountC
                For j = 1 To OldCountS - NewCountS
                    'ищем все часы сессии
                    rowsПланыНовыеЧасы = CType(RUP.PlanDS.ПланыНовыеЧасы.Select("Курс=" & i & " and Сессия=" & j), dsSOLBEFEN.ПланыНовыеЧасыRow())
                    For Each rowПланыНовыеЧасы In rowsПланыНовыеЧасы
                        'ищем макс сессию - для числа сессий
                        NewSessMax = Main.GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Max(Сессия)", "КодОбъекта=" & rowПланыНовыеЧасы.КодОбъекта & " and Курс=" & i & " and IsNull(Количество,0)>0"))
                        rowsПланыНовыеЧасы1 = CType(RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowПланыНовыеЧасы.КодОбъекта & " and КодВидаРаботы=" & rowПланыНовыеЧасы.КодВидаРаботы & " and КодТипаЧасов=" & rowПланыНовыеЧасы.КодТипаЧасов & " and Курс=" & i & " and Сессия=" & If(NewSessMax > rowПланыНовыеЧасы.Сессия, NewSessMax, OldCountS)), dsSOLBEFEN.ПланыНовыеЧасыRow())

                        If rowsПланыНовыеЧасы1.Length > 0 Then
                            'нашли такую строку в новой сессии - прибавляем рабочие часы
                            For Each rowПланыНовыеЧасы1 In rowsПланыНовыеЧасы1
                                'факт часы ставим как рабочие
                                rowПланыНовыеЧасы1.Количество += Main.GetValueIsDBNull(rowПланыНовыеЧасы("Количество"))
                                ' Only the first matching row receives the amount.
                                Exit For
                            Next
                        Else
                            'не нашли такую строку в новой сессии - поставим всю строку в последнюю сессию
                            If Main.GetValueIsDBNull(RUP.PlanDS.СправочникВидыРабот.FindByКод(rowПланыНовыеЧасы.КодВидаРаботы)("КодТипРабот")) = SOLBEFEN.Global.TypeWorks.КонтрольныеНаграждаемые Then
                                AddContrl(rowПланыНовыеЧасы.КодОбъекта, i, 0, If(NewSessMax > rowПланыНовыеЧасы.Сессия, NewSessMax, OldCountS), rowПланыНовыеЧасы.КодВидаРаботы, Main.GetValueIsDBNull(rowПланыНовыеЧасы("Количество")), False)
                            Else
                                AddHours(rowПланыНовыеЧасы.КодОбъекта, i, 0, If(NewSessMax > rowПланыНовыеЧасы.Сессия, NewSessMax, OldCountS), rowПланыНовыеЧасы.КодВидаРаботы, rowПланыНовыеЧасы.КодТипаЧасов, Main.GetValueIsDBNull(rowПланыНовыеЧасы("Количество")), 0, False, Nothing)
                            End If
                        End If
                        ' The source row is deleted once its amount has been carried over,
                        ' whichever branch ran.
                        rowПланыНовыеЧасы.Delete()
                    Next

                    viewЗаезды = CType(RUP.PlanDS.Заезды.Select("Курс=" & i & " and Сессия=" & j), dsSOLBEFEN.ЗаездыRow())
                    If viewЗаезды.Length > 0 Then
                        ' Заезды uses the same merge, but the max is taken over the whole course
                        ' and compared with j. Only the first row of session j is carried over and
                        ' deleted.
                        NewSessMax = Main.GetValueIsDBNull(RUP.PlanDS.Заезды.Compute("Max(Сессия)", "Курс=" & i & " and IsNull(Продолжительность,0)>0"))
                        viewЗаезды1 = CType(RUP.PlanDS.Заезды.Select("Курс=" & i & " and Сессия=" & If(NewSessMax > j, NewSessMax, OldCountS)), dsSOLBEFEN.ЗаездыRow())
                        If viewЗаезды1.Length > 0 Then
                            viewЗаезды1(0).Продолжительность += Main.GetValueIsDBNull(viewЗаезды(0)("Продолжительность"))
                        Else
                            Dim rowЗаезды2 As dsSOLBEFEN.ЗаездыRow
                            ' With no row in the target session, a new row is created for the plan
                            ' holding the carried duration.
                            rowЗаезды2 = fRUP.PlanDS.Заезды.NewЗаездыRow
                            rowЗаезды2.КодПлана = fRUP.MyPlanRow.Код
                            rowЗаезды2.Курс = i
                            rowЗаезды2.Сессия = If(NewSessMax > j, NewSessMax, OldCountS)
                            rowЗаезды2.Продолжительность = Main.GetValueIsDBNull(viewЗаезды(0)("Продолжительность"))
                            fRUP.PlanDS.Заезды.AddЗаездыRow(rowЗаезды2)
                        End If
                        viewЗаезды(0).Delete()
                    End If
                Next
                'сдвижка сессий впереди на одну назад
                For j = OldCountS - NewCountS + 1 To OldCountS
                    rowsПланыНовыеЧасы = CType(RUP.PlanDS.ПланыНовыеЧасы.Select("Курс=" & i & " and Сессия=" & j), dsSOLBEFEN.ПланыНовыеЧасыRow())
                    For Each rowПланыНовыеЧасы1 In rowsПланыНовыеЧасы
                        rowПланыНовыеЧасы1.Сессия -= (OldCountS - NewCountS)
                    Next
                    viewЗаезды = CType(RUP.PlanDS.Заезды.Select("Курс=" & i & " and Сессия=" & j), dsSOLBEFEN.ЗаездыRow())
                    For Each rowЗаезды1 In viewЗаезды
                        rowЗаезды1.Сессия -= (OldCountS - NewCountS)
                    Next
                Next
            Next
        Else
            'ЧСЗ
            For i = 1 To CountC
                ' Increase: every session moves up by NewCountS-OldCountS, leaving the first
                ' sessions empty. The loop runs downward so a row already moved to j plus the
                ' difference is not selected again when j reaches that number. With equal counts,
                ' nothing changes.
                For j = OldCountS To 1 Step -1
                    'ставим строки сессии на один дальше
                    rowsПланыНовыеЧасы = CType(RUP.PlanDS.ПланыНовыеЧасы.Select("Курс=" & i & " and Сессия=" & j), dsSOLBEFEN.ПланыНовыеЧасыRow())
                    For Each rowПланыНовыеЧасы1 In rowsПланыНовыеЧасы
                        rowПланыНовыеЧасы1.Сессия += (NewCountS - OldCountS)
                    Next
                    viewЗаезды = CType(RUP.PlanDS.Заезды.Select("Курс=" & i & " and Сессия=" & j), dsSOLBEFEN.ЗаездыRow())
                    For Each rowЗаезды1 In viewЗаезды
                        rowЗаезды1.Сессия += (NewCountS - OldCountS)
                    Next
                Next
            Next
        End If

    End Sub

#End Region


    ''' <summary>
    ''' Walks every level table Me(1) to Me(fRUP.CountLevel). OldCountS must be the count the column
    ''' suffixes were built with, since it sets the stride of the flat index.
    ''' </summary>
    Public Sub ClearSession(ByVal OldCountS As Integer)
        Dim i, j As Integer

        'чистим только аудиторные в таблице
        For i = 1 To fRUP.CountLevel
            For Each row As DataRow In Me(i).Select()
                ' BeginEdit and EndEdit group all resets of one row into a single edit.
                row.BeginEdit()
                For j = 1 To CountC
                    For k = 1 To OldCountS
                        ' Columns are numbered (course-1)*OldCountS+session. With 3 sessions,
                        ' course 2 session 1 is suffix _S4.
                        row("ЧасовИтого_S" & CStr(((j - 1) * OldCountS) + k)) = DBNull.Value
                        For Each vid As cVidZan In ParentPlan.CollVZ
                            ' For the type with ID 107, the base AttrH column is left alone and
                            ' its Inter, Dist and PrPreparing columns take the Часов prefix.
                            Dim pr As String = If(vid.ID = 107, "Часов", "")
                            If Not vid.ID = 107 Then
                                row(vid.AttrH & "_S" & CStr(((j - 1) * OldCountS) + k)) = DBNull.Value
                            End If
                            If vid.HasInter Then
                                row(pr & vid.AttrH & "Inter_S" & CStr(((j - 1) * OldCountS) + k)) = DBNull.Value
                            End If
                            If vid.HasDistH Then
                                row(pr & vid.AttrH & "Dist_S" & CStr(((j - 1) * OldCountS) + k)) = DBNull.Value
                            End If
                            If vid.HasPrPreparing Then
                                row(pr & vid.AttrH & "PrPreparing_S" & CStr(((j - 1) * OldCountS) + k)) = DBNull.Value
                            End If
                        Next
                    Next
                Next
                row.EndEdit()
            Next
        Next

    End Sub


End Class
