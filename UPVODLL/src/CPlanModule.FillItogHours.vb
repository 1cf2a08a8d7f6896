#Region "Imports"

Imports SOLBEFEN.Global.CPrep
Imports SOLBEFEN.Statfun
Imports SOLBEFEN.ModulConstant
Imports SOLBEFEN.dsSOLBEFEN
Imports SOLBEFEN.Global
Imports System.Data
Imports System.Convert
Imports System.Data.SqlClient
Imports System.Type
Imports System.Math

#End Region

Partial Public Class CPlanModule

#Region "Члены CPlanModule"
#Region "Счасовки"

    ''' <summary>
    ''' Заполняет счасовки в модуле
    ''' </summary>
    ''' <param name="vID"></param>
    ''' <param name="vLevelNum"></param>
    ''' <param name="C"></param>
    ''' <param name="S"></param>
    ''' <remarks>Должна вызываться для одигрован садового уровня цикл-модуль</remarks>
    ''' <history>
    ''' </history>
    Public Sub FillSessionItogHours(ByVal vID As Integer, ByVal vLevelNum As Integer, ByVal C As Integer, ByVal S As Integer, Optional ByVal isNotUpdate As Boolean = False)
        Dim dr As DataRow = Me(vLevelNum).Rows.Find(vID) 'получаем текущую строку модуля
        Dim dblHoursSumSPO As Decimal = 0
        ' When no row is found, nothing is written and no parent is refreshed.
        If dr Is Nothing Then Exit Sub
        ' IsNo3p is true only when the row's block exists and its type is 4. When it is true,
        ' every child sum in this method adds a filter on IDProfil, so only children matching
        ' RUP.DefFilterOOPCode are counted.
        Dim IsNo3p As Boolean = If(RUP.PlanDS.ПланыЦиклы.FindByКод(dr("IDBlock")) IsNot Nothing, RUP.PlanDS.ПланыЦиклы.FindByКод(dr("IDBlock")).ТипБлока = 4&, False)

        If dr("TypeObject") = TypeObject.Модуль Or dr("TypeObject") = TypeObject.Дисциплина Then
            ' The session column index is (C - 1) * CountS + S. For example, with CountS = 2, C =
            ' 2 and S = 1, the column is ЧасовИтого_S3. Alternatives not chosen (VidObject 3) are left out of the sum.
            dblHoursSumSPO = GetValueIsDBNull(Me(vLevelNum + 1).Compute("Sum(ЧасовИтого_S" & (C - 1) * CountS + S & ")", "IDParent=" & vID & " and VidObject<>" & TypeObject.ПланСтрокаКонтроля & GetSPO3pFilter(False, False) & If(IsNo3p, " and " & RUP.DefFilterOOPCode("IDProfil", 0), "")))
            dr("ЧасовИтого_S" & (C - 1) * CountS + S) = SetValueIsDBNull(dblHoursSumSPO)
        End If
        ' UpdateHours runs for every row type with the row's current value. For types other than
        ' module or discipline, the stored value is passed on as it is.
        UpdateHours(dr("ID"), TypeDiscSem.Сссс, GetValueIsDBNull(dr("ЧасовИтого_S" & (C - 1) * CountS + S)), C, S, 1, True, Nothing, False)

        ' The recursive call does not pass isNotUpdate, which is already False whenever this
        ' branch runs.
        If vLevelNum > 1 AndAlso Not isNotUpdate Then
            FillSessionItogHours(dr("IDParent"), vLevelNum - 1, C, S)
        End If
    End Sub
    ''' <summary>
    ''' Заполняет счасовки в модуле
    ''' </summary>
    ''' <param name="vID"></param>
    ''' <param name="vLevelNum"></param>
    ''' <param name="C"></param>
    ''' <param name="Im"></param>
    ''' <remarks>Должна вызываться для одигрован садового уровня цикл-модуль</remarks>
    ''' <history>
    ''' </history>
    Public Sub FillSessionItogHoursPj(ByVal vID As Integer, ByVal vLevelNum As Integer, ByVal C As Integer, ByVal Im As Integer, Optional ByVal isNotUpdate As Boolean = False)
        Dim dr As DataRow = Me(vLevelNum).Rows.Find(vID) 'получаем текущую строку модуля
        Dim dblHoursSumSPO As Decimal = 0
        If dr Is Nothing Then Exit Sub
        Dim IsNo3p As Boolean = If(RUP.PlanDS.ПланыЦиклы.FindByКод(dr("IDBlock")) IsNot Nothing, RUP.PlanDS.ПланыЦиклы.FindByКод(dr("IDBlock")).ТипБлока = 4&, False)

        If dr("TypeObject") = TypeObject.Модуль Or dr("TypeObject") = TypeObject.Дисциплина Then
            ' Im plays the part of S in the column index, so the Pj columns use the same (C - 1) *
            ' CountS + Im layout.
            dblHoursSumSPO = GetValueIsDBNull(Me(vLevelNum + 1).Compute("Sum(ЧасовИтогоPj_S" & (C - 1) * CountS + Im & ")", "IDParent=" & vID & " and VidObject<>" & TypeObject.ПланСтрокаКонтроля & GetSPO3pFilter(False, False) & If(IsNo3p, " and " & RUP.DefFilterOOPCode("IDProfil", 0), "")))
            dr("ЧасовИтогоPj_S" & (C - 1) * CountS + Im) = SetValueIsDBNull(dblHoursSumSPO)
        Else
            ' Rows with IsPhizk keep the hours that were entered. Other rows get ZETPj times
            ' HinZET, for example 2 * 36 = 72.
            If Not dr("IsPhizk") Then   ' если выбрана Опция Физ-Ра считаем по факту, иначе считаем по зет*на часы
                dblHoursSumSPO = GetValueIsDBNull(dr("ZETPj_S" & (C - 1) * CountS + Im)) * GetValueIsDBNull(dr("HinZET"))
                dr("ЧасовИтогоPj_S" & (C - 1) * CountS + Im) = SetValueIsDBNull(dblHoursSumSPO)
            End If
        End If

        ' As in FillSessionItogHours, this walk up the hierarchy is skipped when isNotUpdate is
        ' set. The flag is also passed along.
        If vLevelNum > 1 AndAlso Not isNotUpdate Then
            FillSessionItogHoursPj(dr("IDParent"), vLevelNum - 1, C, Im, isNotUpdate)
        End If
    End Sub
    ''' <summary>
    ''' Заполняет счасовки в модуле
    ''' </summary>
    ''' <param name="vID"></param>
    ''' <param name="vLevelNum"></param>
    ''' <remarks>Должна вызываться для одигрован садового уровня цикл-модуль</remarks>
    ''' <history>
    ''' </history>
    Public Sub FillItogHoursAllSes(ByVal vID As Integer, ByVal vLevelNum As Integer, Optional ByVal isNotUpdate As Boolean = False)
        ' Each call walks up to the top level, so parent rows are recomputed once for every term
        ' and session pair.
        For C As Integer = 1 To ParentPlan.CountC
            For S As Integer = 1 To ParentPlan.CountS
                FillSessionItogHours(vID, vLevelNum, C, S, isNotUpdate)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Заполняет счасовки в модуле
    ''' </summary>
    ''' <param name="vID"></param>
    ''' <param name="vLevelNum"></param>
    ''' <remarks>Должна вызываться для одигрован садового уровня цикл-модуль</remarks>
    ''' <history>
    ''' </history>
    Public Sub FillItogHoursPjAllSes(ByVal vID As Integer, ByVal vLevelNum As Integer, Optional ByVal isNotUpdate As Boolean = False)
        For C As Integer = 1 To ParentPlan.CountC
            For S As Integer = 1 To ParentPlan.CountS
                ' The session number S is passed as Im.
                FillSessionItogHoursPj(vID, vLevelNum, C, S, isNotUpdate)
            Next
        Next
    End Sub
#End Region

#Region "Зет"
    ''' <summary>
    ''' Заполняет общее количество часов у объекта - ПараСтолбец = HoursItogo
    ''' </summary>
    ''' <param name="vID"></param>
    ''' <param name="vLevelNum"></param>
    ''' <param name="isNoFillParent"></param>
    ''' <remarks>выполняется и для модулей и циклов</remarks>
    ''' <history>
    ''' </history>
    Public Sub FillItogHoursParent(ByVal vID As Integer, ByVal vLevelNum As Integer, Optional ByVal isNoFillParent As Boolean = False)
        Dim row As DataRow = Me(vLevelNum).Rows.Find(vID) 'получаем текущую строку
        ' The deepest level has no child table to sum, so it must stop before Me(vLevelNum + 1) is
        ' used.
        If row Is Nothing Or vLevelNum = RUP.CountLevel Then Exit Sub
        Dim IsNo3p As Boolean = If(RUP.PlanDS.ПланыЦиклы.FindByКод(row("IDBlock")) IsNot Nothing, RUP.PlanDS.ПланыЦиклы.FindByКод(row("IDBlock")).ТипБлока = 4&, False)

        ' всегда переопределяем часовки модуля
        row("HoursItogo") = Me(vLevelNum + 1).Compute("Sum(HoursItogo)", "IDParent=" & vID & " and VidObject<>" & TypeObject.ПланСтрокаКонтроля & GetSPO3pFilter(False, False) & If(IsNo3p, " and " & RUP.DefFilterOOPCode("IDProfil", 0), ""))
        ' The total is copied to the plan row with the same ID. If no such plan row exists, only
        ' the grid row changes.
        Dim drParentStroka As dsSOLBEFEN.ПланыСтрокиRow = CType(RUP.PlanDS.ПланыСтроки.Rows.Find(row("ID")), dsSOLBEFEN.ПланыСтрокиRow)
        If drParentStroka IsNot Nothing Then
            drParentStroka("ЧасовПоЗЕТ") = row("HoursItogo")
        End If

        ' The parent level is taken from the row's LevelNum column rather than from vLevelNum. The
        ' recursion stops once level 1 has been recomputed.
        If GetValueIsDBNull(row("LevelNum")) > 1 AndAlso Not isNoFillParent Then
            FillItogHoursParent(GetValueIsDBNull(row("IDParent")), GetValueIsDBNull(row("LevelNum")) - 1, isNoFillParent)
        End If
    End Sub
    ''' <summary>
    ''' Заполняет общее количество часов у объекта - ПараСтолбец = HoursItogo
    ''' </summary>
    ''' <param name="vID"></param>
    ''' <param name="vLevelNum"></param>
    ''' <param name="isNotUpdate"></param>
    ''' <remarks>выполняется и для модулей и циклов</remarks>
    ''' <history>
    ''' </history>
    Public Sub FillItogHours(ByVal vID As Integer, ByVal vLevelNum As Integer, Optional ByVal isNotUpdate As Boolean = False)
        Dim row As DataRow = Me(vLevelNum).Rows.Find(vID) 'получаем текущую строку
        If row Is Nothing Then Exit Sub

        ' Callers that already hold the row can use the DataRow overload and skip this lookup.
        FillItogHours(row, vLevelNum, isNotUpdate)
    End Sub
    ''' <summary>
    ''' Перегрузка
    ''' Заполняет общее количество часов у объекта - ПараСтолбец = HoursItogo
    ''' </summary>
    ''' <param name="row"></param>
    ''' <param name="vLevelNum"></param>
    ''' <param name="isNotUpdate"></param>
    ''' <remarks>выполняется и для модулей и циклов</remarks>
    ''' <history>
    ''' </history>
    Public Sub FillItogHours(ByVal row As DataRow, ByVal vLevelNum As Integer, Optional ByVal isNotUpdate As Boolean = False)
        Dim NewValue As Decimal = 0
        If row Is Nothing Then Exit Sub
        ' Rows marked IsWithoutZET keep their HoursItogo untouched, and they do not trigger a
        ' refresh of their parents.
        If CBool(row("IsWithoutZET")) Then Exit Sub
        ' Hours are credit units times hours per unit, for example ZETExp 4 * HinZET 36 = 144.
        NewValue = GetValueIsDBNull(row("ZETExp")) * GetValueIsDBNull(row("HinZET"))
        row("HoursItogo") = SetValueIsDBNull(NewValue)

        Dim drStroka As dsSOLBEFEN.ПланыСтрокиRow = CType(RUP.PlanDS.ПланыСтроки.Rows.Find(row("ID")), dsSOLBEFEN.ПланыСтрокиRow)
        If drStroka IsNot Nothing Then
            drStroka("ЧасовПоЗЕТ") = row("HoursItogo")
        End If

        ' The parent is re-summed from its children, not from its own ZET product. So a parent's
        ' HoursItogo always ends up as the sum of its children.
        If vLevelNum > 1 AndAlso Not isNotUpdate Then
            FillItogHoursParent(row("IDParent"), vLevelNum - 1, isNotUpdate)
        End If
    End Sub
    ''' <summary>
    ''' Заполняет общее количество часов, перезачтенных у объекта - ПараСтолбец = HoursPereatt
    ''' </summary>
    ''' <param name="vID"></param>
    ''' <param name="vLevelNum"></param>
    ''' <param name="isNoFillParent"></param>
    ''' <remarks>выполняется и для модулей и циклов</remarks>
    ''' <history>
    ''' </history>
    Public Sub FillItogHoursPereattParent(ByVal vID As Integer, ByVal vLevelNum As Integer, Optional ByVal isNoFillParent As Boolean = False)
        Dim dr As DataRow = Me(vLevelNum).Rows.Find(vID) 'получаем текущую строку
        If dr Is Nothing Or vLevelNum = RUP.CountLevel Then Exit Sub

        Dim IsNo3p As Boolean = If(RUP.PlanDS.ПланыЦиклы.FindByКод(dr("IDBlock")) IsNot Nothing, RUP.PlanDS.ПланыЦиклы.FindByКод(dr("IDBlock")).ТипБлока = 4&, False)

        dr("HoursPereatt") = Me(vLevelNum + 1).Compute("Sum(HoursPereatt)", "IDParent=" & vID & " and VidObject<>" & TypeObject.ПланСтрокаКонтроля & GetSPO3pFilter(False, False) & If(IsNo3p, " and " & RUP.DefFilterOOPCode("IDProfil", 0), ""))

        Dim drStroka As dsSOLBEFEN.ПланыСтрокиRow = CType(RUP.PlanDS.ПланыСтроки.Rows.Find(dr("ID")), dsSOLBEFEN.ПланыСтрокиRow)
        If drStroka IsNot Nothing Then
            ' ЧасовИзучено on the plan row mirrors HoursPereatt. FillItogHoursPereatt writes the
            ' same column.
            drStroka("ЧасовИзучено") = dr("HoursPereatt")
        End If

        If GetValueIsDBNull(dr("LevelNum")) > 1 AndAlso Not isNoFillParent Then
            FillItogHoursPereattParent(GetValueIsDBNull(dr("IDParent")), GetValueIsDBNull(dr("LevelNum")) - 1, isNoFillParent)
        End If


    End Sub
    ''' <summary>
    ''' Заполняет количество аудиторных часов, перезачтенных у объекта - ПараСтолбец = HoursAudNPereatt
    ''' </summary>
    ''' <param name="vID"></param>
    ''' <param name="vLevelNum"></param>
    ''' <param name="isNoFillParent"></param>
    ''' <remarks>выполняется и для модулей и циклов</remarks>
    ''' <history>
    ''' </history>
    Public Sub FillItogHoursPereattAudParent(ByVal vID As Integer, ByVal vLevelNum As Integer, Optional ByVal isNoFillParent As Boolean = False)
        Dim dr As DataRow = Me(vLevelNum).Rows.Find(vID) 'получаем текущую строку
        If dr Is Nothing Or vLevelNum = RUP.CountLevel Then Exit Sub

        Dim IsNo3p As Boolean = If(RUP.PlanDS.ПланыЦиклы.FindByКод(dr("IDBlock")) IsNot Nothing, RUP.PlanDS.ПланыЦиклы.FindByКод(dr("IDBlock")).ТипБлока = 4&, False)

        dr("HoursAudNPereatt") = Me(vLevelNum + 1).Compute("Sum(HoursAudNPereatt)", "IDParent=" & vID & " and VidObject<>" & TypeObject.ПланСтрокаКонтроля & GetSPO3pFilter(False, False) & If(IsNo3p, " and " & RUP.DefFilterOOPCode("IDProfil", 0), ""))

        Dim drStroka As dsSOLBEFEN.ПланыСтрокиRow = CType(RUP.PlanDS.ПланыСтроки.Rows.Find(dr("ID")), dsSOLBEFEN.ПланыСтрокиRow)
        If drStroka IsNot Nothing Then
            ' Credited classroom hours go to ПерезачтеноЧасовАуд on the plan row.
            drStroka("ПерезачтеноЧасовАуд") = dr("HoursAudNPereatt")
        End If

        If GetValueIsDBNull(dr("LevelNum")) > 1 AndAlso Not isNoFillParent Then
            FillItogHoursPereattAudParent(GetValueIsDBNull(dr("IDParent")), GetValueIsDBNull(dr("LevelNum")) - 1, isNoFillParent)
        End If
    End Sub
    ''' <summary>
    ''' Заполняет общее количество часов, перезачтенных у объекта - ПараСтолбец = HoursPereatt
    ''' </summary>
    ''' <param name="vID"></param>
    ''' <param name="vLevelNum"></param>
    ''' <param name="isNotUpdate"></param>
    ''' <remarks>выполняется и для модулей и циклов</remarks>
    ''' <history>
    ''' </history>
    Public Sub FillItogHoursPereatt(ByVal vID As Integer, ByVal vLevelNum As Integer, Optional ByVal isNotUpdate As Boolean = False)
        Dim row As DataRow = Me(vLevelNum).Rows.Find(vID) 'получаем текущую строку
        If row Is Nothing Then Exit Sub
        ' A missing row ends the call silently and leaves the parents unchanged.
        FillItogHoursPereatt(row, vLevelNum, isNotUpdate)
    End Sub
    ''' <summary>
    ''' Перегрузка
    ''' Заполняет общее количество часов в ЗЕТ для перезачета
    ''' </summary>
    ''' <param name="row"></param>
    ''' <param name="vLevelNum"></param>
    ''' <param name="isNotUpdate"></param>
    ''' <remarks>выполняется и для модулей и циклов</remarks>
    ''' <history>
    ''' </history>
    Public Sub FillItogHoursPereatt(ByVal row As DataRow, ByVal vLevelNum As Integer, Optional ByVal isNotUpdate As Boolean = False)
        Dim NewValue As Decimal = 0
        If row Is Nothing Then Exit Sub
        ' IsPhizk rows are skipped here as well, while FillItogHours only skips IsWithoutZET.
        If CBool(row("IsWithoutZET") Or row("IsPhizk")) Then Exit Sub
        ' For example, ZETPereatt 1.5 * HinZET 36 = 54 credited hours.
        NewValue = GetValueIsDBNull(row("ZETPereatt")) * GetValueIsDBNull(row("HinZET"))
        row("HoursPereatt") = SetValueIsDBNull(NewValue)

        Dim drStroka As dsSOLBEFEN.ПланыСтрокиRow = CType(RUP.PlanDS.ПланыСтроки.Rows.Find(row("ID")), dsSOLBEFEN.ПланыСтрокиRow)
        If drStroka IsNot Nothing Then
            drStroka("ЧасовИзучено") = row("HoursPereatt")
        End If

        If vLevelNum > 1 AndAlso Not isNotUpdate Then
            FillItogHoursPereattParent(row("IDParent"), vLevelNum - 1, isNotUpdate)
        End If
    End Sub
#End Region

#Region "VarSPO"
    ''' <summary>
    ''' Заполняет колонки с количеством ВарСПО
    ''' </summary>
    ''' <param name="vID"></param>
    ''' <param name="vLevelNum"></param>
    ''' <param name="MyClName"></param>
    ''' <param name="OrigClName"></param>
    ''' <param name="isNoFillParent"></param>
    ''' <remarks>VarCurrent = VarMaxVar
    ''' VarAudCur = VarAudVar</remarks>
    ''' <history>
    ''' </history>
    Public Sub FillVarSPO(ByVal vID As Integer, ByVal vLevelNum As Integer, ByVal MyClName As String, _
                          ByVal OrigClName As String, _
                          Optional ByVal isNoFillParent As Boolean = False)
        Dim row As DataRow = Me(vLevelNum).Rows.Find(vID) 'получаем текущую строку модуля
        If row Is Nothing Or vLevelNum = RUP.CountLevel Then Exit Sub

        ' MyClName is placed into the expression text, so it must name a column that exists in the
        ' child table. The SPO filter is used only for module rows, and its second argument is
        ' true only for VarMaxVar and VarAudVar.
        row(MyClName) = Me(vLevelNum + 1).Compute("Sum(" & MyClName & ")", "IDParent=" & vID & " and VidObject<>" & TypeObject.ПланСтрокаКонтроля & If(row("TypeObject") = TypeObject.Модуль, GetSPO3pFilter(False, (MyClName = "VarMaxVar" OrElse MyClName = "VarAudVar")), ""))
        Dim drPlanStroka As dsSOLBEFEN.ПланыСтрокиRow = CType(RUP.PlanDS.ПланыСтроки.Rows.Find(row("ID")), dsSOLBEFEN.ПланыСтрокиRow)
        If drPlanStroka IsNot Nothing Then
            ' OrigClName is the plan-row column that receives the summed value, and it may differ
            ' from MyClName.
            drPlanStroka(OrigClName) = row(MyClName)
        End If

        If GetValueIsDBNull(row("LevelNum")) > 1 AndAlso Not isNoFillParent Then
            FillVarSPO(GetValueIsDBNull(row("IDParent")), GetValueIsDBNull(row("LevelNum")) - 1, MyClName, OrigClName, isNoFillParent)
        End If
    End Sub
#End Region

#End Region
End Class
