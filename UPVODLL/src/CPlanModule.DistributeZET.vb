' Fills a discipline row's projected (Pj) columns from its source columns and pushes each value on
' through UpdateHours and UpdateZET, spreads ZETExp over the intervals that carry projected hours,
' clears the projected columns, and walks the section tree to import hour grids per discipline.
' Every per-period column name is a base name plus a flat index: (k - 1) * CountI + m for part k
' and interval m, or _S plus (k - 1) * CountS + m for sessions. Reads and writes must use the same
' scheme. ProjectDistributeZET runs DataInBlockH over the modules before DistributeZET runs.
Imports System.Data.SqlClient
Imports SOLBEFEN.Global
Imports DRANOLOR.CGridUtil
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors.Repository

Partial Public Class CPlanModule

    ''' <summary>
    ''' загрузка данных
    ''' </summary>
    Private Sub ImportDataForDisc(ByVal Disc As DataRow, ByVal fHfull As Boolean)
        ' Each per-period column name below is built from the same flat index. For example, with
        ' CountI = 2, part 2 and interval 1 give index 3, so the columns are "ZET3" and "ZETPj3".
        Dim DiscName As String = Disc.Item("Name")
        Dim W, D As Integer
        Dim ZET As Decimal
        For k As Integer = 1 To CountC
            For m As Integer = 1 To CountI
                ' This branch is taken only for a full import of a plan that has neither the
                ' ZaochF nor the asZaochF flag set. Here hours are converted to hours per week
                ' using that interval's W and D. In the other branch the hours are copied
                ' unchanged.
                If fHfull AndAlso Not RUP.ZaochF AndAlso Not RUP.asZaochF Then
                    W = fRUP.GYP(k).Item(m).nW_T
                    D = fRUP.GYP(k).Item(m).nD_T
                    ZET = 0
                    For Each VidZanSel As cVidZan In fParentPlan.CollPjVZ
                        If VidZanSel.InAudN Then
                            ' ZET holds hours per week in this loop, not a ZET value. It is passed
                            ' as the HInW argument, which singleHToHInW does not read.
                            ZET = singleHToHInW(GetValueIsDBNull(Disc.Item(VidZanSel.AttrH + CStr((k - 1) * CountI + m))), ZET, W, D)
                            Disc.Item(VidZanSel.AttrH + "Pj" + CStr((k - 1) * CountI + m)) = SetValueIsDBNull(singleHInW(ZET))
                            UpdateHours(Disc.Item("ID"), VidZanSel.ID, singleHInW(ZET), k, m, 3, False, Nothing, False)
                        End If
                    Next
                    Disc.Item("ZETPj" + CStr((k - 1) * CountI + m)) = SetValueIsDBNull(Disc.Item("ZET" + CStr((k - 1) * CountI + m)))
                    UpdateZET(Disc.Item("ID"), GetValueIsDBNull(Disc.Item("ZETPj" + CStr((k - 1) * CountI + m))), k, m, True, Nothing, False)
                Else
                    ' When the plan has sessions, hours are copied only by the session loop below.
                    ' With none, they are copied per interval here.
                    If CountS = 0 Then
                        For Each VidZanSel As cVidZan In fParentPlan.CollPjVZ
                            If VidZanSel.InAudN Then
                                Disc.Item(VidZanSel.AttrH + "Pj" + CStr((k - 1) * CountI + m)) = SetValueIsDBNull(Disc.Item(VidZanSel.AttrH + CStr((k - 1) * CountI + m)))
                                UpdateHours(Disc.Item("ID"), VidZanSel.ID, GetValueIsDBNull(Disc.Item(VidZanSel.AttrH + "Pj" + CStr((k - 1) * CountI + m))), k, m, 3, False, Nothing, False)
                            End If
                        Next
                    End If
                    Disc.Item("ZETPj" + CStr((k - 1) * CountI + m)) = SetValueIsDBNull(Disc.Item("ZET" + CStr((k - 1) * CountI + m)))
                    UpdateZET(Disc.Item("ID"), GetValueIsDBNull(Disc.Item("ZETPj" + CStr((k - 1) * CountI + m))), k, m, True, Nothing, False)
                End If
                ' Rows flagged IsPhizk get their total copied and stored under activity ID 1000.
                ' Other rows have the total rebuilt from their per-activity projected hours.
                If CBool(Disc.Item("IsPhizk")) Then
                    Disc.Item("ЧасовИтогоPj" + CStr((k - 1) * CountI + m)) = Disc.Item("ЧасовИтого" + CStr((k - 1) * CountI + m))
                    UpdateHours(Disc.Item("ID"), 1000, GetValueIsDBNull(Disc.Item("ЧасовИтогоPj" + CStr((k - 1) * CountI + m))), k, m, 3, False, Nothing, False)
                Else
                    FillImestrItogHoursPj(Disc.Item("ID"), Disc.Item("LevelNum"), k, m)
                End If
            Next
            ' Session columns use the _S suffix and index with CountS instead of CountI. They are
            ' passed to UpdateHours with the session flag set to True.
            For m As Integer = 1 To CountS
                For Each VidZanSel As cVidZan In fParentPlan.CollPjVZ
                    If VidZanSel.InAudN Then
                        Disc.Item(VidZanSel.AttrH + "Pj" + "_S" + CStr((k - 1) * CountS + m)) = SetValueIsDBNull(Disc.Item(VidZanSel.AttrH + "_S" + CStr((k - 1) * CountS + m)))
                        UpdateHours(Disc.Item("ID"), VidZanSel.ID, GetValueIsDBNull(Disc.Item(VidZanSel.AttrH + "Pj" + "_S" + CStr((k - 1) * CountS + m))), k, m, 3, True, Nothing, False)
                    End If
                Next
                If CBool(Disc.Item("IsPhizk")) Then
                    Disc.Item("ЧасовИтогоPj" + "_S" + CStr((k - 1) * CountS + m)) = Disc.Item("ЧасовИтого" + "_S" + CStr((k - 1) * CountS + m))
                    UpdateHours(Disc.Item("ID"), 1000, GetValueIsDBNull(Disc.Item("ЧасовИтогоPj" + "_S" + CStr((k - 1) * CountS + m))), k, m, 3, True, Nothing, False)
                Else
                    FillSessionItogHoursPj(Disc.Item("ID"), Disc.Item("LevelNum"), k, m, False)
                End If
            Next
        Next
        UpdateZETFact(Disc.Item("ID"), GetValueIsDBNull(Disc.Item("ZETFact")))
        ' Once this row is complete, the parent row one level up is refreshed so its data reflect
        ' the new values.
        If Disc.Item("LevelNum") > 1 Then
            FillRowInfo(Disc.Item("IDParent"), Disc.Item("LevelNum") - 1, False)
        End If
        ' When ZETExp reads as 0, it is seeded from ZETFact. This gives DistributeZETForDisc a
        ' value to spread.
        If GetValueIsDBNull(Disc.Item("ZETExp")) = 0 Then Disc.Item("ZETExp") = SetValueIsDBNull(Disc.Item("ZETFact"))
    End Sub
    ''' <summary>
    ''' пересчет новых часов в часы пнедель по формуле: Часы/всего недель
    ''' </summary>
    ''' <param name="H">Сумма часов</param>
    ''' <param name="HInW">Часов в неделю</param>
    ''' <param name="W">Аудиторные недели</param>
    ''' <param name="D">Дополнительные недели</param>
    ''' <returns>Часы в неделю</returns>
    Private Function singleHToHInW(ByVal H As Decimal, ByVal HInW As Decimal, ByVal W As Integer, ByVal D As Integer) As Decimal
        ' Returns 0 when W + D is not positive. Otherwise it returns H * 6 / (W * 6 + D). For
        ' example, H = 72, W = 17, D = 2 gives 432 / 104 ≈ 4.1538.
        singleHToHInW = 0
        If W + D > 0 Then
            singleHToHInW = H * 6 / (W * 6 + D)
        End If
    End Function
    ''' <summary>
    ''' пересчет новых из часов в неделю в часы по формуле: Часы.неделю*всего недель
    ''' </summary>
    ''' <param name="HInW">Сумма часов</param>
    ''' <returns>Часы по формуле: Часы.неделю*всего недель</returns>
    Private Function singleHInWToH(ByVal HInW As Decimal, ByVal W As Integer, ByVal D As Integer) As Decimal
        ' This is the inverse of singleHToHInW. For example, 4.2 with W = 17 and D = 2 gives 4.2 *
        ' 104 / 6 = 72.8, so rounding the weekly figure up can raise the recovered total.
        Return HInW * (W * 6 + D) / 6
    End Function
    ''' <summary>
    ''' функция округления часов
    ''' </summary>
    ''' <param name="value">Значение до округления</param>
    ''' <returns>Значение с единичной точностью</returns>
    Private Function singleHInW(ByVal value As Decimal) As Decimal
        Dim tmp As Decimal
        ' Positive values are rounded up, never down. With EduSPO_NPO the step is 0.01, otherwise
        ' 0.1, so 4.1538 becomes 4.16 or 4.2. Zero and negative values become 0.
        If value > 0 Then
            If fRUP.EduSPO_NPO Then 'ДЛЯ СПО - НАЧАЛО
                tmp = Math.Ceiling(value * 100)
                value = tmp / 100
            Else
                tmp = Math.Ceiling(value * 10)
                value = (tmp / 10)
            End If
        Else
            value = 0
        End If
        Return value
    End Function
    ''' <summary>
    ''' Распределение часов при загрузке плана
    ''' </summary>
    Public Sub ProjectDistributeZET()
        For cModul As Integer = 1 To RUP.CountLevel
            ' Only discipline rows with a non-empty Name are checked. The first row for which
            ' DataInBlockH returns True stops the scan of that level, and the next level is then
            ' scanned.
            For Each MDisc As DataRow In RUP.ModulPlan(cModul).Select("TypeObject=" & CStr(TypeObject.Дисциплина) & " and Name<>''")
                If DataInBlockH(MDisc) Then
                    Exit For
                End If
            Next
        Next
        DistributeZET()
    End Sub
    ''' <summary>
    ''' Загрузка часов
    ''' </summary>
    Private Sub DistributeZET()
        ' Only disciplines in level 1 of ModulPlan are distributed.
        For Each MDisc As DataRow In RUP.ModulPlan(1).Select("TypeObject=" & CStr(TypeObject.Дисциплина))
            DistributeZETForDisc(MDisc)
        Next
    End Sub
    ''' <summary>
    ''' Распределение часового фонда для одной дисциплины
    ''' </summary>
    Private Sub DistributeZETForDisc(ByVal Disc As DataRow)
        ' LastPart counts the part/interval slots in which at least one activity has projected
        ' hours above 0. The Exit For makes each slot count once, however many activities it has.
        Dim LastPart As Integer = 0
        For kPart As Integer = 1 To CountC
            For kImestr As Integer = 1 To CountI
                For Each VidZanSel As cVidZan In fParentPlan.CollPjVZ
                    If GetValueIsDBNull(Disc.Item(VidZanSel.AttrH + "Pj" + CStr((kPart - 1) * CountI + kImestr))) > 0 Then
                        LastPart += 1
                        Exit For
                    End If
                Next
            Next
        Next
        ' With a single active slot, that slot receives the whole ZETExp. Slots without projected
        ' hours keep their ZETPj value.
        If LastPart = 1 Then
            For kPart As Integer = 1 To CountC
                For kImestr As Integer = 1 To CountI
                    For Each VidZanSel As cVidZan In fParentPlan.CollPjVZ
                        If GetValueIsDBNull(Disc.Item(VidZanSel.AttrH + "Pj" + CStr((kPart - 1) * CountI + kImestr))) > 0 Then
                            Disc.Item("ZETPj" + CStr((kPart - 1) * CountI + kImestr)) = Disc.Item("ZETExp")
                            Exit For
                        End If
                    Next
                Next
            Next
            Exit Sub
        ElseIf LastPart > 0 Then
            ' If ZETExp is at least LastPart, each share is the integer quotient. Otherwise the
            ' share is the quotient rounded down to a multiple of 0.5 by singHInW. For example, 10
            ' over 3 gives 3, and 2 over 3 gives 0.5.
            Dim NewCommonZET As Decimal = If(Disc.Item("ZETExp") >= LastPart, _
                                             Disc.Item("ZETExp") \ LastPart, _
                                             singHInW(Disc.Item("ZETExp") / LastPart))
            Dim Counter As Integer = 1
            For kPart As Integer = 1 To CountC
                For kImestr As Integer = 1 To CountI
                    For Each VidZanSel As cVidZan In fParentPlan.CollPjVZ
                        If GetValueIsDBNull(Disc.Item(VidZanSel.AttrH + "Pj" + CStr((kPart - 1) * CountI + kImestr))) > 0 Then
                            ' The first LastPart - 1 active slots take the common share, and the
                            ' last active slot takes the remainder, so the shares add up to
                            ' ZETExp. For example, 10 over 3 gives 3, 3 and 4, and 2 over 3 gives
                            ' 0.5, 0.5 and 1.
                            If Counter < LastPart Then
                                Disc.Item("ZETPj" + CStr((kPart - 1) * CountI + kImestr)) = NewCommonZET
                                Counter += 1
                            Else
                                If Counter = LastPart Then
                                    Disc.Item("ZETPj" + CStr((kPart - 1) * CountI + kImestr)) = Disc.Item("ZETExp") - NewCommonZET * (LastPart - 1)
                                End If
                            End If
                            Exit For
                        End If
                    Next
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' функция округления часов
    ''' </summary>
    ''' <param name="value">Значение до округления</param>
    ''' <returns>Значение с единичной точностью</returns>
    Private Function singHInW(ByVal value As Decimal) As Decimal
        If value > 0 Then
            Dim iValue As Integer
            Dim dValue As Decimal
            ' Int takes the floor, and the fraction decides the result. Below 0.5 the value drops
            ' to the integer, and otherwise it becomes integer + 0.5. This means 1.3 gives 1 and
            ' 0.667 gives 0.5. Values that are not positive are returned unchanged.
            iValue = Int(value)
            dValue = value - iValue
            If dValue = 0 Then       'если дробной части нет
                value = iValue
            Else
                If dValue < 0.5 Then      'если дробная часть меньше 0.5_
                    value = iValue       ' -то отбрасываем ее
                ElseIf dValue >= 0.5 Then ' - иначе, увеличиваем целую часть   on 11.11.08
                    value = iValue + 0.5
                End If
            End If
        End If
        Return value
    End Function
    ''' <summary>
    ''' очистка данных плана с целью последующей ее загрузки
    ''' </summary>
    Public Sub ProjectClearData()
        For coLevel As Integer = 1 To fRUP.CountLevel
            ' Every row except section rows is cleared, on every level.
            For Each DiscR As DataRow In Me(coLevel).Select("TypeObject<>" & CStr(TypeObject.РаздельДисциплин))
                For k As Integer = 1 To fRUP.CountC
                    For m As Integer = 1 To fRUP.CountI
                        DiscR.Item("ZETPj" + CStr((k - 1) * fRUP.CountI + m)) = DBNull.Value
                        For Each VidZanSel As cVidZan In fRUP.Plan.CollVZ
                            ' Activity 107 is skipped, so its projected hours survive the clear.
                            If VidZanSel.ID <> 107 AndAlso VidZanSel.InAudN Then
                                DiscR.Item(VidZanSel.AttrH + "Pj" + CStr((k - 1) * fRUP.CountI + m)) = DBNull.Value
                            End If
                        Next
                        If (CBool(DiscR.Item("IsPhizk"))) Then
                            DiscR.Item("ЧасовИтогоPj" + CStr((k - 1) * CountI + m)) = DBNull.Value
                        Else
                            ' For rows not flagged IsPhizk, the interval total is recomputed
                            ' rather than nulled. It therefore reflects the per-activity columns
                            ' just cleared.
                            FillImestrItogHoursPj(DiscR.Item("ID"), coLevel, k, m)
                        End If
                    Next m
                    For m As Integer = 1 To fRUP.CountS
                        ' Session slots clear ZETPj_S and the _S hour columns with the CountS
                        ' index. The session total is handled the same way as the interval total.
                        DiscR.Item("ZETPj_S" + CStr((k - 1) * fRUP.CountS + m)) = DBNull.Value
                        For Each VidZanSel As cVidZan In fRUP.Plan.CollVZ
                            If VidZanSel.ID <> 107 AndAlso VidZanSel.InAudN Then
                                DiscR.Item(VidZanSel.AttrH + "Pj_S" + CStr((k - 1) * fRUP.CountS + m)) = DBNull.Value
                            End If
                        Next
                        If (CBool(DiscR.Item("IsPhizk"))) Then
                            DiscR.Item("ЧасовИтогоPj_S" + CStr((k - 1) * CountS + m)) = DBNull.Value
                        Else
                            FillSessionItogHoursPj(DiscR.Item("ID"), coLevel, k, m, False)
                        End If
                    Next m
                Next k
            Next DiscR
        Next
    End Sub
    ''' <summary>
    ''' загрузка сетки часов из ДС
    ''' </summary>
    Public Sub HinWImportData()
        'только КОРНИ разделов!
        For Each Hclc As DataRow In RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & CStr(1) & _
                              " and Физкультура=false and ТипОбъекта<>" & CStr((3)))
            ' Only rows with block type 1, Физкультура false and object type other than 3 start a
            ' walk.
            ImportDataHinWForBlock(Hclc)
        Next
    End Sub
    ''' <summary>
    ''' загрузка сетки часов рекурсивно для потомков переданного КОРНЯ раздела
    ''' </summary>
    Private Sub ImportDataHinWForBlock(ByVal B As DataRow)
        ' Children are rows whose КодРодителя equals this row's Код.
        Dim Rzd() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & B("Код"))
        ' Only a section with no children has its disciplines imported. Disciplines whose IDPart
        ' points at a section with children are not visited by this walk.
        If Rzd.Length = 0 Then
            For coLevel As Integer = 1 To RUP.CountLevel
                ' Disciplines attached to this leaf section are looked up in every level of
                ' ModulPlan, not only level 1.
                For Each Modl As DataRow In RUP.ModulPlan(coLevel).Select("IDPart=" & B("Код") & " and TypeObject=" & TypeObject.Дисциплина)
                    ImportDataHinWForDisc(Modl)
                Next Modl
            Next
        Else
            For Each Rd As DataRow In Rzd
                ' The walk recurses depth-first until it reaches the leaf sections.
                ImportDataHinWForBlock(Rd)
            Next
        End If
    End Sub
End Class
