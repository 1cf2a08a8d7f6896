' Two toolbar handlers on the plan control open dialogs that add items to the plan, then focus and
' expand the item just added. The block handler detaches the grid event handlers and binds the
' dialog's lookups to the cycle and row tables of the plan dataset. It narrows each lookup with a
' DataView RowFilter built from Select results and enables a radio button only where its list has
' rows. After each dialog closes, both handlers rezoom the grids when needed, then search levels 1
' to CountLevel of ModulPlan for the row keyed by ModulPlan.ID_Module and expand and focus it. The
' block handler reattaches the saved grid handlers before that search, while the module handler
' wraps its dialog in BeginUpdate/EndUpdate on the main grid and the level-2 grid.
Partial Public Class ucPlan
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Вызов при добавлении блока
    ''' </summary>
    Private Sub tsbCreateNewBlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCreateNewBlockAltD.Click
        ' One filter string is reused for every lookup list and is reset before each list is
        ' built, except the first, which relies on this empty start.
        Dim filter As String = ""
        ' The returned string must be handed back to AddHandler_Grid once the dialog is closed, so
        ' grid events stay detached while the dialog edits the data.
        Dim ProjInMod_Handler As String = DesRUP.DPlanModule.RemoveHandler_Grid(DesRUP.DPlanModule.MainGrid, False)
        Dim RRow As DataRow
        Dim dvCycle As DataView
        Dim dvBlockBase As DataView
        Dim dvModulBase As DataView
        Dim dvModulCaf As DataView
        Dim drArr() As DataRow
        Dim drArrChild() As DataRow
        Dim bElectDiscInBasePart As Boolean
        Dim FAddNewBlock As New DialogNewAltBlock

        FAddNewBlock.myRUP = myRUP
        FAddNewBlock.DesRUP = DesRUP

        'Блоки
        FAddNewBlock.LookUpEditBlock.Properties.DataSource = myRUP.PlanDS.ПланыЦиклы
        ' The full cycle and row tables are bound first, because the DataViews below are created
        ' from these DataSource values and then replace them.
        FAddNewBlock.LookUpEditBlock.Properties.DisplayMember = myRUP.PlanDS.ПланыЦиклы.ЦиклColumn.ColumnName
        FAddNewBlock.LookUpEditBlock.Properties.ValueMember = myRUP.PlanDS.ПланыЦиклы.КодColumn.ColumnName

        FAddNewBlock.LookUpEditBlockB.Properties.DataSource = myRUP.PlanDS.ПланыЦиклы
        FAddNewBlock.LookUpEditBlockB.Properties.DisplayMember = myRUP.PlanDS.ПланыЦиклы.ЦиклColumn.ColumnName
        FAddNewBlock.LookUpEditBlockB.Properties.ValueMember = myRUP.PlanDS.ПланыЦиклы.КодColumn.ColumnName

        'Модули
        FAddNewBlock.LookUpEditModuls.Properties.DataSource = myRUP.PlanDS.ПланыСтроки
        FAddNewBlock.LookUpEditModuls.Properties.DisplayMember = "Дисциплина"
        FAddNewBlock.LookUpEditModuls.Properties.ValueMember = "Код"


        FAddNewBlock.LookUpEditModulesPr.Properties.DataSource = myRUP.PlanDS.ПланыСтроки
        FAddNewBlock.LookUpEditModulesPr.Properties.DisplayMember = "Дисциплина"
        FAddNewBlock.LookUpEditModulesPr.Properties.ValueMember = "Код"


        FAddNewBlock.LookUpEditModulesVar.Properties.DataSource = myRUP.PlanDS.ПланыСтроки
        FAddNewBlock.LookUpEditModulesVar.Properties.DisplayMember = "Дисциплина"
        FAddNewBlock.LookUpEditModulesVar.Properties.ValueMember = "Код"

        'Переменный блок - блоки
        dvCycle = New DataView(TryCast(FAddNewBlock.LookUpEditBlock.Properties.DataSource, DataTable))
        ' Only ТипБлока=3 cycles of the current plan are offered here; the filter is an OR chain
        ' of keys, e.g. codes 5 and 9 give "Код=5 or Код=9".
        drArr = myRUP.PlanDS.ПланыЦиклы.Select("ТипБлока=3 and КодПлана=" & myRUP.MyPlanRow.Код)
        For Each r As DataRow In drArr
            If filter.Length > 0 Then filter &= " or "
            filter &= "Код=" & r.Item("Код")
        Next
        Try
            dvCycle.RowFilter = filter
        Catch ex As Exception
        End Try
        ' With no matching rows the filter stays empty, which would show every cycle, so the view
        ' is dropped and the lookup gets Nothing.
        If drArr.Length = 0 Then
            dvCycle = Nothing
        End If
        FAddNewBlock.LookUpEditBlock.Properties.DataSource = dvCycle
        ' Because the condition also holds whenever rbAltBlockInVariateBlock is unchecked, the
        ' option stays enabled only if the list has rows and the radio button was already checked.
        If dvCycle Is Nothing OrElse (dvCycle IsNot Nothing AndAlso dvCycle.Count = 0) OrElse (Not (FAddNewBlock.rbAltBlockInVariateBlock.Checked)) Then
            FAddNewBlock.rbAltBlockInVariateBlock.Checked = False
            FAddNewBlock.rbAltBlockInVariateBlock.Enabled = False
            FAddNewBlock.LookUpEditBlock.Properties.NullText = "[Пусто]"
        Else
            FAddNewBlock.rbAltBlockInVariateBlock.Enabled = True
            FAddNewBlock.LookUpEditBlock.Properties.NullText = "[Выбрать блок]"
        End If

        'Ставим блоки для постоянного блока для ВОМ-2016 - блоки, которые верхнего уровня + блоки, которые у таких блоков вложены 1-го уровня
        'Факультативы ставим
        dvBlockBase = New DataView(TryCast(FAddNewBlock.LookUpEditBlockB.Properties.DataSource, DataTable))
        ' For plans that are neither asAspFGT2022 nor EduSPO, blocks of type TipCikla.Блок and
        ' tracks are listed; Факультативы cycles are added only while no ТипБлока=3 cycle in the
        ' whole table, any plan, has Факультативы=true.
        If Not (myRUP.asAspFGT2022) And Not (myRUP.EduSPO) Then
            drArr = myRUP.PlanDS.ПланыЦиклы.Select("(ТипБлока=" & TipCikla.Блок & If(myRUP.PlanDS.ПланыЦиклы.Select("ТипБлока=3 and Факультативы=true").Length = 0, " or Факультативы=true", "") & " or ТипОбъекта=" & TipObj.Трек & ") and КодПлана=" & myRUP.MyPlanRow.Код)
            filter = ""
            For Each r As DataRow In drArr
                If filter.Length > 0 Then filter &= " or "
                filter &= "Код=" & r.Item("Код")
            Next
        Else
            ' Otherwise each root cycle of the plan is listed itself if it has no children, or
            ' replaced by its direct children, e.g. root 10 with children 11 and 12 yields "Код=11
            ' or Код=12"; deeper levels are not visited.
            drArr = myRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & myRUP.MyPlanRow.Код & " and КодРодителя is null")
            filter = ""
            For Each r As DataRow In drArr
                drArrChild = myRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & myRUP.MyPlanRow.Код & " and КодРодителя=" & r.Item("Код"))
                If drArrChild.Length = 0 Then
                    'верхний уровень
                    If filter.Length > 0 Then filter &= " or "
                    filter &= "Код=" & r.Item("Код")
                Else
                    For Each ri As DataRow In drArrChild
                        If filter.Length > 0 Then filter &= " or "
                        filter &= "Код=" & ri.Item("Код")
                    Next
                End If
            Next
        End If
        ' With tracks and a non-null ElectDiscInBasePart, the list built above is discarded and
        ' only the plan's tracks are offered; HasTracks is already true here, so the inner If
        ' always picks the track condition.
        If myRUP.HasTracks AndAlso (Not (GetValueIsDBNull(myRUP.PlanParamRow.Item("ElectDiscInBasePart")))) Then
            drArr = myRUP.PlanDS.ПланыЦиклы.Select((If(myRUP.HasTracks, "ТипОбъекта=" & TipObj.Трек, "")) & " and КодПлана=" & myRUP.MyPlanRow.Код)
            filter = ""
            For Each r As DataRow In drArr
                If filter.Length > 0 Then filter &= " or "
                filter &= "Код=" & r.Item("Код")
            Next
        End If

        Try
            dvBlockBase.RowFilter = filter
        Catch ex As Exception
        End Try

        FAddNewBlock.LookUpEditBlockB.Properties.DataSource = dvBlockBase
        If dvBlockBase.Count = 0 Then
            FAddNewBlock.rbAltBlockInBaseBlock.Enabled = False
            FAddNewBlock.LookUpEditBlockB.Properties.NullText = "[Пусто]"
        Else
            FAddNewBlock.rbAltBlockInBaseBlock.Enabled = True
            FAddNewBlock.LookUpEditBlockB.Properties.NullText = "[Выбрать блок]"
        End If
        bElectDiscInBasePart = False
        ' A null ElectDiscInBasePart counts as False.
        If Not (myRUP.PlanParamRow.IsElectDiscInBasePartNull) Then bElectDiscInBasePart = myRUP.PlanParamRow.ElectDiscInBasePart

        Try
            ' This overrides the enabled state set from the row count just above: the base-block
            ' option depends only on electives in the base part or the presence of tracks,
            ' whatever the list holds.
            FAddNewBlock.rbAltBlockInBaseBlock.Enabled = bElectDiscInBasePart OrElse myRUP.HasTracks
            FAddNewBlock.LookUpEditBlockB.Enabled = bElectDiscInBasePart OrElse myRUP.HasTracks
        Catch ex As Exception
            FAddNewBlock.rbAltBlockInBaseBlock.Enabled = False
            FAddNewBlock.LookUpEditBlockB.Enabled = False
        End Try

        'Блоки и модули по выбору
        'Ставим модули по выбору для базового учебного блока
        'модули
        dvModulBase = New DataView(TryCast(FAddNewBlock.LookUpEditModuls.Properties.DataSource, DataTable))
        ' When FlagDVBinDVB is DBNull the list admits both Модуль and ДВ_ДВ objects, otherwise
        ' only modules; the level limit excludes the deepest levels, e.g. CountLevel 4 gives
        ' "УровеньВложения<3".
        filter = If(GetValueIsDBNull(myRUP.PlanParamRow.Item("FlagDVBinDVB")), _
                    "(ТипОбъекта=" & TipObj.Модуль & " or ТипОбъекта=" & TipObj.ДВ_ДВ & ")", _
                    "ТипОбъекта=" & TipObj.Модуль) & " and УровеньВложения<" & myRUP.CountLevel - 1
        ' In the expression AND binds tighter than OR, so this reads "(ТипБлока=3 and
        ' ТипОбъекта=Цикл) or ТипБлока=частный", restricted to this plan; with electives in the
        ' base part the ТипБлока=3 condition is dropped.
        drArr = myRUP.PlanDS.ПланыЦиклы.Select("(" & If(bElectDiscInBasePart, "", "ТипБлока=3 and ") & "ТипОбъекта=" & TipObj.Цикл & " or ТипБлока=" & TipCikla.частный & ") and КодПлана=" & myRUP.MyPlanRow.Код)
        ' With no matching blocks no КодБлока clause is added, so modules of any block under the
        ' level limit are listed.
        If drArr.Length > 0 Then
            filter &= " and ("
            For Each r As DataRow In drArr
                ' Searching only the last two characters detects whether the filter still ends
                ' with the opening "(", since the base filter may already contain parentheses;
                ' e.g. after " and (" no " or " is added, and after "КодБлока=5" InStr returns 0
                ' and " or " is added.
                If InStr(filter.Length - 1, filter, "(") < filter.Length Then filter &= " or "
                filter &= "КодБлока=" & r.Item("Код")
            Next
            filter &= ")"
        End If
        Try
            dvModulBase.RowFilter = filter
        Catch ex As Exception
        End Try
        FAddNewBlock.LookUpEditModuls.Properties.DataSource = dvModulBase
        If dvModulBase.Count = 0 Then
            FAddNewBlock.rbBlockAltDiscInMod.Enabled = False
            FAddNewBlock.LookUpEditModuls.Properties.NullText = "[Пусто]"
        Else
            FAddNewBlock.rbBlockAltDiscInMod.Enabled = True
            FAddNewBlock.LookUpEditModuls.Properties.NullText = If(GetValueIsDBNull(myRUP.PlanParamRow.Item("FlagDVBinDVB")), "[Выбрать модуль/блок по выбору]", "[Выбрать модуль]")
        End If

        ''модули
        dvModulCaf = New DataView(TryCast(FAddNewBlock.LookUpEditModulesPr.Properties.DataSource, DataTable))
        filter = "ТипОбъекта=" & TipObj.Модуль & " and УровеньВложения<" & myRUP.CountLevel - 1
        ' Same scheme with ТипОбъекта=Блок instead of Цикл; here InStr scans from the start, which
        ' works because this base filter has no "(" before " and (".
        drArr = myRUP.PlanDS.ПланыЦиклы.Select("(" & If(bElectDiscInBasePart, "", "ТипБлока=3 and ") & "ТипОбъекта=" & TipObj.Блок & " or ТипБлока=" & TipCikla.частный & ") And КодПлана = " & myRUP.MyPlanRow.Код)
        If drArr.Length > 0 Then
            filter &= " and ("
            For Each r As DataRow In drArr
                ' The first "(" is the one just appended, so the test is false only before the
                ' first КодБлока term.
                If InStr(filter, "(") < filter.Length Then filter &= " or "
                filter &= "КодБлока=" & r.Item("Код")
            Next
            filter &= ")"
        End If
        Try
            dvModulCaf.RowFilter = filter
        Catch ex As Exception
        End Try

        FAddNewBlock.LookUpEditModulesPr.Properties.DataSource = dvModulCaf
        If dvModulCaf.Count = 0 Then
            FAddNewBlock.rbBlockAltPrInMod.Enabled = False
            FAddNewBlock.LookUpEditModulesPr.Properties.NullText = "[Пусто]"
        Else
            FAddNewBlock.rbBlockAltPrInMod.Enabled = True
            FAddNewBlock.LookUpEditModulesPr.Properties.NullText = "[Выбрать модуль]"
        End If


        ''модули
        dvModulCaf = New DataView(TryCast(FAddNewBlock.LookUpEditModulesVar.Properties.DataSource, DataTable))
        filter = "ТипОбъекта=" & TipObj.Модуль & " and УровеньВложения<" & myRUP.CountLevel - 1
        ' Here the block condition is "ТипБлока=3 or ТипБлока=частный" with no object-type test,
        ' and electives in the base part reduce it to частный blocks only.
        drArr = myRUP.PlanDS.ПланыЦиклы.Select("(" & If(bElectDiscInBasePart, "", "ТипБлока=3 or ") & "ТипБлока=" & TipCikla.частный & ") And КодПлана = " & myRUP.MyPlanRow.Код)
        If drArr.Length > 0 Then
            filter &= " and ("
            For Each r As DataRow In drArr
                If InStr(filter, "(") < filter.Length Then filter &= " or "
                filter &= "КодБлока=" & r.Item("Код")
            Next
            filter &= ")"
        End If
        Try
            dvModulCaf.RowFilter = filter
        Catch ex As Exception
        End Try

        FAddNewBlock.LookUpEditModulesVar.Properties.DataSource = dvModulCaf
        If dvModulCaf.Count = 0 Then
            FAddNewBlock.rbBlockAltCtrlInMod.Enabled = False
            FAddNewBlock.LookUpEditModulesVar.Properties.NullText = "[Пусто]"
        Else
            FAddNewBlock.rbBlockAltCtrlInMod.Enabled = True
            FAddNewBlock.LookUpEditModulesVar.Properties.NullText = "[Выбрать модуль]"
        End If


        ' Unless the variable-block option is selected, the first enabled radio button in
        ' GroupBox1, in Controls order, other than rbBlockAltComplexMod is checked.
        If Not (FAddNewBlock.rbAltBlockInVariateBlock.Checked) Then
            For Each RadioB As Control In FAddNewBlock.GroupBox1.Controls
                If TypeOf (RadioB) Is RadioButton Then
                    If CType(RadioB, RadioButton).Enabled = True AndAlso Not (CType(RadioB, RadioButton).Equals(FAddNewBlock.rbBlockAltComplexMod)) Then
                        CType(RadioB, RadioButton).Checked = True
                        Exit For
                    End If
                End If
            Next
        End If
        FAddNewBlock.ShowDialog()
        ' Grids are rezoomed with ZoomGridViews(0) only when the dialog changed the visible part
        ' and curFontSize is not 1.
        If FAddNewBlock.isChangeVisiblePart And Not (curFontSize = 1) Then
            ZoomGridViews(0)
        End If
        FAddNewBlock.Dispose()
        FAddNewBlock = Nothing

        ' Handlers are reattached before the focus and expand calls below, so those calls run with
        ' grid events active.
        DesRUP.DPlanModule.AddHandler_Grid(DesRUP.DPlanModule.MainGrid, ProjInMod_Handler, False)
        DesRUP.DPlanModule.MainGrid.UpdateGroupSummary()
        RRow = Nothing
        ' The first level whose table contains the key ModulPlan.ID_Module wins; if no level has
        ' it, nothing is focused.
        For i As Integer = 1 To myRUP.CountLevel
            RRow = myRUP.ModulPlan(i).Rows.Find(myRUP.ModulPlan.ID_Module)
            If RRow IsNot Nothing Then Exit For
        Next
        If RRow IsNot Nothing Then
            With DesRUP.DPlanModule
                .GridColl(RRow.Item("LevelNum")).Focus()
                Dim LevV As Integer = RRow.Item("LevelNum")
                Dim ind As Integer
                Dim RR As DataRow
                ' For a nested row the parent is found through relation "Children_" of the level
                ' above, e.g. a level-3 row uses "Children_2" and a parent in ModulPlan(2).
                If LevV > 1 Then
                    RR = RRow.GetParentRow("Children_" & LevV - 1)
                    If RR IsNot Nothing Then
                        ind = myRUP.ModulPlan(RR.Item("LevelNum")).Rows.IndexOf(RR)
                        .GridColl(RR.Item("LevelNum")).FocusedRowHandle = .GridColl(RR.Item("LevelNum")).GetRowHandle(ind)
                        Main.iRowIndex = myRUP.ModulPlan(LevV).Rows.IndexOf(RRow)
                        Main.iRowLevel = LevV
                        ' The parent's detail is collapsed and expanded again so the detail view
                        ' shows the row just added.
                        .GridColl(RR.Item("LevelNum")).CollapseMasterRow(.GridColl(RR.Item("LevelNum")).FocusedRowHandle)
                        .GridColl(RR.Item("LevelNum")).ExpandMasterRow(.GridColl(RR.Item("LevelNum")).FocusedRowHandle)
                        ' IsCollapse on the data row records that the master row is now expanded.
                        RR.Item("IsCollapse") = False
                    End If
                Else
                    ' A level-1 row has no parent relation, so it is focused and expanded
                    ' directly.
                    ind = myRUP.ModulPlan(RRow.Item("LevelNum")).Rows.IndexOf(RRow)
                    .GridColl(RRow.Item("LevelNum")).FocusedRowHandle = .GridColl(RRow.Item("LevelNum")).GetRowHandle(ind)
                    .GridColl(RRow.Item("LevelNum")).ExpandMasterRow(.GridColl(RRow.Item("LevelNum")).FocusedRowHandle)
                    RRow.Item("IsCollapse") = False
                End If
            End With
        End If
    End Sub

    Private Sub tsbAddNewModule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAddNewModule.Click
        ' These BeginUpdate calls are paired with the EndUpdate calls after the dialog is
        ' disposed, in reverse order.
        DesRUP.DPlanModule.MainGrid.BeginUpdate()
        DesRUP.DPlanModule.GridColl(2).BeginUpdate()
        Dim FAddProjInMod As New DialogNewModul(DesRUP, False, False)
        FAddProjInMod.ShowDialog()
        If FAddProjInMod.isChangeVisiblePart And Not (curFontSize = 1) Then
            ZoomGridViews(0)
        End If
        FAddProjInMod.Dispose()
        DesRUP.DPlanModule.GridColl(2).EndUpdate()
        DesRUP.DPlanModule.MainGrid.EndUpdate()
        Dim RRow As DataRow = Nothing
        For i As Integer = 1 To myRUP.CountLevel
            RRow = myRUP.ModulPlan(i).Rows.Find(myRUP.ModulPlan.ID_Module)
            If RRow IsNot Nothing Then Exit For
        Next
        If RRow IsNot Nothing Then
            With DesRUP.DPlanModule
                Dim LevV As Integer = RRow.Item("LevelNum")
                Dim ind As Integer
                ' Unlike the block handler, the parent is only expanded, not collapsed first, and
                ' iRowLevel is not set.
                If LevV > 1 Then
                    Dim RR As DataRow = RRow.GetParentRow("Children_" & LevV - 1)
                    If RR IsNot Nothing Then
                        ind = myRUP.ModulPlan(RR.Item("LevelNum")).Rows.IndexOf(RR)
                        .GridColl(RR.Item("LevelNum")).FocusedRowHandle = .GridColl(RR.Item("LevelNum")).GetRowHandle(ind)
                        Main.iRowIndex = myRUP.ModulPlan(LevV).Rows.IndexOf(RRow)
                        .GridColl(RR.Item("LevelNum")).ExpandMasterRow(.GridColl(RR.Item("LevelNum")).FocusedRowHandle)
                        RR.Item("IsCollapse") = False
                    End If
                End If
                ' The new row itself is then focused and expanded at every level, including nested
                ' ones.
                ind = myRUP.ModulPlan(RRow.Item("LevelNum")).Rows.IndexOf(RRow)
                .GridColl(RRow.Item("LevelNum")).Focus()
                .GridColl(RRow.Item("LevelNum")).FocusedRowHandle = .GridColl(RRow.Item("LevelNum")).GetRowHandle(ind)
                .GridColl(RRow.Item("LevelNum")).ExpandMasterRow(.GridColl(RRow.Item("LevelNum")).FocusedRowHandle)
                RRow.Item("IsCollapse") = False

                ' The first child of the new row gets focus only when its grid handle is above
                ' zero; otherwise focus stays on the new row.
                Dim dr() As DataRow = RRow.GetChildRows("Children_" & LevV)
                If dr.Length > 0 Then
                    ind = myRUP.ModulPlan(dr(0).Item("LevelNum")).Rows.IndexOf(dr(0))
                    If .GridColl(dr(0).Item("LevelNum")).GetRowHandle(ind) > 0 Then
                        .GridColl(dr(0).Item("LevelNum")).FocusedRowHandle = .GridColl(dr(0).Item("LevelNum")).GetRowHandle(ind)
                    End If
                End If
            End With
        End If
        ' Grid heights are recalculated after all focus and expansion changes are done.
        DesRUP.DPlanModule.UpdateGridHeight(-1, 100000, False)
    End Sub
End Class
