' Resets or derives planning data held in in-memory DataSet tables: it copies competence links up
' the plan-row hierarchy, resets min/max ЗЕТ limits on the current plan's cycles, and blanks ЗЕТ,
' week/day, hours and control values on a grid row. The row-clearing methods address cells by
' course c and interval i through the suffix (c-1)*CountI+i, or by session s through
' (c-1)*CountS+s. Each cell is set to DBNull and then reported to UpdateZET, UpdateHours,
' ChangeWeekDays or ChangeControls with a zero value. Kind 107 is skipped while other hours are
' cleared and is re-reported last from the remaining ЧасовСР value.
Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports DRANOLOR

Partial Public Class CPlanModule

    ''' <summary>
    ''' Ensures that the plan row vIdParent has a ПланыКомпетенцииДисциплины row for every
    ''' competence/profile pair found on its direct children, then repeats this for each ancestor.
    ''' Climbing upward after each level means the rows just added to a parent are picked up when
    ''' the grandparent is processed, so a link on a leaf reaches the root. Existing pairs are never
    ''' duplicated or removed.
    ''' </summary>
    Public Sub UpdateCmptBlocksDV(ByVal vIdParent As Integer)
        Dim PlanParentRow As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(vIdParent)
        Dim rowsPS As DataRow()
        Dim rowsCI As DataRow()
        Dim ciRow As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow

        ' Only direct children are read, and rows with ВидОбъекта 3 are left out of the
        ' propagation.
        rowsPS = RUP.PlanDS.ПланыСтроки.Select("КодРодителя = " & PlanParentRow.Код & " AND ВидОбъекта<>" & 3)
        For k = 0 To rowsPS.Length - 1
            Dim dsRow = CType(rowsPS(k), dsSOLBEFEN.ПланыСтрокиRow)
            rowsCI = RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & dsRow.Код)
            For j = 0 To rowsCI.Length - 1
                ciRow = CType(rowsCI(j), dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow)
                ' Profiles are matched null-safely: the parent side maps a null КодПрофиля to 0
                ' through IsNull and the child side through GetValueIsDBNull, so a link without a
                ' profile matches an existing parent link without a profile.
                Dim filtered As DataRow() = RUP.PlanDS.ПланыКомпетенцииДисциплины.Select(
                        "КодКомпетенции=" & ciRow.КодКомпетенции & " and КодСтроки=" & PlanParentRow.Код & " and IsNull(КодПрофиля,0)=" & GetValueIsDBNull(ciRow("КодПрофиля")))

                ' A new link copies the child's КодПрофиля as is, including DBNull, so the
                ' no-profile case stays null on the parent.
                If filtered.Length <= 0 Then
                    Dim newCiRow = RUP.PlanDS.ПланыКомпетенцииДисциплины.NewПланыКомпетенцииДисциплиныRow
                    newCiRow("КодКомпетенции") = ciRow.КодКомпетенции
                    newCiRow("КодСтроки") = PlanParentRow.Код
                    newCiRow("КодПрофиля") = ciRow("КодПрофиля")
                    RUP.PlanDS.ПланыКомпетенцииДисциплины.Rows.Add(newCiRow)
                End If

            Next j
        Next k
        ' Recursion stops at a row with no parent. The depth equals the row's depth in the tree.
        If Not PlanParentRow.IsКодРодителяNull Then
            UpdateCmptBlocksDV(PlanParentRow.КодРодителя)
        End If
    End Sub

    ''' <summary>
    ''' Without a current plan row nothing is touched. Otherwise every cycle of that plan first
    ''' loses both limits and then gets type-specific defaults.
    ''' </summary>
    Public Sub ClearBlockZETMinMax()
        If RUP.MyPlanRow Is Nothing Then
            Exit Sub
        End If

        For Each pcRow As DataRow In RUP.PlanDS.ПланыЦиклы.Select(
                "КодПлана=" & RUP.MyPlanRow!Код)
            pcRow!ЗЕТмин = DBNull.Value
            pcRow!ЗЕТмакс = DBNull.Value
            ' When both EduOrd and EduInt are set for a Задача row, the EduInt branch below runs
            ' afterwards and overwrites ЗЕТмин with 6, while ЗЕТмакс keeps 3.
            If RUP.EduOrd AndAlso RUP.OST = 3.75 AndAlso GetValueIsDBNull(pcRow("ТипОбъекта")) = TypeObject.Задача Then
                pcRow!ЗЕТмин = 3
                pcRow!ЗЕТмакс = 3
            End If
            ' This branch sets only the minimum, so ЗЕТмакс stays DBNull for these rows.
            If RUP.EduInt AndAlso RUP.OST = 3.75 Then
                If GetValueIsDBNull(pcRow("ТипОбъекта")) = TypeObject.Этап Then
                    pcRow!ЗЕТмин = 42
                ElseIf GetValueIsDBNull(pcRow("ТипОбъекта")) = TypeObject.Блок Then
                    pcRow!ЗЕТмин = 66
                ElseIf GetValueIsDBNull(pcRow("ТипОбъекта")) = TypeObject.Задача Then
                    pcRow!ЗЕТмин = 6
                End If
            End If
        Next pcRow
    End Sub

    ''' <summary>
    ''' Deletes every row of dt, walking from the last index down to 0.
    ''' </summary>
    Public Sub DeleteAllRows(ByVal dt As DataTable)
        ' Going backward matters because Delete() on a newly added row removes it from Rows and
        ' shifts the later indices. Walking down keeps each remaining index valid, and an empty
        ' table skips the loop since i starts at -1.
        Dim i As Integer = dt.Rows.Count - 1
        While i >= 0
            dt.Rows(i).Delete()
            i -= 1
        End While
    End Sub

    ''' <summary>
    ''' Blanks the Cmpt column on every row of every table in RUP.myPlanDS, so each table there must
    ''' have a Cmpt column.
    ''' </summary>
    Public Sub ClearInfoCmpt()
        For Each dt As DataTable In RUP.myPlanDS.Tables
            ' Select() with no filter returns a separate array of the rows, so the inner loop
            ' iterates that array rather than the table's live row collection.
            For Each pcRow As DataRow In dt.Select()
                pcRow!Cmpt = DBNull.Value
            Next pcRow
        Next dt
    End Sub

    ''' <summary>
    ''' Blanks the ЗЕТ cells of a row and passes 0 to UpdateZET for each one. Only courses whose
    ''' course total ZET_C is non-null are visited, and only non-null interval cells are cleared and
    ''' reported.
    ''' </summary>
    Public Sub ClearZETInfo(ByVal vRow As DataRow)
        For c = 1 To CountC
            If Not IsDBNull(vRow("ZET_C" & c)) Then
                For i = 1 To CountI
                    ' Example: with CountI = 2, course 2 and interval 1 map to column ZET3, since
                    ' (2-1)*2+1 = 3.
                    If Not IsDBNull(vRow("ZET" & (c - 1) * CountI + i)) Then
                        vRow("ZET" & (c - 1) * CountI + i) = DBNull.Value
                        Me.UpdateZET(vRow("ID"), 0, c, i)
                    End If
                Next
            End If
        Next c

    End Sub

    ''' <summary>
    ''' Unlike the ЗЕТ and hours clearers, this does not check for existing values: every course and
    ''' interval has its Weeks and Days cleared and reported.
    ''' </summary>
    Public Sub ClearWDInfo(ByVal vRow As DataRow)
        For c = 1 To CountC
            For i = 1 To CountI
                vRow("Weeks" & (c - 1) * CountI + i) = DBNull.Value
                vRow("Days" & (c - 1) * CountI + i) = DBNull.Value
                ChangeWeekDays(vRow, c, i, True)
            Next
        Next c

    End Sub

    ''' <summary>
    ''' Clears all hours of a row for every course with a non-null course total. It uses the
    ''' interval columns when there are no sessions (CountS = 0) and the session columns otherwise.
    ''' </summary>
    Public Sub ClearVZInfo(ByVal vRow As DataRow)
        ' HoursAudNPereatt is reset to the planned audience hours before any hours are cleared.
        vRow("HoursAudNPereatt") = vRow("HPlanAudN")
        For c = 1 To CountC
            If Not IsDBNull(vRow("ЧасовИтого_C" & c)) Then
                If CountS = 0 Then
                    For i = 1 To CountI
                        If Not IsDBNull(vRow("ЧасовИтого" & (c - 1) * CountI + i)) Then
                            vRow("ЧасовИтого" & (c - 1) * CountI + i) = DBNull.Value
                            Me.UpdateHours(vRow("ID"), 1000, 0, c, i)
                            For Each vz As cVidZan In ParentPlan.CollVZ
                                ' For kind 107 the companion columns carry the prefix "Часов". For
                                ' example, a kind with AttrH "СР" would use "ЧасовСРInter…" for
                                ' 107 and "СРInter…" for other kinds. The trailing arguments 2, 4
                                ' and 5 select the Inter, Dist and PrPreparing variants.
                                Dim vzR As String = IIf(vz.ID = 107, "Часов", "")
                                If vz.ID <> 107 Then
                                    vRow(vz.AttrH & (c - 1) * CountI + i) = DBNull.Value
                                    Me.UpdateHours(vRow("ID"), vz.ID, 0, c, i)
                                End If
                                If vz.HasInter Then
                                    vRow(vzR & vz.AttrH & "Inter" & (c - 1) * CountI + i) = DBNull.Value
                                    Me.UpdateHours(vRow("ID"), vz.ID, 0, c, i, 2)
                                End If
                                If vz.HasDistH Then
                                    vRow(vzR & vz.AttrH & "Dist" & (c - 1) * CountI + i) = DBNull.Value
                                    Me.UpdateHours(vRow("ID"), vz.ID, 0, c, i, 4)
                                End If
                                If vz.HasPrPreparing Then
                                    vRow(vzR & vz.AttrH & "PrPreparing" & (c - 1) * CountI + i) = DBNull.Value
                                    Me.UpdateHours(vRow("ID"), vz.ID, 0, c, i, 5)
                                End If
                            Next
                            'установим кол-во часов СРС из суммы по видам затрат
                            'Первый параметр UPDIndex должен быть 107,а не 1000, чтобы 
                            'не перезаписать правильные значения для сессий 
                            Me.UpdateHours(vRow("ID"), 107, DRANOLOR.Main.GetValueIsDBNull(vRow("ЧасовСР" & (c - 1) * CountI + i)), c, i)

                        End If
                    Next

                Else
                    ' Session mode clears the per-session cells with the _S suffix and passes True
                    ' as the last argument to UpdateHours. For example, with CountS = 3, course 2
                    ' and session 1 map to "_S4".
                    For s = 1 To CountS
                        If Not IsDBNull(vRow("ЧасовИтого_S" & (c - 1) * CountS + s)) Then
                            vRow("ЧасовИтого_S" & (c - 1) * CountS + s) = DBNull.Value
                            Me.UpdateHours(vRow("ID"), 1000, 0, c, s, 1, True)
                            For Each vz As cVidZan In ParentPlan.CollVZ
                                Dim vzR As String = IIf(vz.ID = 107, "Часов", "")
                                If vz.ID <> 107 Then
                                    vRow(vz.AttrH & "_S" & (c - 1) * CountS + s) = DBNull.Value
                                    Me.UpdateHours(vRow("ID"), vz.ID, 0, c, s, 1, True)
                                End If
                                If vz.HasInter Then
                                    vRow(vzR & vz.AttrH & "Inter_S" & (c - 1) * CountS + s) = DBNull.Value
                                    Me.UpdateHours(vRow("ID"), vz.ID, 0, c, s, 2, True)
                                End If
                                If vz.HasDistH Then
                                    vRow(vzR & vz.AttrH & "Dist_S" & (c - 1) * CountS + s) = DBNull.Value
                                    Me.UpdateHours(vRow("ID"), vz.ID, 0, c, s, 4, True)
                                End If
                                If vz.HasPrPreparing Then
                                    vRow(vzR & vz.AttrH & "PrPreparing_S" & (c - 1) * CountS + s) = DBNull.Value
                                    Me.UpdateHours(vRow("ID"), vz.ID, 0, c, s, 5, True)
                                End If
                            Next
                            'установим кол-во часов СРС из суммы по видам затрат
                            'Первый параметр UPDIndex должен быть 107,а не 1000, чтобы 
                            'не перезаписать правильные значения для сессий 
                            Me.UpdateHours(vRow("ID"), 107, DRANOLOR.Main.GetValueIsDBNull(vRow("ЧасовСР_S" & (c - 1) * CountS + s)), c, s, 1, True)
                        End If
                    Next

                    'в этом цикле очищаем только сумму по сессиям, а часы очищены
                    'в цикле выше

                    For i = 1 To CountI
                        ' In session mode the interval pass blanks only the interval total. Kind
                        ' columns are not nulled here, but UpdateHours is still called with 0 for
                        ' every kind except 107.
                        If Not IsDBNull(vRow("ЧасовИтого" & (c - 1) * CountI + i)) Then
                            vRow("ЧасовИтого" & (c - 1) * CountI + i) = DBNull.Value
                            Me.UpdateHours(vRow("ID"), 1000, 0, c, i)

                            For Each vz As cVidZan In ParentPlan.CollVZ
                                If vz.ID <> 107 Then
                                    Me.UpdateHours(vRow("ID"), vz.ID, 0, c, i)

                                End If

                            Next

                            'установим кол-во часов СРС из суммы по видам затрат 
                            'Первый параметр UPDIndex должен быть 107,а не 1000, чтобы 
                            'не перезаписать правильные значения для сессий 
                            Me.UpdateHours(vRow("ID"), 107, DRANOLOR.Main.GetValueIsDBNull(vRow("ЧасовСР" & (c - 1) * CountI + i)), c, i)
                        End If

                    Next
                End If
            End If
        Next c

    End Sub

    ''' <summary>
    ''' Blanks each control-type column named by ExtShortName on the row and lets ChangeControls
    ''' react to every change.
    ''' </summary>
    Public Sub ClearCtrlInfo(ByVal vRow As DataRow)
        For Each ct As CControlType In ParentPlan.ControlsColl
            vRow(ct.ExtShortName) = DBNull.Value
            ChangeControls(ct, vRow)
        Next

    End Sub

    ''' <summary>
    ''' Clears hours for a single course C, either at interval Im (S = 0) or at session S (S &gt;
    ''' 0). isDetail suppresses the control adjustment below.
    ''' </summary>
    Public Sub ClearVZInfo(ByVal vRow As DataRow, ByVal C As Integer, ByVal Im As Integer, Optional ByVal S As Integer = 0, Optional ByVal isDetail As Boolean = False)
        ' The cell changes are grouped in one edit, and EndEdit runs before the final kind-107
        ' recalculation.
        vRow.BeginEdit()
        If S > 0 Then
            vRow("ЧасовИтого_S" & (C - 1) * CountS + S) = DBNull.Value
            Me.UpdateHours(vRow("ID"), 1000, 0, C, S, 1, True)
        End If
        For Each vz As cVidZan In ParentPlan.CollVZ
            If vz.ID <> 107 Then
                If S = 0 Then
                    ' When the plan has sessions, interval cells are not nulled here, yet
                    ' UpdateHours still receives 0 for them.
                    If CountS = 0 Then
                        vRow(vz.AttrH & (C - 1) * CountI + Im) = DBNull.Value
                    End If
                    Me.UpdateHours(vRow("ID"), vz.ID, 0, C, Im)
                    ' The Pj, Inter, Dist and PrPreparing columns exist only on some level tables.
                    ' The lookup on Me.Item(LevelNum) skips variants that are missing for this
                    ' row's level; the numbers 3, 2, 4 and 5 select them in UpdateHours.
                    If Me.Item(vRow("LevelNum")).Columns(vz.AttrH & "Pj" & (C - 1) * CountI + Im) IsNot Nothing Then
                        If CountS = 0 Then
                            vRow(vz.AttrH & "Pj" & (C - 1) * CountI + Im) = DBNull.Value
                        End If
                        Me.UpdateHours(vRow("ID"), vz.ID, 0, C, Im, 3)
                    End If
                    If Me.Item(vRow("LevelNum")).Columns(vz.AttrH & "Inter" & (C - 1) * CountI + Im) IsNot Nothing Then
                        If CountS = 0 Then
                            vRow(vz.AttrH & "Inter" & (C - 1) * CountI + Im) = DBNull.Value
                        End If
                        Me.UpdateHours(vRow("ID"), vz.ID, 0, C, Im, 2)
                    End If
                    If Me.Item(vRow("LevelNum")).Columns(vz.AttrH & "Dist" & (C - 1) * CountI + Im) IsNot Nothing Then
                        If CountS = 0 Then
                            vRow(vz.AttrH & "Dist" & (C - 1) * CountI + Im) = DBNull.Value
                        End If
                        Me.UpdateHours(vRow("ID"), vz.ID, 0, C, Im, 4)
                    End If
                    If Me.Item(vRow("LevelNum")).Columns(vz.AttrH & "PrPreparing" & (C - 1) * CountI + Im) IsNot Nothing Then
                        If CountS = 0 Then
                            vRow(vz.AttrH & "PrPreparing" & (C - 1) * CountI + Im) = DBNull.Value
                        End If
                        Me.UpdateHours(vRow("ID"), vz.ID, 0, C, Im, 5)
                    End If
                End If
                ' Session cells are cleared unconditionally, unlike the interval cells above,
                ' which depend on CountS.
                If S > 0 Then
                    vRow(vz.AttrH & "_S" & (C - 1) * CountS + S) = DBNull.Value
                    Me.UpdateHours(vRow("ID"), vz.ID, 0, C, S, 1, True)
                    If Me.Item(vRow("LevelNum")).Columns(vz.AttrH & "Pj_S" & (C - 1) * CountS + S) IsNot Nothing Then
                        vRow(vz.AttrH & "Pj_S" & (C - 1) * CountS + S) = DBNull.Value
                        Me.UpdateHours(vRow("ID"), vz.ID, 0, C, S, 3, True)
                    End If
                    If Me.Item(vRow("LevelNum")).Columns(vz.AttrH & "Inter_S" & (C - 1) * CountS + S) IsNot Nothing Then
                        vRow(vz.AttrH & "Inter_S" & (C - 1) * CountS + S) = DBNull.Value
                        Me.UpdateHours(vRow("ID"), vz.ID, 0, C, S, 2, True)
                    End If
                    If Me.Item(vRow("LevelNum")).Columns(vz.AttrH & "Dist_S" & (C - 1) * CountS + S) IsNot Nothing Then
                        vRow(vz.AttrH & "Dist_S" & (C - 1) * CountS + S) = DBNull.Value
                        Me.UpdateHours(vRow("ID"), vz.ID, 0, C, S, 4, True)
                    End If
                    If Me.Item(vRow("LevelNum")).Columns(vz.AttrH & "PrPreparing_S" & (C - 1) * CountS + S) IsNot Nothing Then
                        vRow(vz.AttrH & "PrPreparing_S" & (C - 1) * CountS + S) = DBNull.Value
                        Me.UpdateHours(vRow("ID"), vz.ID, 0, C, S, 5, True)
                    End If
                End If

            End If
        Next

        ' For each control type, any control marks tied to the hours being cleared for this course
        ' and session are removed from the control string.
        If S > 0 And Not isDetail Then
            'Удаление часов из контроля, которые связаны с конкретной сессией и конкретным видом работы
            For Each ct As CControlType In ParentPlan.ControlsColl
                ' rows is the total Количество recorded for this object, control type, course and
                ' session. It sets how many occurrences of the course digit are removed.
                Dim rows As Integer = DRANOLOR.Main.GetValueIsDBNull(fRUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & vRow("ID") & " and КодВидаРаботы=" & ct.Code & " and Курс=" & C & " and Сессия=" & S))
                ' InStr turns C into text, so the check looks for the course digit inside the
                ' control string, for example "2" in "1223".
                If rows > 0 AndAlso InStr(DRANOLOR.Main.GetStrValueIsDBNull(vRow(ct.ExtShortName)), C) > 0 Then
                    Dim cSt As String = DRANOLOR.Main.GetStrValueIsDBNull(vRow(ct.ExtShortName))
                    Dim newSt As String = ""
                    Dim cO As Integer = 0
                    ' The first `rows` occurrences of the course digit are dropped and the rest
                    ' are kept. Example: cSt = "1223", C = 2, rows = 1 gives cO = 1 at the first
                    ' "2", which is dropped, and cO = 2 at the second, which is kept, so the
                    ' result is "123".
                    For k = 1 To cSt.Length
                        Dim fS As String = Mid(cSt, k, 1)
                        If fS.Contains(C) Then
                            cO += 1
                        End If
                        If Not fS.Contains(C) Or cO > rows Then
                            newSt &= fS
                        End If
                    Next
                    vRow(ct.ExtShortName) = newSt
                    Me.ChangeControls(ct, vRow)
                    If Not DRANOLOR.Main.GetValueIsDBNull(vRow(ct.ExtShortName & "P")) Then
                        vRow(ct.ExtShortName & "P") = True
                    End If
                End If
                ' The session control update and the hour refill run for every control type, even
                ' when no marks were removed.
                UpdateControlsSes(ct, vRow, C, S, 0, True)
                FillSessionCtrlHours(vRow("ID"), vRow("LevelNum"), C, S)
            Next
        End If

        vRow.EndEdit()
        If S > 0 Then
            ' The hours of kind 107 are re-reported from the current ЧасовСР value rather than 0,
            ' once the other kinds have been cleared. Its PrPreparing variant is cleared only if
            ' that column exists for the level.
            Me.UpdateHours(vRow("ID"), 107, DRANOLOR.Main.GetValueIsDBNull(vRow("ЧасовСР_S" & (C - 1) * CountS + S)), C, S, 1, True)
            If Me.Item(vRow("LevelNum")).Columns("ЧасовСРPrPreparing_S" & (C - 1) * CountS + S) IsNot Nothing Then
                vRow("ЧасовСРPrPreparing_S" & (C - 1) * CountS + S) = DBNull.Value
                Me.UpdateHours(vRow("ID"), 107, 0, C, S, 5, True)
            End If
        Else
            ' In interval mode the ЧасовСРPrPreparing cell is nulled only when the plan has no
            ' sessions, but it is reported as 0 either way.
            Me.UpdateHours(vRow("ID"), 107, DRANOLOR.Main.GetValueIsDBNull(vRow("ЧасовСР" & (C - 1) * CountI + Im)), C, Im)
            If Me.Item(vRow("LevelNum")).Columns("ЧасовСРPrPreparing" & (C - 1) * CountI + Im) IsNot Nothing Then
                If CountS = 0 Then
                    vRow("ЧасовСРPrPreparing" & (C - 1) * CountI + Im) = DBNull.Value
                End If
                Me.UpdateHours(vRow("ID"), 107, 0, C, Im, 5)
            End If
        End If
    End Sub

End Class
