' Recomputes the totals of a multi-level plan tree that is held one table per level. Me(n) is the
' table for level n, and a row's children sit in Me(n+1), linked by IDParent. The per-row Fill
' methods find a row by ID and total its child rows. Child rows with VidObject 3 are left out, the
' GetSPO3pFilter clause is added, and the RUP.DefFilterOOPCode clause on IDProfil is added when
' the row's block has ТипБлока 4. Each method stores the total in the row, passes it on to PlanDS
' or to the Update* calls, and then calls itself for the parent one level up, so a change climbs
' to level 1. A parent reads only its immediate child level, so the children must be current
' before the parent is refilled.
Imports SOLBEFEN.Global
Imports SOLBEFEN.dsSOLBEFEN

Partial Public Class CPlanModule

    ''' <summary>
    ''' Totals ZETExp over the children of row vID and copies the total into the matching
    ''' ПланыСтроки row. Then it refills each ancestor in turn; isNoFillParent stops the climb after
    ''' this row.
    ''' </summary>
    Public Sub FillZETExpert(ByVal vID As Integer, ByVal vLevelNum As Integer, Optional isNoFillParent As Boolean = False)
        Dim row As DataRow
        Dim isC As Boolean
        Dim S As String
        Dim rowПланыСтроки As ПланыСтрокиRow

        row = Me(vLevelNum).Rows.Find(vID)
        ' The last level has no child table to total, so the method stops there. Because Or does
        ' not short-circuit, both conditions are always evaluated.
        If row Is Nothing Or vLevelNum = RUP.CountLevel Then Exit Sub
        rowПланыСтроки = RUP.PlanDS.ПланыСтроки.Rows.Find(row("ID"))
        S = GetSPO3pFilter(False, False)
        ' If the row has no ПланыСтроки row or no cycle, the Nothing branch converts to False, so
        ' the IDProfil filter is not applied.
        isC = If(rowПланыСтроки IsNot Nothing AndAlso rowПланыСтроки.ПланыЦиклыRow IsNot Nothing, rowПланыСтроки.ПланыЦиклыRow.ТипБлока = 4, Nothing)
        ' HinZET is cleared on every row whose ZETExp is rebuilt from its children.
        row("HinZET") = DBNull.Value
        ' Compute returns DBNull when no child matches the filter, so a row with no counted
        ' children gets DBNull rather than 0.
        row("ZETExp") = Me(vLevelNum + 1).Compute("Sum(ZETExp)",
                            "IDParent=" & vID & " and VidObject<>" & 3 & S &
                            If(isC, " and " & RUP.DefFilterOOPCode("IDProfil", 0), ""))

        If Not rowПланыСтроки Is Nothing Then
            rowПланыСтроки("ТрудоемкостьКредитов") = row("ZETExp")
        End If


        ' The recursive call leaves isNoFillParent at its default of False, so once the climb
        ' starts it continues until LevelNum reaches 1.
        If GetValueIsDBNull(row("LevelNum")) > 1 And Not isNoFillParent Then
            FillZETExpert(GetValueIsDBNull(row("IDParent")),
                      GetValueIsDBNull(row("LevelNum")) - 1)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same path as FillZETExpert but totals ZETPereatt and writes the result to
    ''' ЗЕТизучено.
    ''' </summary>
    Public Sub FillZETPereatt(ByVal vID As Integer, ByVal vLevelNum As Integer, Optional isNoFillParent As Boolean = False)
        Dim row As DataRow
        Dim isC As Boolean
        Dim S As String
        Dim rowПланыСтроки As ПланыСтрокиRow

        row = Me(vLevelNum).Rows.Find(vID)
        If row Is Nothing Or vLevelNum = RUP.CountLevel Then Exit Sub
        rowПланыСтроки = RUP.PlanDS.ПланыСтроки.Rows.Find(row("ID"))
        S = GetSPO3pFilter(False, False)
        isC = If(rowПланыСтроки IsNot Nothing AndAlso rowПланыСтроки.ПланыЦиклыRow IsNot Nothing, rowПланыСтроки.ПланыЦиклыRow.ТипБлока = 4, Nothing)

        row("HinZET") = DBNull.Value
        row("ZETPereatt") = Me(vLevelNum + 1).Compute("Sum(ZETPereatt)",
                            "IDParent=" & vID & " and VidObject<>" & 3 & S &
                            If(isC, " and " & RUP.DefFilterOOPCode("IDProfil", 0), ""))

        If Not rowПланыСтроки Is Nothing Then
            rowПланыСтроки("ЗЕТизучено") = row("ZETPereatt")
        End If


        If GetValueIsDBNull(row("LevelNum")) > 1 And Not isNoFillParent Then
            FillZETPereatt(GetValueIsDBNull(row("IDParent")),
                      GetValueIsDBNull(row("LevelNum")) - 1)
        End If
    End Sub
    ''' <summary>
    ''' Totals one indexed pair of columns, ZET and ZETPj, whose index is (C-1)*CountI+Im. For
    ''' example, C=2, Im=1 and CountI=2 select ZET3 and ZETPj3.
    ''' </summary>
    Public Sub FillZETImestr(ByVal vID As Integer, ByVal vLevelNum As Integer, ByVal C As Integer, ByVal Im As Integer, Optional isNoFillParent As Boolean = False)
        Dim row As DataRow
        Dim isC As Boolean
        Dim S As String

        row = Me(vLevelNum).Rows.Find(vID)
        If row Is Nothing Or vLevelNum = RUP.CountLevel Then Exit Sub
        S = GetSPO3pFilter(False, False)
        ' Here the block is looked up directly from the row's IDBlock instead of through a
        ' ПланыСтроки row.
        isC = If(RUP.PlanDS.ПланыЦиклы.FindByКод(row("IDBlock")) IsNot Nothing, RUP.PlanDS.ПланыЦиклы.FindByКод(row("IDBlock")).ТипБлока = 4, Nothing)

        row("ZET" & (C - 1) * CountI + Im) = Me(vLevelNum + 1).Compute("Sum(ZET" & (C - 1) * CountI + Im & ")",
                            "IDParent=" & vID & " and VidObject<>" & 3 & S &
                            If(isC, " and " & RUP.DefFilterOOPCode("IDProfil", 0), ""))
        row("ZETPj" & (C - 1) * CountI + Im) = Me(vLevelNum + 1).Compute("Sum(ZETPj" & (C - 1) * CountI + Im & ")",
                            "IDParent=" & vID & " and VidObject<>" & 3 & S &
                            If(isC, " and " & RUP.DefFilterOOPCode("IDProfil", 0), ""))

        ' The Boolean argument is False for the ZET column and True for the ZETPj column. ZETFact
        ' is pushed as it stands, without being recomputed here.
        UpdateZET(row("ID"), GetValueIsDBNull(row("ZET" & (C - 1) * CountI + Im)), C, Im, False, Nothing, False)
        UpdateZET(row("ID"), GetValueIsDBNull(row("ZETPj" & (C - 1) * CountI + Im)), C, Im, True, Nothing, False)
        UpdateZETFact(row("ID"), GetValueIsDBNull(row("ZETFact")))
        If GetValueIsDBNull(row("LevelNum")) > 1 And Not isNoFillParent Then
            ' The parent is refilled for the same C and Im only, so other indexed columns of the
            ' ancestors are not touched.
            FillZETImestr(GetValueIsDBNull(row("IDParent")), GetValueIsDBNull(row("LevelNum")) - 1, C, Im, False)
        End If
    End Sub

    ''' <summary>
    ''' Refills every indexed ZET column of one row, RUP.CountC times CountI. Each call climbs to
    ''' the top on its own, so the ancestors are recomputed once per index pair.
    ''' </summary>
    Public Sub FillZETAllImestrs(ByVal vID As Integer, ByVal vLevelNum As Integer)

        Dim row As DataRow

        row = Me(vLevelNum).Rows.Find(vID)
        If row Is Nothing Then Exit Sub
        For C = 1 To RUP.CountC
            For Im = 1 To CountI
                FillZETImestr(vID, vLevelNum, C, Im)
            Next
        Next
    End Sub


    ''' <summary>
    ''' Has the same shape as FillZETImestr but totals the single ET column for the index
    ''' (C-1)*CountI+Im and pushes it through UpdateET.
    ''' </summary>
    Public Sub FillETImestr(ByVal vID As Integer, ByVal vLevelNum As Integer, ByVal C As Integer, ByVal Im As Integer, Optional isNoFillParent As Boolean = False)
        Dim row As DataRow
        Dim isC As Boolean
        Dim S As String

        row = Me(vLevelNum).Rows.Find(vID)
        If row Is Nothing Or vLevelNum = RUP.CountLevel Then Exit Sub
        S = GetSPO3pFilter(False, False)
        isC = If(RUP.PlanDS.ПланыЦиклы.FindByКод(row("IDBlock")) IsNot Nothing, RUP.PlanDS.ПланыЦиклы.FindByКод(row("IDBlock")).ТипБлока = 4, Nothing)

        row("ET" & (C - 1) * CountI + Im) = Me(vLevelNum + 1).Compute("Sum(ET" & (C - 1) * CountI + Im & ")",
                            "IDParent=" & vID & " and VidObject<>" & 3 & S &
                            If(isC, " and " & RUP.DefFilterOOPCode("IDProfil", 0), ""))

        UpdateET(row("ID"), GetValueIsDBNull(row("ET" & (C - 1) * CountI + Im)), C, Im, Nothing, False)
        If GetValueIsDBNull(row("LevelNum")) > 1 And Not isNoFillParent Then
            FillETImestr(GetValueIsDBNull(row("IDParent")), GetValueIsDBNull(row("LevelNum")) - 1, C, Im, False)
        End If
    End Sub

    ''' <summary>
    ''' Runs the per-control overload once for each control type in ParentPlan.ControlsColl, so
    ''' every control column of the row and its ancestors is rebuilt.
    ''' </summary>
    Public Sub FillControls(ByVal vID As Integer, ByVal vLevelNum As Integer,
                            Optional isNoFillParent As Boolean = False)
        Dim row As DataRow
        row = Me(vLevelNum).Rows.Find(vID)
        If row Is Nothing Then Exit Sub
        For Each cntr As CControlType In ParentPlan.ControlsColl
            FillControls(vID, vLevelNum, cntr, isNoFillParent)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the string column vContrl.ExtShortName of a row from its children, and then does
    ''' the same for the ancestors.
    ''' </summary>
    Public Sub FillControls(ByVal vIDParent As Integer, ByVal vLevelNum As Integer, ByVal vContrl As CControlType,
                            Optional isNoFillParent As Boolean = False)

        Dim rowP As DataRow         ' строка параметров к которым прив€заны индикаторы
        Dim drs() As DataRow
        Dim row As DataRow
        Dim valCntr As String
        Dim isC As Boolean          ' признак курсового проекта



        rowP = Me(vLevelNum).Rows.Find(vIDParent)
        valCntr = ""
        If rowP Is Nothing Then Exit Sub
        isC = If(RUP.PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(rowP("IDBlock"))) IsNot Nothing,
                              RUP.PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(rowP("IDBlock"))).ТипБлока = 4,
                              Nothing)
        ' A Param row that is not Multiselect and has DVnotEquals set takes its value from a
        ' single child instead of combining all of them.
        If rowP("TypeObject") = TypeObject.Param AndAlso
           GetValueIsDBNull(rowP("Multiselect")) = False AndAlso
           Not GetValueIsDBNull(rowP("DVnotEquals")) Then

            Try
                drs = Me(vLevelNum + 1).Select("IDParent=" & vIDParent & " and VidObject<>" & 3 &
                                               If(isC, " and " & RUP.DefFilterOOPCode("IDProfil", 0), ""))
                ' Only the first matching child's value is used. If the select returns no rows,
                ' indexing drs(0) throws, and the catch sets the value to an empty string.
                rowP(vContrl.ExtShortName) = drs(0)(vContrl.ExtShortName)
            Catch ex As Exception
                ' в принципе, тут при исключении извещать о том, что не заданы свјзи: ¬Ќ»ћјЌ»≈ !
                ' поправ“еможно: св€зь задана, а не за€влена, в —тратегии т.к. только по св€зям
                rowP(vContrl.ExtShortName) = ""
            End Try
        Else
            ' Every other row combines the control strings of all its counted children.
            drs = Me(vLevelNum + 1).Select("IDParent=" & vIDParent & " and VidObject<>" & 3 &
                                           If(isC, " and " & RUP.DefFilterOOPCode("IDProfil", 0), ""))
            For Each row In drs
                valCntr = valCntr + row(vContrl.ExtShortName)
            Next

            ' Holds one character per array element. It is resized to the string's length before
            ' sorting, so the starting size of two does not matter.
            Dim vvv(1) As String


            ' сортировка
            If valCntr <> "" Then
                Dim allX As Integer = valCntr.Length
                ' Splits the string into single characters, sorts them and joins them again. For
                ' example, children "21" and "3" give "213", which becomes "123". Duplicates are
                ' kept, so "11" stays "11".
                For x As Integer = 1 To allX
                    Array.Resize(vvv, x)
                    vvv(x - 1) = valCntr.Substring(x - 1, 1)
                Next
                Array.Sort(vvv)
                valCntr = ""
                For Each strr As String In vvv
                    valCntr = valCntr & strr
                Next
            End If

            rowP(vContrl.ExtShortName) = valCntr
            ' ChangeControls is called only on this branch; the single-child Param branch does not
            ' call it.
            ChangeControls(vContrl, rowP)
        End If
        ' The climb is driven by vLevelNum rather than the row's LevelNum, and the recursive call
        ' does not pass isNoFillParent on.
        If vLevelNum > 1 And Not isNoFillParent Then
            FillControls(rowP("IDParent"), vLevelNum - 1, vContrl)
        End If
    End Sub
    ''' <summary>
    ''' Looks up the row by ID and hands it to the row overload, doing nothing if the ID is not
    ''' found.
    ''' </summary>
    Sub FillImestrItogHours(ByVal vID As Integer, ByVal vLevelNum As Integer,
                            ByVal C As Integer, ByVal Im As Integer,
                            Optional isNotUpdate As Boolean = False)
        Dim row As DataRow = Me(vLevelNum).Rows.Find(vID)

        If Not row Is Nothing Then FillImestrItogHours(row, vLevelNum, C, Im, isNotUpdate)

    End Sub

    ''' <summary>
    ''' Fills ЧасовИтого for the index (C-1)*CountI+Im on one row, pushes it and ЧасовСР through
    ''' UpdateHours, and then climbs to the parent.
    ''' </summary>
    Sub FillImestrItogHours(ByVal row As DataRow, ByVal vLevelNum As Integer,
                               ByVal C As Integer, ByVal Im As Integer,
                               Optional isNotUpdate As Boolean = False)

        Dim _val As Decimal = 0
        Dim isC As Boolean          ' признак курсового проекта

        If row Is Nothing Then Exit Sub
        ' Unlike the other methods, this one checks that IDBlock is not DBNull before looking up
        ' the cycle.
        isC = If((Not IsDBNull(row("IDBlock"))) AndAlso RUP.PlanDS.ПланыЦиклы.FindByКод(row("IDBlock")) IsNot Nothing,
                              RUP.PlanDS.ПланыЦиклы.FindByКод(row("IDBlock")).ТипБлока = 4,
                              Nothing)

        ' DV and Param rows are aggregates, so their hours are the sum of their children's hours.
        If row("TypeObject") = TypeObject.DV OrElse
           row("TypeObject") = TypeObject.Param Then
            _val = GetValueIsDBNull(Me(vLevelNum + 1).Compute("Sum(ЧасовИтого" & (C - 1) * CountI + Im & ")",
                                            "IDParent=" & row("ID") & " and" &
                                            " VidObject<>" & 3 & GetSPO3pFilter(False, False) &
                                            If(isC, " and " & RUP.DefFilterOOPCode("IDProfil", 0), "")))
            row("ЧасовИтого" & (C - 1) * CountI + Im) = SetValueIsDBNull(_val)
        Else
            ' Every other row derives its hours from its own ZET column times HinZET. For example,
            ' ZET 3 and HinZET 36 give 108.
            _val = GetValueIsDBNull(row("ZET" & (C - 1) * CountI + Im)) * GetValueIsDBNull(row("HinZET"))
            row("ЧасовИтого" & ((C - 1) * CountI + Im)) = SetValueIsDBNull(_val)
        End If

        ' Both calls push values under the codes 1000 and 107. ЧасовСР is pushed as stored and is
        ' not recomputed here.
        UpdateHours(row("ID"), 1000, GetValueIsDBNull(row("ЧасовИтого" & ((C - 1) * CountI + Im))), C, Im, 1, False, Nothing, False)
        UpdateHours(row("ID"), 107, GetValueIsDBNull(row("ЧасовСР" & ((C - 1) * CountI + Im))), C, Im, 1, False, Nothing, False)

        ' The recursive call drops isNotUpdate, so every ancestor above the first row is refilled
        ' in turn.
        If vLevelNum > 1 And Not isNotUpdate Then
            FillImestrItogHours(GetValueIsDBNull(row("IDParent")),
                                     vLevelNum - 1,
                                     C, Im)
        End If
    End Sub
    ''' <summary>
    ''' Looks up the row by ID and delegates to the row overload, as FillImestrItogHours does.
    ''' </summary>
    Sub FillImestrItogHoursPj(ByVal vID As Integer, ByVal vLevelNum As Integer,
                              ByVal C As Integer, ByVal Im As Integer,
                              Optional isNotUpdate As Boolean = False)
        Dim row As DataRow = Me(vLevelNum).Rows.Find(vID)

        If Not row Is Nothing Then FillImestrItogHoursPj(row, vLevelNum, C, Im, isNotUpdate)

    End Sub
    ''' <summary>
    ''' Builds ЧасовИтогоPj for one index from the ZETPj column, following the same aggregate or
    ''' derive rule as FillImestrItogHours.
    ''' </summary>
    Sub FillImestrItogHoursPj(ByVal row As DataRow, ByVal vLevelNum As Integer,
                              ByVal C As Integer, ByVal Im As Integer,
                              Optional isNotUpdate As Boolean = False)

        Dim _val As Decimal = 0
        Dim isC As Boolean          ' признак курсового проекта

        If row Is Nothing Then Exit Sub
        isC = If(RUP.PlanDS.ПланыЦиклы.FindByКод(row("IDBlock")) IsNot Nothing,
                              RUP.PlanDS.ПланыЦиклы.FindByКод(row("IDBlock")).ТипБлока = 4,
                              Nothing)

        If row("TypeObject") = TypeObject.DV OrElse
           row("TypeObject") = TypeObject.Param Then
            _val = GetValueIsDBNull(Me(vLevelNum + 1).Compute("Sum(ЧасовИтогоPj" & (C - 1) * CountI + Im & ")",
                                                             "IDParent=" & row("ID") & " and" &
                                                             " VidObject<>" & 3 & GetSPO3pFilter(False, False) &
                                                             If(isC, " and " & RUP.DefFilterOOPCode("IDProfil", 0), "")))

            row("ЧасовИтогоPJ" & (C - 1) * CountI + Im) = SetValueIsDBNull(_val)
        ElseIf Not row("IsPhizk") Then
            _val = GetValueIsDBNull(row("ZETPj" & (C - 1) * CountI + Im)) * GetValueIsDBNull(row("HinZET"))
            row("ЧасовИтогоPj" & (C - 1) * CountI + Im) = SetValueIsDBNull(_val)
        Else
            row("ЧасовИтогоPj" & (C - 1) * CountI + Im) = row("ЧасовИтого" & (C - 1) * CountI + Im)
            ' UpdateHours is called only for IsPhizk rows; the other two branches only write the
            ' column.
            UpdateHours(row("ID"), 1000, GetValueIsDBNull(row("ЧасовИтогоPj" & (C - 1) * CountI + Im)), C, Im, 3, False, Nothing, False)
        End If


        If vLevelNum > 1 And Not isNotUpdate Then
            ' IDParent is passed without the GetValueIsDBNull wrapper, and isNotUpdate is passed
            ' on, which is False whenever this point is reached.
            FillImestrItogHoursPj(row("IDParent"),
                                  vLevelNum - 1,
                                  C, Im, isNotUpdate)
        End If
    End Sub
    ''' <summary>
    ''' попутно запись по “иму нагрузки наверх не идет
    ''' </summary>
    Sub FillItogHoursAllIm(ByVal vID As Integer, ByVal vLevelNum As Integer, Optional isNotUpdate As Boolean = False)

        ' Loops over ParentPlan.CountC and ParentPlan.CountI, unlike FillZETAllImestrs, which uses
        ' RUP.CountC. Each index pair climbs the tree separately unless isNotUpdate is set.
        For C As Integer = 1 To ParentPlan.CountC
            For Im As Integer = 1 To ParentPlan.CountI
                FillImestrItogHours(vID, vLevelNum, C, Im, isNotUpdate)
            Next
        Next

    End Sub
    ''' <summary>
    ''' The Pj counterpart of FillItogHoursAllIm: it refills every indexed ЧасовИтогоPj column of
    ''' the row and, unless isNotUpdate is set, of its ancestors.
    ''' </summary>
    Sub FillItogHoursPjAllIm(ByVal vID As Integer, ByVal vLevelNum As Integer, Optional isNotUpdate As Boolean = False)

        For C As Integer = 1 To ParentPlan.CountC
            For Im As Integer = 1 To ParentPlan.CountI
                FillImestrItogHoursPj(vID, vLevelNum, C, Im, isNotUpdate)
            Next
        Next

    End Sub
End Class
