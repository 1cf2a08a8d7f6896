' Recomputes the derived cells of a plan row after its data changes, and clears them again.
' FillRowInfo drives the refill in a fixed order: row-level ZET and control values first, then
' each semester and session cell of every course that has hours, then the parent totals and the
' Cmpt list. FillRowImestr and FillRowSession do the per-cell work, calling FillImestrHoursVZ once
' for each lesson kind flag the cell carries. FillItogDataIGARow computes ZET for the one level-1
' row whose TypeObject is 6 from RUP.GYP week and day counts, and FillRowNullInfo sets the filled
' cells back to DBNull. Semester columns use the flat index (C - 1) * CountI + I, and session
' columns use (C - 1) * CountS + S.
Imports SOLBEFEN
Imports FastReport
Imports System.Windows.Forms

Partial Public Class CPlanModule

    ''' <summary>
    ''' Row-level values are filled before the per-cell loops, and the parent totals only after
    ''' every semester and session of the row has been refilled; vChildRow is only read to decide
    ''' which courses and cells to visit, while the filling itself goes through vID and vLevelNum.
    ''' </summary>
    Sub FillRowInfo(ByVal vChildRow As DataRow, ByVal vID As Integer, ByVal vLevelNum As Integer, Optional ByVal isNoFillParent As Boolean = False)
        FillControls(vID, vLevelNum, isNoFillParent)
        FillZETExpert(vID, vLevelNum, isNoFillParent) ' вычисл€ем зет по плану по = сумме зет - зет экспертов
        FillZETPereatt(vID, vLevelNum, isNoFillParent) ' заполн€ем поле нереализованных зет

        For C = 1 To CountC
            ' A course is visited when either its column 107 or its column 1000 "_C" value is
            ' non-zero; in the Not (a = 0 And b = 0) form, both must be zero for the course to be
            ' skipped.
            If Not (GetValueIsDBNull(vChildRow.Item(ColumnsVZColl(107).Name & "_C" & CStr(C))) = 0 And GetValueIsDBNull(vChildRow.Item(ColumnsVZColl(1000).Name & "_C" & CStr(C))) = 0) Then
                For I = 1 To CountI
                    ' The semester suffix is the flat index: with CountI = 2, course C = 2 and I =
                    ' 1 give (2 - 1) * 2 + 1 = 3, so the columns read are the 107 and 1000 names
                    ' followed by "3".
                    If Not (GetValueIsDBNull(vChildRow.Item(ColumnsVZColl(107).Name & CStr((C - 1) * CountI + I))) = 0 And GetValueIsDBNull(vChildRow.Item(ColumnsVZColl(1000).Name & CStr((C - 1) * CountI + I))) = 0) Then
                        FillRowImestr(vID, vLevelNum, C, I, isNoFillParent)
                    End If
                Next
                For S = 1 To CountS
                    ' Session columns use the same scheme with CountS and an "_S" suffix, and a
                    ' session is refilled only when one of its two columns is non-zero.
                    If Not (GetValueIsDBNull(vChildRow.Item(ColumnsVZColl(107).Name & "_S" & CStr((C - 1) * CountS + S))) = 0 And GetValueIsDBNull(vChildRow.Item(ColumnsVZColl(1000).Name & "_S" & CStr((C - 1) * CountS + S))) = 0) Then
                        FillRowSession(vID, vLevelNum, C, S, isNoFillParent)
                    End If
                Next
            End If
        Next
        ' заполн€ем в строке чуть выше и сессии
        FillItogHoursParent(vID, vLevelNum, isNoFillParent)
        FillItogHoursPereattParent(vID, vLevelNum, isNoFillParent)

        ' нужно обновить список кафедр в каждой строке
        If GetStrValueIsDBNull(vChildRow("Cmpt")) <> "" Then
            ' The Cmpt list is rebuilt only for a row with a non-empty Cmpt value, and
            ' UpdateParent is passed as the opposite of isNoFillParent, so parents are updated
            ' exactly when the steps above also filled them.
            FillCmptList(vID, vLevelNum, Not isNoFillParent)
        End If
    End Sub

    ''' <summary>
    ''' Fills one semester cell: its ZET, the two total columns, the ET value only when fRUP.flagUGU
    ''' is set, and then the hours of each lesson kind in ParentPlan.CollVZ, where the sixth
    ''' argument of FillImestrHoursVZ picks the hours column family.
    ''' </summary>
    Sub FillRowImestr(ByVal vID As Integer, ByVal vLevelNum As Integer, ByVal C As Integer, ByVal Im As Integer, Optional ByVal isNoFillParent As Boolean = False)
        FillZETImestr(vID, vLevelNum, C, Im, isNoFillParent)
        FillImestrItogHours(vID, vLevelNum, C, Im, isNoFillParent)
        FillImestrItogHoursPj(vID, vLevelNum, C, Im, isNoFillParent)
        If fRUP.flagUGU Then
            FillETImestr(vID, vLevelNum, C, Im, isNoFillParent)
        End If
        ' Kind 1 is written for every kind except 107, and only when the plan has no sessions
        ' (CountS = 0); kinds 3, 2, 4 and 5 are written only when RUP.asZaochF is False and the
        ' kind's InAudN, HasInter, HasDistH or HasPrPreparing flag is set.
        For Each VR As cVidZan In ParentPlan.CollVZ
            ' заполн€ем часы видов занйтий
            If VR.ID <> 107 AndAlso CountS = 0 Then
                ' если не сесси€
                ' ** аудиторные часы **
                FillImestrHoursVZ(vID, vLevelNum, VR, C, Im, 1, isNoFillParent)
            End If
            ' ** заочные часы, неаудиторные часы **
            ' они обнул€ютс€ при установке "чистый заочный" и nH будет -1, 
            ' указываю€ то, что нет в подсчЄте заочных или неаудит€ть часов в стандартных строках, 
            ' где и идЄт подсчЄт в сессии, и по строке
            If RUP.asZaochF = False Then
                ' если заочна€ форма насто€ща€
                If VR.InAudN Then
                    FillImestrHoursVZ(vID, vLevelNum, VR, C, Im, 3, isNoFillParent)
                End If
                If VR.HasInter Then
                    ' ** часы интеракт. занйтий **
                    FillImestrHoursVZ(vID, vLevelNum, VR, C, Im, 2, isNoFillParent)
                End If
                If VR.HasDistH Then
                    ' ** заполн€ем часы дистанционных **
                    FillImestrHoursVZ(vID, vLevelNum, VR, C, Im, 4, isNoFillParent)
                End If
                If VR.HasPrPreparing Then
                    FillImestrHoursVZ(vID, vLevelNum, VR, C, Im, 5, isNoFillParent)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Mirrors FillRowImestr for session Im of course C but has no ZET or ET step; kinds 1 to 5 are
    ''' written whatever RUP.asZaochF and CountS are, and the trailing True sets these calls apart
    ''' from the semester ones.
    ''' </summary>
    Sub FillRowSession(ByVal vID As Integer, ByVal vLevelNum As Integer, ByVal C As Integer, ByVal Im As Integer, Optional ByVal isNoFillParent As Boolean = False)
        FillSessionItogHours(vID, vLevelNum, C, Im, isNoFillParent)
        FillSessionItogHoursPj(vID, vLevelNum, C, Im, isNoFillParent)
        For Each VR As cVidZan In ParentPlan.CollVZ
            ' ** аудиторные часы **
            If VR.ID <> 107 Then ' базова€ строка
                FillImestrHoursVZ(vID, vLevelNum, VR, C, Im, 1, isNoFillParent, True)
            End If
            If VR.InAudN Then ' неаудиторные часы
                FillImestrHoursVZ(vID, vLevelNum, VR, C, Im, 3, isNoFillParent, True)
            End If
            If VR.HasInter Then ' ** часы интеракт. занйтий **
                FillImestrHoursVZ(vID, vLevelNum, VR, C, Im, 2, isNoFillParent, True)
            End If
            If VR.HasDistH Then
                ' ** заполн€ем часы дистанционных **
                FillImestrHoursVZ(vID, vLevelNum, VR, C, Im, 4, isNoFillParent, True)
            End If
            If VR.HasPrPreparing Then
                FillImestrHoursVZ(vID, vLevelNum, VR, C, Im, 5, isNoFillParent, True)
            End If
        Next

    End Sub

    Sub FillItogDataIGARow() ' соберем все итоги по ИГА на очной форме
        ' Only the first level-1 row with TypeObject = 6 is updated; when there is none, the
        ' method does nothing.
        Dim MainRows() As DataRow = Me.Item(1).Select("TypeObject=" & CStr(6))
        If MainRows.Length > 0 Then
            ' вычисл€ем зет
            MainRows(0)("ZETExp") = SetValueIsDBNull(RUP.GYP.nW_IGA * RUP.Norms.ZetInW + RUP.GYP.nD_IGA * RUP.Norms.ZetInW / 6.0F)
            MainRows(0).Item("HinZET") = SetValueIsDBNull(RUP.Norms.HInZet)
            UpdateZETExp(MainRows(0).Item("ID"), GetValueIsDBNull(MainRows(0).Item("ZETExp")))
            ' если очна€ форма обучени€ и возможна сесси€ 
            ' обходим все семестры и филлим сессию
            If RUP.asZaochF Then
                For C = 1 To RUP.CountC
                    Dim tSumZet As Decimal = 0
                    For I = 1 To RUP.CountI
                        tSumZet = tSumZet + RUP.GYP(C)(I).nW_IGA * RUP.Norms.ZetInW + RUP.GYP(C)(I).nD_IGA * RUP.Norms.ZetInW / 6.0F
                    Next
                    MainRows(0).Item("ZET_S" & CStr(C * RUP.CountS)) = SetValueIsDBNull(tSumZet)
                    ' The Pj column gets the same value as the plain ZET column, here and for each
                    ' semester below.
                    MainRows(0).Item("ZETPj_S" & CStr(C * RUP.CountS)) = MainRows(0).Item("ZET_S" & CStr(C * RUP.CountS))
                    FillSessionItogHours(MainRows(0).Item("ID"), MainRows(0).Item("LevelNum"), C, RUP.CountS, True)
                    FillSessionItogHoursPj(MainRows(0).Item("ID"), MainRows(0).Item("LevelNum"), C, RUP.CountS, True)
                Next
            End If
            For C = 1 To RUP.CountC
                For Im = 1 To RUP.CountI
                    ' Each semester gets its own GYP(C)(Im) value by the same formula, whether or
                    ' not the asZaochF branch above ran.
                    MainRows(0).Item("ZET" & CStr((C - 1) * RUP.CountI + Im)) = SetValueIsDBNull(RUP.GYP(C)(Im).nW_IGA * RUP.Norms.ZetInW + RUP.GYP(C)(Im).nD_IGA * RUP.Norms.ZetInW / 6.0F)
                    MainRows(0).Item("ZETPj" & CStr((C - 1) * RUP.CountI + Im)) = MainRows(0).Item("ZET" & CStr((C - 1) * RUP.CountI + Im))

                    FillImestrItogHours(MainRows(0).Item("ID"), MainRows(0).Item("LevelNum"), C, Im, True)
                    FillImestrItogHoursPj(MainRows(0).Item("ID"), MainRows(0).Item("LevelNum"), C, Im, True)
                Next
            Next
            ' пересчитаем все итоги и по отображению и по пдф 
            FillItogHours(MainRows(0).Item("ID"), MainRows(0).Item("LevelNum"), True)
            ' The row-wide totals are recomputed last, after every semester and session cell holds
            ' its new ZET value.
            FillItogHoursPereatt(MainRows(0).Item("ID"), MainRows(0).Item("LevelNum"), True)
        End If
    End Sub

    ''' <summary>
    ''' Clears the derived values of the row with key vID in the vLevelNum table, the same cells
    ''' FillRowInfo fills; a missing row is ignored.
    ''' </summary>
    Sub FillRowNullInfo(ByVal vID As Integer, ByVal vLevelNum As Integer)
        Dim R As DataRow = Me.Item(vLevelNum).Rows.Find(vID)
        If R Is Nothing Then Exit Sub

        Dim ct As CControlType
        For Each ct In ParentPlan.ControlsColl
            R.Item(ct.ExtShortName) = System.DBNull.Value
        Next

        R.Item("HinZET") = System.DBNull.Value
        R.Item("ZETExp") = System.DBNull.Value
        R.Item("ZETPereatt") = System.DBNull.Value
        R.Item("HoursItogo") = System.DBNull.Value
        R.Item("HoursPereatt") = System.DBNull.Value
        ' VarMaxVar and VarAudVar are cleared only when the table has these columns, because
        ' writing to an absent column would throw.
        If Not R.Table.Columns("VarMaxVar") Is Nothing Then R.Item("VarMaxVar") = System.DBNull.Value
        If Not R.Table.Columns("VarAudVar") Is Nothing Then R.Item("VarAudVar") = System.DBNull.Value
        R.Item("Cmpt") = System.DBNull.Value
        R.Item("Kaf") = System.DBNull.Value

        For C = 1 To CountC
            ' Only courses with a positive hours total or a positive column-107 value are visited,
            ' and inside them only semesters where the hours total, the Pj total or the column-107
            ' value is positive; cells already empty are left as they are.
            If GetValueIsDBNull(R.Item("ЧасовИтого_C" & CStr(C))) > 0 Or _
               GetValueIsDBNull(R.Item(ColumnsVZColl(107).Name & "_C" & CStr(C))) > 0 Then
                For Im = 1 To CountI
                    If GetValueIsDBNull(R.Item("ЧасовИтого" & CStr((C - 1) * CountI + Im))) > 0 Or _
                        GetValueIsDBNull(R.Item("ЧасовИтогоPj" & CStr((C - 1) * CountI + Im))) > 0 Or _
                        GetValueIsDBNull(R.Item(ColumnsVZColl(107).Name & CStr((C - 1) * CountI + Im))) > 0 Then

                        R.Item("ZET" & CStr((C - 1) * CountI + Im)) = System.DBNull.Value
                        R.Item("ZETPj" & CStr((C - 1) * CountI + Im)) = System.DBNull.Value
                        R.Item("ЧасовИтого" & CStr((C - 1) * CountI + Im)) = System.DBNull.Value
                        R.Item("ЧасовИтогоPj" & CStr((C - 1) * CountI + Im)) = System.DBNull.Value
                        For Each VR As cVidZan In ParentPlan.CollVZ
                            ' Kind columns are cleared only when CountS = 0, and the Pj, Inter,
                            ' Dist and PrPreparing columns also require InAudN, so a kind with
                            ' HasInter but not InAudN keeps its Inter column here.
                            If VR.ID <> 107 AndAlso CountS = 0 Then
                                ' если не сесси€
                                R.Item(ColumnsVZColl(VR.ID).Name & CStr((C - 1) * CountI + Im)) = System.DBNull.Value
                            End If
                            If VR.InAudN AndAlso CountS = 0 Then
                                R.Item(ColumnsVZColl(VR.ID).Name & "Pj" & CStr((C - 1) * CountI + Im)) = System.DBNull.Value

                                If VR.HasInter Then
                                    ' ** часы интеракт. занйтий **
                                    R.Item(ColumnsVZColl(VR.ID).Name & "Inter" & CStr((C - 1) * CountI + Im)) = System.DBNull.Value
                                End If

                                If VR.HasDistH Then
                                    ' ** часы дистанционных **
                                    R.Item(ColumnsVZColl(VR.ID).Name & "Dist" & CStr((C - 1) * CountI + Im)) = System.DBNull.Value
                                End If

                                If VR.HasPrPreparing Then
                                    ' ** часы  подготовки **
                                    R.Item(ColumnsVZColl(VR.ID).Name & "PrPreparing" & CStr((C - 1) * CountI + Im)) = System.DBNull.Value
                                End If
                            End If
                        Next
                    End If
                Next
                For S = 1 To CountS
                    ' A session is cleared when either total is non-null, tested with IsDBNull
                    ' rather than the positive-value test used for semesters, so a zero total
                    ' still counts.
                    If Not IsDBNull(R.Item("ЧасовИтого_S" & CStr((C - 1) * CountS + S))) Or _
                       Not IsDBNull(R.Item("ЧасовИтогоPj_S" & CStr((C - 1) * CountS + S))) Then

                        R.Item("ZET_S" & CStr((C - 1) * CountS + S)) = System.DBNull.Value
                        R.Item("ЧасовИтого_S" & CStr((C - 1) * CountS + S)) = System.DBNull.Value
                        R.Item("ЧасовИтогоPj_S" & CStr((C - 1) * CountS + S)) = System.DBNull.Value
                        ' Here each kind column is cleared by its own flag alone, without the
                        ' CountS or InAudN conditions applied to semester cells.
                        For Each VR As cVidZan In ParentPlan.CollVZ
                            If VR.ID <> 107 Then 'базова€ строка
                                R.Item(ColumnsVZColl(VR.ID).Name & "_S" & CStr((C - 1) * CountS + S)) = System.DBNull.Value
                            End If
                            If VR.InAudN Then
                                R.Item(ColumnsVZColl(VR.ID).Name & "Pj_S" & CStr((C - 1) * CountS + S)) = System.DBNull.Value
                            End If
                            If VR.HasInter Then
                                ' ** часы интеракт. занйтий **
                                R.Item(ColumnsVZColl(VR.ID).Name & "Inter_S" & CStr((C - 1) * CountS + S)) = System.DBNull.Value
                            End If
                            If VR.HasDistH Then
                                ' ** часы дистанционных **
                                R.Item(ColumnsVZColl(VR.ID).Name & "Dist_S" & CStr((C - 1) * CountS + S)) = System.DBNull.Value
                            End If
                            If VR.HasPrPreparing Then
                                R.Item(ColumnsVZColl(VR.ID).Name & "PrPreparing_S" & CStr((C - 1) * CountS + S)) = System.DBNull.Value
                            End If
                        Next
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Walks every ПланыСтроки row matching RUP's КодООП filter and rebuilds its Cmpt list through
    ''' FillCmptList; rows nested deeper than level 4 are skipped.
    ''' </summary>
    Sub UpdateAllCmptList(Optional ByVal UpdateParent As Boolean = False)
        Dim FilterStr As String = ""
        FilterStr = RUP.DefFilterOOPCode("КодООП", 0)
        Dim RowsMas = RUP.PlanDS.ПланыСтроки.Select(FilterStr)
        For _ii = 0 To RowsMas.Length - 1
            If RowsMas(_ii).Item("УровеньВложения") > 4 Then Continue For
            FillCmptList(RowsMas(_ii).Item("Код"), RowsMas(_ii).Item("УровеньВложения"))
        Next _ii
    End Sub

    ''' <summary>
    ''' The row is looked up by key in the level table, and the DataRow overload does the work only
    ''' when RUP is set.
    ''' </summary>
    Sub FillCmptList(ByVal vID As Integer, ByVal vLevelNum As Integer, Optional ByVal UpdateParent As Boolean = False)
        Dim R As DataRow = Me.Item(vLevelNum).Rows.Find(vID)
        If Not RUP Is Nothing Then ' значит рабочий план
            FillCmptList(R, vLevelNum, UpdateParent)
        End If
    End Sub

End Class
