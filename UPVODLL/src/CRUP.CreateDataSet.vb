' Adds computed columns to the per-level plan-row tables of myPlanDS and attaches event handlers
' that keep those tables consistent with the plan dataset PlanDS. CreateDataSet first widens each
' level table through AddColumnsInTable, then sets how every column of myPlanDS is written to XML,
' and finally attaches the handlers. Most handlers pass key changes along: when a code in
' ПланыЦиклы, ПланыСтроки or ООП is about to change, the matching reference columns in the level
' tables are rewritten to the new value. When a level row's IDBlock changes, its parent and
' grandparent block columns are recomputed, and new ПланыЦиклы rows without a Номер get one
' numbered after their group.
Imports System.ComponentModel

Imports SOLBEFEN.dsSOLBEFEN
Imports ReportDocument
Imports IME

Partial Public Class CRUP

    ''' <summary>
    ''' Read by AddColumnsInTable: when True, a per-term ETFact column is added for every term, so
    ''' it has to be set before CreateDataSet runs.
    ''' </summary>
    Public flagUGU As Boolean

    ''' <summary>
    ''' Needs the level tables, PlanDS and Plan to exist already; AddHandler does not check for an
    ''' earlier subscription, so every call attaches each handler once more.
    ''' </summary>
    Public Sub CreateDataSet()

        Dim vDTable As DataTable

        ' Level tables are found by a 1-based suffix, e.g. CountLevel = 3 widens
        ' СтрокиПлана_Уровень1 through СтрокиПлана_Уровень3.
        For i As Integer = 1 To CountLevel
            vDTable = myPlanDS.Tables("СтрокиПлана_Уровень" & i.ToString)
            AddColumnsInTable(vDTable)
        Next

        ' Runs after the columns are added so the new columns also get a mapping; it covers every
        ' table in myPlanDS, not only the level tables.
        For Each vDTable In myPlanDS.Tables
            For Each vColumn As DataColumn In vDTable.Columns
                If vColumn.ColumnName = "Name" Then vColumn.Caption = "Название"
                ' Attribute mapping writes the column as an XML attribute when the dataset is
                ' serialized; IndexOfRow and any column whose name contains ВНед are Hidden and
                ' left out of the XML.
                If Not (vColumn.ColumnName = "IndexOfRow") And InStr(vColumn.ColumnName, "ВНед") = 0 Then
                    vColumn.ColumnMapping = MappingType.Attribute
                Else
                    vColumn.ColumnMapping = MappingType.Hidden
                End If
            Next
        Next

        ' Unspecified mode keeps these dates from being shifted between local time and UTC when
        ' the dataset is written or read as XML.
        PlanDS.Планы.ДатаВерсииПриложенияColumn.DateTimeMode = DataSetDateTime.Unspecified
        PlanDS.Планы.ДатаГОСаColumn.DateTimeMode = DataSetDateTime.Unspecified
        PlanDS.Планы.ДатаИзмФайлаColumn.DateTimeMode = DataSetDateTime.Unspecified
        PlanDS.Планы.ДатаУтверСоветомColumn.DateTimeMode = DataSetDateTime.Unspecified

        ' ColumnChanging handlers see the old value in e.Row and the new one in e.ProposedValue,
        ' which lets them find rows still holding the old code and give them the new one.
        AddHandler PlanDS.ПланыСтроки.ColumnChanging, AddressOf PlUnits_Column_Changing
        AddHandler PlanDS.ПланыЦиклы.RowChanged, AddressOf Blocks_Row_Changed
        AddHandler PlanDS.ПланыЦиклы.ColumnChanging, AddressOf Blocks_Column_Changing

        AddHandler PlanDS.ООП.ColumnChanging, AddressOf OOP_Column_Changing

        ' ColumnChanged is used here rather than ColumnChanging, so the handler reads the IDBlock
        ' value already stored in the row.
        For i As Integer = 1 To CountLevel
            AddHandler myPlanDS.Tables("СтрокиПлана_Уровень" & i.ToString).ColumnChanged, AddressOf IDBlock_Column_Changed
        Next
    End Sub

    ''' <summary>
    ''' Derives IDParentBlk and IDPPBlock by walking at most two КодРодителя links up the block tree
    ''' in ПланыЦиклы. Example: block 5 with parent 3 whose parent is 1 gives IDParentBlk = 3 and
    ''' IDPPBlock = 1; if 3 has no parent, both become 3; if 5 has no parent or is not found, both
    ''' become 5. Writing the other two columns raises ColumnChanged again, but the IDBlock name
    ''' check stops any further work.
    ''' </summary>
    Private Sub IDBlock_Column_Changed(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        If e.Column.ColumnName = "IDBlock" Then
            If PlanDS Is Nothing Then Exit Sub
            If e.Row.IsNull("IDBlock") Then Exit Sub
            Dim vPlanCycleRow = PlanDS.ПланыЦиклы.FindByКод(CInt(e.Row("IDBlock")))
            If vPlanCycleRow Is Nothing OrElse vPlanCycleRow.IsКодРодителяNull Then
                e.Row("IDParentBlk") = e.Row("IDBlock")
                e.Row("IDPPBlock") = e.Row("IDBlock")
            Else
                e.Row("IDParentBlk") = vPlanCycleRow.КодРодителя
                vPlanCycleRow = PlanDS.ПланыЦиклы.FindByКод(vPlanCycleRow.КодРодителя)
                If vPlanCycleRow Is Nothing OrElse vPlanCycleRow.IsКодРодителяNull Then
                    e.Row("IDPPBlock") = e.Row("IDParentBlk")
                    ' In this mode with OST below 4, a block whose parent is top-level keeps its
                    ' own code as IDParentBlk, while IDPPBlock still holds the parent code.
                    If EduSPO_NPO Then
                        If OST < 4 Then
                            e.Row("IDParentBlk") = e.Row("IDBlock")
                        End If
                    End If
                Else
                    e.Row("IDPPBlock") = vPlanCycleRow.КодРодителя
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes a change of a block's Код on to the level tables: every row whose IDBlock or IDPart
    ''' equals the old code gets the proposed code. A null old code is skipped, since no row can be
    ''' matched by it. The code is concatenated into the Select filter without quotes, so it is
    ''' compared as a number.
    ''' </summary>
    Private Sub Blocks_Column_Changing(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        If e.Column.ColumnName = "Код" Then
            If myPlanDS Is Nothing Then Exit Sub
            If e.Row.IsNull("Код") Then Exit Sub
            For i As Integer = 1 To CountLevel
                Dim vDTable As DataTable = myPlanDS.Tables("СтрокиПлана_Уровень" & i.ToString)
                Dim rows As DataRow() = vDTable.[Select]("IDBlock = " & e.Row("Код"))
                For j As Integer = 0 To rows.Length - 1
                    ' Each assignment raises the level table's ColumnChanged, so
                    ' IDBlock_Column_Changed recomputes the parent columns of that row.
                    rows(j)("IDBlock") = e.ProposedValue
                Next
                rows = vDTable.[Select]("IDPart = " & e.Row("Код"))
                For j As Integer = 0 To rows.Length - 1
                    rows(j)("IDPart") = e.ProposedValue
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Gives a newly added block a default Номер: top-level blocks step by 1000 from the largest
    ''' top-level number, child blocks step by 1 from the largest sibling number, and the first
    ''' block of a group gets 0. Example: top-level numbers 1000 and 2000 give 3000; a child whose
    ''' siblings have 4 and 7 gets 8. The new row is already in the table, but MAX ignores its null
    ''' Номер.
    ''' </summary>
    Public Sub Blocks_Row_Changed(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        If e.Action = DataRowAction.Add Then
            If e.Row.IsNull("Номер") Then
                Dim vMax As Integer = 0
                Dim obj As Object = Nothing

                If e.Row.IsNull("КодРодителя") Then
                    obj = PlanDS.ПланыЦиклы.Compute("MAX(Номер)", "КодРодителя is null")
                    If Not IsDBNull(obj) Then vMax = Convert.ToInt32(obj) + 1000
                Else
                    obj = PlanDS.ПланыЦиклы.Compute("MAX(Номер)", "КодРодителя = " & e.Row("КодРодителя"))
                    If Not IsDBNull(obj) Then vMax = Convert.ToInt32(obj) + 1
                End If

                ' This assignment raises RowChanged with the Change action, not Add, so the
                ' numbering branch does not run again for this row.
                e.Row("Номер") = vMax
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes a change of a plan row's Код on to the ID column of the single level table named by
    ''' the row's УровеньВложения; if no table has that suffix, the name lookup yields Nothing and
    ''' no row is touched.
    ''' </summary>
    Private Sub PlUnits_Column_Changing(ByVal sender As Object, _
         ByVal e As System.Data.DataColumnChangeEventArgs)
        If e.Column.ColumnName = "Код" Then
            If myPlanDS Is Nothing Then Exit Sub
            If e.Row.IsNull("Код") Then Exit Sub

            Dim vStroka As Integer = GetValueIsDBNull(e.Row("УровеньВложения"))

            Dim vDTable As DataTable = myPlanDS.Tables("СтрокиПлана_Уровень" & vStroka.ToString)
            If Not vDTable Is Nothing Then
                Dim rows As DataRow() = vDTable.[Select]("ID = " & e.Row("Код"))
                For j As Integer = 0 To rows.Length - 1
                    ' ID is made the primary key at the end of AddColumnsInTable, so a proposed
                    ' code already used in that table makes this assignment fail the uniqueness
                    ' constraint.
                    rows(j)("ID") = e.ProposedValue
                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' Does the same as the block handler, but for the IDProfil column of every level table, when
    ''' an ООП row's Код is about to change.
    ''' </summary>
    Private Sub OOP_Column_Changing(ByVal sender As Object, _
         ByVal e As System.Data.DataColumnChangeEventArgs)
        If e.Column.ColumnName = "Код" Then
            If myPlanDS Is Nothing Then Exit Sub
            If e.Row.IsNull("Код") Then Exit Sub

            For i As Integer = 1 To CountLevel
                Dim vDTable As DataTable = myPlanDS.Tables("СтрокиПлана_Уровень" & i.ToString)
                Dim rows As DataRow() = vDTable.[Select]("IDProfil = " & e.Row("Код"))
                For j As Integer = 0 To rows.Length - 1
                    rows(j)("IDProfil") = e.ProposedValue
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Widens one level table with fixed columns, per-control-type columns, a grid of per-term and
    ''' per-session columns for each course, and per-work-type columns. It also makes sure the
    ''' shared Plan.TableCtrl and Plan.TableVZ hold a row for each control type and selected work
    ''' type. Both are checked with Rows.Find before adding, so running this for several levels adds
    ''' each such row only once.
    ''' </summary>
    Private Sub AddColumnsInTable(ByRef vDTable As DataTable)
        vDTable.BeginInit() 'Start collecting notifications


        AddColumn(vDTable, "IsVBlock", System.Type.GetType("System.Int32"))
        ' IsVBlock and IsOrphoError start at 0 and False in new rows rather than DBNull.
        vDTable.Columns("IsVBlock").DefaultValue = 0
        AddColumn(vDTable, "IsOrphoError", System.Type.GetType("System.Boolean"))
        vDTable.Columns("IsOrphoError").DefaultValue = False

        AddColumn(vDTable, "Tsikl", System.Type.GetType("System.String"))

        ' One text column per control type, named by its ExtShortName; the matching Boolean flag
        ' columns with a P suffix are added further down.
        For Each vControlType As CControlType In Plan.ControlsColl
            AddColumn(vDTable, vControlType.ExtShortName, System.Type.GetType("System.String"))
            vDTable.Columns(vControlType.ExtShortName).DefaultValue = DBNull.Value
        Next

        'collect ZETFact and columns in table
        AddColumn(vDTable, "HinZET", System.Type.GetType("System.Int32"))
        ' New rows get 36 here unless a value is given.
        vDTable.Columns("HinZET").DefaultValue = 36

        AddColumn(vDTable, "ZETExp", System.Type.GetType("System.Decimal"))
        vDTable.Columns("ZETExp").DefaultValue = DBNull.Value

        AddColumn(vDTable, "ZETFact", System.Type.GetType("System.Decimal"))
        AddColumn(vDTable, "ZETFactPj", System.Type.GetType("System.Decimal"))

        'collect ETFact and columns in table
        AddColumn(vDTable, "ETFact", System.Type.GetType("System.Decimal"))

        'collect HoursItogo
        AddColumn(vDTable, "HoursItogo", System.Type.GetType("System.Decimal"))

        'collect Hours
        AddColumn(vDTable, "HPlanItogo", System.Type.GetType("System.Decimal"))
        AddColumn(vDTable, "HPlanAud", System.Type.GetType("System.Decimal"))
        AddColumn(vDTable, "HPlanAudN", System.Type.GetType("System.Decimal"))
        AddColumn(vDTable, "HPlanSRS", System.Type.GetType("System.Decimal"))
        AddColumn(vDTable, "HPlanEx", System.Type.GetType("System.Decimal"))
        AddColumn(vDTable, "HPlanInter", System.Type.GetType("System.Decimal"))
        AddColumn(vDTable, "HPlanDist", System.Type.GetType("System.Decimal"))
        AddColumn(vDTable, "HPlanPrPreparing", System.Type.GetType("System.Decimal"))

        'collect columns in table "Контроли не в обороте"
        For Each vControlType As CControlType In Plan.ControlsColl
            AddColumn(vDTable, vControlType.ExtShortName & "P", System.Type.GetType("System.Boolean"))
            vDTable.Columns(vControlType.ExtShortName & "P").DefaultValue = False
            ' Rows.Find looks up Plan.TableCtrl by its primary key, here the control code, so each
            ' code gets a single row there.
            If Plan.TableCtrl.Rows.Find(vControlType.Code) Is Nothing Then
                Dim vRow As DataRow = Plan.TableCtrl.NewRow
                vRow("IdCtrl") = vControlType.Code
                Plan.TableCtrl.Rows.Add(vRow)
            End If
        Next

        'collect Перезачет ЗЕ
        AddColumn(vDTable, "ZETPereatt", System.Type.GetType("System.Decimal"))
        vDTable.Columns("ZETPereatt").DefaultValue = DBNull.Value

        AddColumn(vDTable, "ZETPereattPj", System.Type.GetType("System.Decimal"))
        vDTable.Columns("ZETPereattPj").DefaultValue = DBNull.Value
        'collect Перезачет Часов
        AddColumn(vDTable, "HoursPereatt", System.Type.GetType("System.Decimal"))
        vDTable.Columns("HoursPereatt").DefaultValue = DBNull.Value

        AddColumn(vDTable, "HoursAudNPereatt", System.Type.GetType("System.Decimal"))
        vDTable.Columns("HoursAudNPereatt").DefaultValue = DBNull.Value
        'collect Остаточный срок обучения ЗЕ
        AddColumn(vDTable, "ZETOstIzuch", System.Type.GetType("System.Decimal"))
        vDTable.Columns("ZETOstIzuch").DefaultValue = DBNull.Value
        'collect Остаточный срок обучения
        AddColumn(vDTable, "HoursOstIzuch", System.Type.GetType("System.Decimal"))
        vDTable.Columns("HoursOstIzuch").DefaultValue = DBNull.Value

        AddColumn(vDTable, "HoursAudNOstIzuch", System.Type.GetType("System.Decimal"))
        vDTable.Columns("HoursAudNOstIzuch").DefaultValue = DBNull.Value


        AddColumn(vDTable, "VarMaxBase", System.Type.GetType("System.Single"))
        AddColumn(vDTable, "VarMaxVar", System.Type.GetType("System.Single"))
        AddColumn(vDTable, "VarAudBase", System.Type.GetType("System.Single"))
        AddColumn(vDTable, "VarAudVar", System.Type.GetType("System.Single"))

        ' Per-term columns use a flat index over course i and term j: (i - 1) * CountI + j. With
        ' CountI = 2, course 2 term 1 gives suffix 3, e.g. ZET3 and ЧасовАуд3. Session columns use
        ' the same formula with CountS.
        Dim i, j As Integer
        'CountC
        For i = 1 To CountC
            'CountI
            For j = 1 To CountI
                'collect ЗЕТ(i,j), ЗЕТPj(i,j) и columns in table
                AddColumn(vDTable, "ZET" & CStr((i - 1) * CountI + j), _
                                   System.Type.GetType("System.Decimal"))
                AddColumn(vDTable, "ZETPj" & CStr((i - 1) * CountI + j), _
                                   System.Type.GetType("System.Decimal"))
                'collect ET(i,j) and columns in table
                AddColumn(vDTable, "ET" & CStr((i - 1) * CountI + j), _
                                   System.Type.GetType("System.Decimal"))
                'collect ETFact(i,j) и columns in table
                If flagUGU Then AddColumn(vDTable, "ETFact" & CStr((i - 1) * CountI + j), _
                                               System.Type.GetType("System.Decimal"))
                'collect ЧасовИтого(i,j) and columns in table
                AddColumn(vDTable, "ЧасовИтого" & CStr((i - 1) * CountI + j), _
                                              System.Type.GetType("System.Decimal"))
                AddColumn(vDTable, "ЧасовИтогоPj" & CStr((i - 1) * CountI + j), _
                                              System.Type.GetType("System.Decimal"))
                'collect ЧасовАуд(i,j) and ЧасовАудН(i,j) and columns in table

                AddColumn(vDTable, "ЧасовАуд" & CStr((i - 1) * CountI + j), _
                                              System.Type.GetType("System.Decimal"))

                AddColumn(vDTable, "ЧасовАудN" & CStr((i - 1) * CountI + j), _
                                              System.Type.GetType("System.Decimal"))

                ' For each selected work type, AddColumnVZImestr adds the term columns; code 107
                ' is passed the prefix Часов and every other code an empty prefix.
                For Each vSelectedVidRabot As ВыбранныеВидыРаботRow In PlanDS.ВыбранныеВидыРабот.Select
                    AddColumnVZImestr(vDTable, Plan.GetVZ(vSelectedVidRabot.КодВидаРабот), _
                                                         i, j, If(vSelectedVidRabot.КодВидаРабот = 107, "Часов", ""))

                    ' Keeps one Plan.TableVZ row per selected work type code; the Find check stops
                    ' repeats across terms, courses and levels.
                    If Plan.TableVZ.Rows.Find(vSelectedVidRabot.КодВидаРабот) Is Nothing Then
                        Dim vRow1 As DataRow = Plan.TableVZ.NewRow
                        vRow1("IdVZ") = vSelectedVidRabot.КодВидаРабот
                        Plan.TableVZ.Rows.Add(vRow1)
                    End If
                Next

                AddColumn(vDTable, "Weeks" & CStr((i - 1) * CountI + j), _
                                   System.Type.GetType("System.Int32"))
                AddColumn(vDTable, "Days" & CStr((i - 1) * CountI + j), _
                                   System.Type.GetType("System.Int32"))
            Next

            'CountS
            For j = 1 To CountS
                'collect ЗЕТ_Ссесии(i, j), ЗЕТPj_Ссесии(i, j) and columns in table
                'Надо обязательно указывать тип данных, иначе сортировка по алфавиту 1, 11,12,21 и т д, а не по числовому значению
                AddColumn(vDTable, "ZET_S" & CStr((i - 1) * CountS + j), _
                                               System.Type.GetType("System.Decimal"))
                AddColumn(vDTable, "ZETPj_S" & CStr((i - 1) * CountS + j), _
                                               System.Type.GetType("System.Decimal"))
                'collect Часов_Ссесии(i,j), Часов_АудС(i,j) and Час_АудNС(i,j)
                'and columns in table
                AddColumn(vDTable, "ЧасовИтого_S" & CStr((i - 1) * CountS + j), _
                                              System.Type.GetType("System.Decimal"))
                AddColumn(vDTable, "ЧасовИтогоPj_S" & CStr((i - 1) * CountS + j), _
                                              System.Type.GetType("System.Decimal"))
                AddColumn(vDTable, "ЧасовАуд_S" & CStr((i - 1) * CountS + j), _
                                              System.Type.GetType("System.Decimal"))

                AddColumn(vDTable, "ЧасовАудN_S" & CStr((i - 1) * CountS + j), _
                                              System.Type.GetType("System.Decimal"))
                ' Session counterpart of the per-term work-type columns, with the same prefix rule
                ' for code 107.
                For Each vSelectedVidRabot As ВыбранныеВидыРаботRow In PlanDS.ВыбранныеВидыРабот.Select
                    AddColumnVZSession(vDTable, Plan.GetVZ(vSelectedVidRabot.КодВидаРабот), _
                                                i, j, If(vSelectedVidRabot.КодВидаРабот = 107, "Часов", ""))
                Next
                'collect Контроль_(i,j) и Недель_(i,j) and ДнейС(i,j) and columns in table
                AddColumn(vDTable, "Control_S" & CStr((i - 1) * CountS + j), _
                    System.Type.GetType("System.String"))
                AddColumn(vDTable, "Weeks_S" & CStr((i - 1) * CountS + j), _
                    System.Type.GetType("System.Int32"))
                AddColumn(vDTable, "Days_S" & CStr((i - 1) * CountS + j), _
                    System.Type.GetType("System.Int32"))
            Next

            'collect ЗЕТ_Ц(i) и columns in table
            AddColumn(vDTable, "ZET_C" & CStr(i), System.Type.GetType("System.Decimal"))
            'collect ЭТ_Ц(i) и columns in table
            AddColumn(vDTable, "ET_C" & CStr(i), System.Type.GetType("System.Decimal"))


            ' Per-course totals for each entry of ModulPlan.ColumnsVZColl; the entry with ID 107
            ' gets no Name_C column here, and a column named from GetVZ(107).AttrH is added below
            ' instead, only when GetVZ(107) returns an object.
            For Each vColumn As CColumn In ModulPlan.ColumnsVZColl
                'collect columns in table Блок от ЗЕТ_ВЦ_(i) и Блок от Часов_ВЦ_(i) и других ВидРабот
                If vColumn.ID <> 107 Then
                    AddColumn(vDTable, vColumn.Name & "_C" & CStr(i), System.Type.GetType("System.Decimal"))
                    vDTable.Columns(vColumn.Name & "_C" & CStr(i)).AllowDBNull = True
                End If
                ' Entries flagged HasPrPreparing get a second per-course column with PrPreparing
                ' in its name.
                If vColumn.HasPrPreparing Then
                    AddColumn(vDTable, vColumn.Name & "PrPreparing_C" & CStr(i), System.Type.GetType("System.Decimal"))
                    vDTable.Columns(vColumn.Name & "PrPreparing_C" & CStr(i)).AllowDBNull = True
                End If
            Next
            'collect Блок от Часов_УП
            If Plan.GetVZ(107) IsNot Nothing Then

                ' AttrH is read from GetVZ(107), which is why the call is checked for Nothing
                ' first.
                AddColumn(vDTable, "Часов" & Plan.GetVZ(107).AttrH & "_C" & CStr(i), System.Type.GetType("System.Decimal"))
            End If

        Next 'CountC


        AddColumn(vDTable, "Cmpt", System.Type.GetType("System.String"))
        AddColumn(vDTable, "Cmpt2", System.Type.GetType("System.String"))
        AddColumn(vDTable, "Kaf", System.Type.GetType("System.Int32"))
        AddColumn(vDTable, "KafName", System.Type.GetType("System.Int32"))
        AddColumn(vDTable, "IndexOfRow", System.Type.GetType("System.Int32"))
        AddColumn(vDTable, "IsCollapse", System.Type.GetType("System.Boolean"))
        AddColumn(vDTable, "Multiselect", System.Type.GetType("System.Int32"))
        AddColumn(vDTable, "IsPrint", System.Type.GetType("System.Boolean"))
        vDTable.Columns("IsPrint").DefaultValue = False


        AddColumn(vDTable, "PzType", System.Type.GetType("System.Int32"))
        AddColumn(vDTable, "PzOcenka", System.Type.GetType("System.Int32"))

        AddColumn(vDTable, "Adaptation", System.Type.GetType("System.Boolean"))
        AddColumn(vDTable, "HPlanAudPercent", System.Type.GetType("System.Decimal"))
        ' Plan-wide hour columns for each selected work type except codes 107 and 108: every other
        ' code gets HPlan and HPlanKPercent, and only code 103 also gets HPlanPercent.
        For Each vVidRabot As SOLBEFEN.dsSOLBEFEN.ВыбранныеВидыРаботRow In PlanDS.ВыбранныеВидыРабот.Select
            If Not (vVidRabot.КодВидаРабот = 107 Or vVidRabot.КодВидаРабот = 108) Then
                ' AttrH is read without a Nothing check, so GetVZ has to return an object for
                ' every selected code other than 107 and 108.
                AddColumn(vDTable, "HPlan" & Plan.GetVZ(vVidRabot.КодВидаРабот).AttrH, System.Type.GetType("System.Decimal"))
                If vVidRabot.КодВидаРабот = 103 Then
                    AddColumn(vDTable, "HPlanPercent" & Plan.GetVZ(vVidRabot.КодВидаРабот).AttrH, System.Type.GetType("System.Decimal"))
                End If
                AddColumn(vDTable, "HPlanKPercent" & Plan.GetVZ(vVidRabot.КодВидаРабот).AttrH, System.Type.GetType("System.Decimal"))
            End If
        Next

        AddColumn(vDTable, "IsNotVisible", System.Type.GetType("System.Boolean"))
        vDTable.Columns("IsNotVisible").DefaultValue = False
        AddColumn(vDTable, "Number", System.Type.GetType("System.Decimal"))
        AddColumn(vDTable, "PNumber", System.Type.GetType("System.Decimal"))
        AddColumn(vDTable, "DVnotEquals", System.Type.GetType("System.Boolean"))
        AddColumn(vDTable, "Subject", System.Type.GetType("System.String"))
        AddColumn(vDTable, "Level", System.Type.GetType("System.Int32"))
        AddColumn(vDTable, "NotCalcInSumKont", System.Type.GetType("System.Boolean"))
        AddColumn(vDTable, "Elective", System.Type.GetType("System.Boolean"))
        AddColumn(vDTable, "NotCalcInNagr", System.Type.GetType("System.Boolean"))
        AddColumn(vDTable, "HideInTabPract", System.Type.GetType("System.Boolean"))
        AddColumn(vDTable, "IsRusHistory", System.Type.GetType("System.Boolean"))
        vDTable.Columns("IsRusHistory").DefaultValue = False
        AddColumn(vDTable, "UseOnlineCourse", System.Type.GetType("System.Boolean"))
        vDTable.Columns("UseOnlineCourse").DefaultValue = False
        AddColumn(vDTable, "TypeImgAdaptOnline", System.Type.GetType("System.Int32"))
        vDTable.Columns("TypeImgAdaptOnline").DefaultValue = 0


        ' ID is not added in this method, so it has to be in the table's schema already; as the
        ' primary key it must stay unique and non-null in every row.
        vDTable.PrimaryKey = New DataColumn() {vDTable.Columns("ID")}

        vDTable.EndInit() 'Finish collecting notifications

    End Sub

End Class
