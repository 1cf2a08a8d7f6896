' Builds and trims the per-work-type and per-session columns of the plan's data tables, and
' assigns numbers, identifiers and credit limits to the block rows of ПланыЦиклы. Column names are
' built from an optional prefix, the work type's attribute text, a kind suffix and a flattened
' index, so every method that adds, removes or refers to a column must build the name the same
' way. All additions go through AddColumn, which skips names already present, so repeated calls
' are harmless. Expressions are cleared before columns are removed and rebuilt by
' CreateColumnsExpression after columns are added. DefaultBlockName sets block identifiers and may
' force ResetBlockNumIfNeed to renumber.
Imports SOLBEFEN.Global
Imports SOLBEFEN

Partial Public Class CRUP

    ''' <summary>
    ''' Renumbers ПланыЦиклы so each top-level block gets a multiple of 1000 and its children get
    ''' consecutive numbers above it. Passing force renumbers every row even if all numbers are set.
    ''' </summary>
    Sub ResetBlockNumIfNeed(Optional ByVal force As Boolean = False)
        ' Runs only when some row has a null or zero number, when OST is 3.75 and FileAppVersion
        ' is at most 40166, or when forced. For FileAppVersion exactly 40166 with OST 3.75, the
        ' block below keeps nonzero top-level numbers but still renumbers their children.
        If PlanDS.ПланыЦиклы.Select("IsNull(Номер,0) = 0").Length > 0 Or (OST = 3.75 And FileAppVersion <= 40166) Or force Then
            Dim vDV As DataView
            vDV = New DataView(PlanDS.ПланыЦиклы, "", "Идентификатор ASC", DataViewRowState.CurrentRows)
            Dim Current_Index = 0
            Dim Timer As Integer = 1
            Dim vRowCh1 As DataRow() = Nothing
            Dim vRowCh2 As DataRow() = Nothing

            ' Top-level rows are those with no parent, taken in Идентификатор order, so the
            ' identifiers set by DefaultBlockName decide the numbering order.
            Dim DefList As DataRow() = PlanDS.ПланыЦиклы.Select("КодРодителя is null", "Идентификатор ASC")
            For Each dsBlocks As dsSOLBEFEN.ПланыЦиклыRow In DefList
                Current_Index += 1000
                ' Existing nonzero numbers are kept only for files from version 40166 on, and only when
                ' not forced. A kept number also becomes the base for the next blocks: a kept 5000
                ' makes the next top-level block 6000.
                If dsBlocks.IsНомерNull OrElse dsBlocks.Номер = 0 OrElse FileAppVersion < 40166 OrElse force Then
                    dsBlocks.Номер = Current_Index
                Else
                    Current_Index = dsBlocks.Номер
                End If

                ' Timer restarts for each parent, so children of a block based at 2000 get 2001,
                ' 2002, 2003 in Идентификатор order.
                Timer = 1
                Dim ChList As DataRow() = PlanDS.ПланыЦиклы.Select("КодРодителя = " & dsBlocks.Код, "Идентификатор ASC")
                For Each dsBlocksCh As dsSOLBEFEN.ПланыЦиклыRow In ChList
                    If (OST = 3.75) Then 'нужно, чтобы возможная стажировка была последней
                        ' With OST 3.75 the children with ТипБлока 2 and 3 are looked up again on
                        ' every child pass, using the same parent code.
                        vRowCh1 = PlanDS.ПланыЦиклы.Select("КодРодителя = " & dsBlocks.Код & " AND ТипБлока = " & CStr(4 - 2))
                        vRowCh2 = PlanDS.ПланыЦиклы.Select("КодРодителя = " & dsBlocks.Код & " AND ТипБлока = " & CStr(4 - 1))
                        ' With exactly one child of each of these two types, the first pass gives
                        ' them base+1 and base+2 and leaves the loop, so the parent's other
                        ' children are not renumbered here. Otherwise every child is numbered in
                        ' order as usual.
                        If vRowCh1.Length = 1 And vRowCh2.Length = 1 Then
                            If Timer = 1 Then
                                vRowCh1(0)("Номер") = Current_Index + 1
                                vRowCh2(0)("Номер") = Current_Index + 2
                                Exit For
                            End If
                        Else
                            dsBlocksCh.Номер = Current_Index + Timer
                        End If
                    Else
                        dsBlocksCh.Номер = Current_Index + Timer
                    End If
                    ' Timer counts every child visited, not only the ones renumbered.
                    Timer += 1
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds all hour columns for one work type. It adds a plan total column, then for each C the
    ''' per-term columns, the session columns and a per-C total column. Columns already in the table
    ''' are left as they are.
    ''' </summary>
    Private Sub AddColVZInTable(ByRef vDTable As DataTable, ByVal vz As cVidZan)
        Dim attrH$ = vz.AttrH
        ' Only the SRS work type gets the "Часов" prefix, and the prefix is passed on to the
        ' per-term and session helpers.
        Dim prefix$ = If(vz.ID = CN_VZ_SRS, "Часов", "")

        ' These overrides change only the HPlan column name. The per-index and per-C names below
        ' still use vz.AttrH.
        If (vz.ID = CN_VZ_FACTEX) Then attrH = "Ex"
        If (vz.ID = CN_VZ_SRS) Then attrH = "SRS"

        AddColumn(vDTable, "HPlan" & attrH, Type.GetType("System.Decimal"))

        For C = 1 To CountC
            For I = 1 To CountI
                AddColumnVZImestr(vDTable, vz, C, I, prefix)
            Next
            For S = 1 To CountS
                AddColumnVZSession(vDTable, vz, C, S, prefix)
            Next
            ' The per-C total, for example "Lek_C2" for AttrH "Lek" and C = 2, allows nulls so an
            ' empty total stays distinct from zero.
            AddColumn(vDTable, prefix & vz.AttrH & "_C" & CStr(C), Type.GetType("System.Decimal"))
            vDTable.Columns(prefix & vz.AttrH & "_C" & CStr(C)).AllowDBNull = True

            If (vz.HasPrPreparing) Then
                AddColumn(vDTable, prefix & vz.AttrH & "PrPreparing_C" & CStr(C), Type.GetType("System.Decimal"))
                vDTable.Columns(prefix & vz.AttrH & "PrPreparing_C" & CStr(C)).AllowDBNull = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds the per-term columns for one C and I. The suffix is the flattened index (C - 1) *
    ''' CountI + I, so with CountI = 2, C = 3 and I = 2 every name ends in 6. The flags of the work
    ''' type decide which kinds besides the base column are added.
    ''' </summary>
    Private Sub AddColumnVZImestr(ByRef vDTable As DataTable, ByVal vz As cVidZan, ByVal C As Integer, _
    ByVal I As Integer, ByVal vPrefix$)
        AddColumn(vDTable, vPrefix & vz.AttrH & CStr((C - 1) * CountI + I), Type.GetType("System.Decimal"))
        vDTable.Columns(vPrefix & vz.AttrH & CStr((C - 1) * CountI + I)).AllowDBNull = True

        If (vz.HasInter) Then
            AddColumn(vDTable, vPrefix & vz.AttrH & "Inter" & CStr((C - 1) * CountI + I), Type.GetType("System.Decimal"))
            vDTable.Columns(vPrefix & vz.AttrH & "Inter" & CStr((C - 1) * CountI + I)).AllowDBNull = True
        End If

        If (vz.InAudN) Then
            AddColumn(vDTable, vPrefix & vz.AttrH & "ВНед" & CStr((C - 1) * CountI + I), Type.GetType("System.Decimal"))
            vDTable.Columns(vPrefix & vz.AttrH & "ВНед" & CStr((C - 1) * CountI + I)).AllowDBNull = True

            AddColumn(vDTable, vPrefix & vz.AttrH & "Pj" & CStr((C - 1) * CountI + I), Type.GetType("System.Decimal"))
            vDTable.Columns(vPrefix & vz.AttrH & "Pj" & CStr((C - 1) * CountI + I)).AllowDBNull = True
        End If

        If (vz.HasDistH) Then
            AddColumn(vDTable, vPrefix & vz.AttrH & "Dist" & CStr((C - 1) * CountI + I), Type.GetType("System.Decimal"))
            vDTable.Columns(vPrefix & vz.AttrH & "Dist" & CStr((C - 1) * CountI + I)).AllowDBNull = True
        End If

        If (vz.HasPrPreparing) Then
            AddColumn(vDTable, vPrefix & vz.AttrH & "PrPreparing" & CStr((C - 1) * CountI + I), Type.GetType("System.Decimal"))
            vDTable.Columns(vPrefix & vz.AttrH & "PrPreparing" & CStr((C - 1) * CountI + I)).AllowDBNull = True
        End If

        ' The ET column depends only on flagUGU and not on the work type's own flags.
        If flagUGU Then
            AddColumn(vDTable, vPrefix & vz.AttrH & "ET" & CStr((C - 1) * CountI + I), Type.GetType("System.Decimal"))
            vDTable.Columns(vPrefix & vz.AttrH & "ET" & CStr((C - 1) * CountI + I)).AllowDBNull = True
        End If

    End Sub

    Private Sub AddColumnVZSession(ByRef vDTable As DataTable, ByVal vz As cVidZan, ByVal C As Integer, _
        ByVal I As Integer, ByVal vPrefix As String)

        AddColumn(vDTable, vPrefix & vz.AttrH & "_S" & CStr((C - 1) * CountS + I), Type.GetType("System.Decimal"))
        vDTable.Columns(vPrefix & vz.AttrH & "_S" & CStr((C - 1) * CountS + I)).AllowDBNull = True

        If (vz.HasInter) Then
            AddColumn(vDTable, vPrefix & vz.AttrH & "Inter_S" & CStr((C - 1) * CountS + I), Type.GetType("System.Decimal"))
            vDTable.Columns(vPrefix & vz.AttrH & "Inter_S" & CStr((C - 1) * CountS + I)).AllowDBNull = True
        End If

        If (vz.InAudN) Then
            AddColumn(vDTable, vPrefix & vz.AttrH & "ВНед_S" & CStr((C - 1) * CountS + I), Type.GetType("System.Decimal"))
            vDTable.Columns(vPrefix & vz.AttrH & "ВНед_S" & CStr((C - 1) * CountS + I)).AllowDBNull = True

            AddColumn(vDTable, vPrefix & vz.AttrH & "Pj_S" & CStr((C - 1) * CountS + I), Type.GetType("System.Decimal"))
            vDTable.Columns(vPrefix & vz.AttrH & "Pj_S" & CStr((C - 1) * CountS + I)).AllowDBNull = True
        End If

        If (vz.HasDistH) Then
            AddColumn(vDTable, vPrefix & vz.AttrH & "Dist_S" & CStr((C - 1) * CountS + I), Type.GetType("System.Decimal"))
            vDTable.Columns(vPrefix & vz.AttrH & "Dist_S" & CStr((C - 1) * CountS + I)).AllowDBNull = True
        End If

        If (vz.HasPrPreparing) Then
            AddColumn(vDTable, vPrefix & vz.AttrH & "PrPreparing_S" & CStr((C - 1) * CountS + I), Type.GetType("System.Decimal"))
            vDTable.Columns(vPrefix & vz.AttrH & "PrPreparing_S" & CStr((C - 1) * CountS + I)).AllowDBNull = True
        End If

    End Sub

    ''' <summary>
    ''' Public entry point; the columns it creates are always writable.
    ''' </summary>
    Sub AddColumn(ByVal data As DataTable, ByVal name As String, ByVal type As Type)
        AddColumn(data, name, type, False)
    End Sub

    ''' <summary>
    ''' The column is mapped as an attribute, so it is written as an XML attribute when the DataSet
    ''' is saved as XML. If the name already exists, the new column is discarded and the existing
    ''' one keeps its type and ReadOnly setting, but callers still set AllowDBNull on whatever
    ''' column has that name.
    ''' </summary>
    Private Sub AddColumn(ByVal data As DataTable, ByVal name As String, ByVal type As Type, ByVal IsRO As Boolean)
        Dim tmpCol As DataColumn

        tmpCol = New DataColumn(name, type)
        tmpCol.ReadOnly = IsRO
        tmpCol.ColumnMapping = MappingType.Attribute
        If Not data.Columns.Contains(name) Then
            data.Columns.Add(tmpCol)
        End If
    End Sub

    ''' <summary>
    ''' For every row of Plan.TableVZ whose IdVZ no longer resolves through Plan.GetVZ, it clears
    ''' dependent expressions and then deletes that work type's weekly load columns.
    ''' </summary>
    Private Sub RemoveColVZInTable(ByRef vDTable As DataTable)
        For Each rVZ As DataRow In Plan.TableVZ.Rows
            If (Plan.GetVZ(CInt(rVZ("IdVZ"))) Is Nothing) Then

                ' Expressions are cleared first because a DataTable refuses to remove a column
                ' that an expression still refers to.
                vDTable.Columns("HPlanInter").Expression = Nothing

                For C = 1 To CountC

                    For I = 1 To CountI
                        ' The SRS per-term column name comes from ModulPlan.ColumnsVZColl, not
                        ' from the prefix scheme used in AddColColVZInTable.
                        vDTable.Columns(ModulPlan.ColumnsVZColl(CN_VZ_SRS).Name & (C - 1) * CountI + I).Expression = Nothing
                        vDTable.Columns("ЧасовАуд" & (C - 1) * CountI + I).Expression = Nothing
                        vDTable.Columns("ЧасовАудN" & (C - 1) * CountI + I).Expression = Nothing

                        'удаление коллонок недельной нагрузки при удалении вида задания
                        Dim DRVid As dsSOLBEFEN.СправочникВидыРаботRow = PlanDS.СправочникВидыРабот.FindByКод(rVZ("IdVZ"))
                        If vDTable.Columns(GetStrValueIsDBNull(DRVid("Аббревиатура")) & "_C" & C) IsNot Nothing Then vDTable.Columns.Remove(GetStrValueIsDBNull(DRVid("Аббревиатура")) & "_C" & C)
                        If vDTable.Columns(GetStrValueIsDBNull(DRVid("Аббревиатура")) & (C - 1) * CountI + I) IsNot Nothing Then _
                            vDTable.Columns.Remove(GetStrValueIsDBNull(DRVid("Аббревиатура")) & (C - 1) * CountI + I)
                        If vDTable.Columns(GetStrValueIsDBNull(DRVid("Аббревиатура")) & "Inter" & (C - 1) * CountI + I) IsNot Nothing Then _
                            vDTable.Columns.Remove(GetStrValueIsDBNull(DRVid("Аббревиатура")) & "Inter" & (C - 1) * CountI + I)
                        If vDTable.Columns(GetStrValueIsDBNull(DRVid("Аббревиатура")) & "Dist" & (C - 1) * CountI + I) IsNot Nothing Then _
                            vDTable.Columns.Remove(GetStrValueIsDBNull(DRVid("Аббревиатура")) & "Dist" & (C - 1) * CountI + I)
                        If vDTable.Columns(GetStrValueIsDBNull(DRVid("Аббревиатура")) & "ВНед" & (C - 1) * CountI + I) IsNot Nothing Then _
                            vDTable.Columns.Remove(GetStrValueIsDBNull(DRVid("Аббревиатура")) & "ВНед" & (C - 1) * CountI + I)
                    Next
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds session columns to each level's table after the session count grows, then rebuilds that
    ''' table's expressions.
    ''' </summary>
    Sub AddColumnsSession(ByVal OldCountSes As Integer)
        For M = 1 To CountLevel
            For C = 1 To CountC
                For S = 1 To CountS
                    ' Only flattened session indexes above the old total get columns. With CountC
                    ' = 4, OldCountSes = 1 and CountS = 2, the threshold is 4, so indexes 5 to 8
                    ' are added. Existing names would be skipped anyway by AddColumn.
                    If (C - 1) * CountS + S > CountC * OldCountSes Then
                        AddColumn(fModulePlan(M), "ЧасовИтого_S" & CStr((C - 1) * CountS + S), Type.GetType("System.Decimal"))
                        AddColumn(fModulePlan(M), "ЧасовИтогоPj_S" & CStr((C - 1) * CountS + S), Type.GetType("System.Decimal"))
                        AddColumn(fModulePlan(M), "ЧасовАуд_S" & CStr((C - 1) * CountS + S), Type.GetType("System.Decimal"))
                        AddColumn(fModulePlan(M), "ЧасовАудN_S" & CStr((C - 1) * CountS + S), Type.GetType("System.Decimal"))

                        Dim vRowVZ = PlanDS.ВыбранныеВидыРабот.Select()
                        For Each vVZ As dsSOLBEFEN.ВыбранныеВидыРаботRow In vRowVZ
                            ' SRS is skipped here, so the prefix argument below is always empty;
                            ' SRS is handled separately with the "Часов" prefix.
                            If (vVZ.КодВидаРабот <> CN_VZ_SRS) Then
                                AddColumnVZSession(fModulePlan(M), Plan.GetVZ(vVZ.КодВидаРабот), C, S, If(vVZ.КодВидаРабот = CN_VZ_SRS, "Часов", ""))
                            End If
                        Next

                        ' SRS session columns are built inline and cover the base, Inter, Dist and
                        ' PrPreparing kinds but not ВНед or Pj.
                        If (Plan.GetVZ(CN_VZ_SRS) IsNot Nothing) Then
                            AddColumn(fModulePlan(M), "Часов" & Plan.GetVZ(CN_VZ_SRS).AttrH & "_S" & CStr((C - 1) * CountS + S), Type.GetType("System.Decimal"))
                            If (Plan.GetVZ(CN_VZ_SRS).HasInter) Then
                                AddColumn(fModulePlan(M), "Часов" & Plan.GetVZ(CN_VZ_SRS).AttrH & "Inter_S" & CStr((C - 1) * CountS + S), Type.GetType("System.Decimal"))
                                fModulePlan(M).Columns("Часов" & Plan.GetVZ(CN_VZ_SRS).AttrH & "Inter_S" & CStr((C - 1) * CountS + S)).AllowDBNull = True
                            End If
                            If (Plan.GetVZ(CN_VZ_SRS).HasDistH) Then
                                AddColumn(fModulePlan(M), "Часов" & Plan.GetVZ(CN_VZ_SRS).AttrH & "Dist_S" & CStr((C - 1) * CountS + S), Type.GetType("System.Decimal"))
                                fModulePlan(M).Columns("Часов" & Plan.GetVZ(CN_VZ_SRS).AttrH & "Dist_S" & CStr((C - 1) * CountS + S)).AllowDBNull = True
                            End If
                            If (Plan.GetVZ(CN_VZ_SRS).HasPrPreparing) Then
                                AddColumn(fModulePlan(M), "Часов" & Plan.GetVZ(CN_VZ_SRS).AttrH & "PrPreparing_S" & CStr((C - 1) * CountS + S), Type.GetType("System.Decimal"))
                                fModulePlan(M).Columns("Часов" & Plan.GetVZ(CN_VZ_SRS).AttrH & "PrPreparing_S" & CStr((C - 1) * CountS + S)).AllowDBNull = True
                            End If
                        End If

                        ' Control holds text, while Weeks and Days hold whole numbers for each
                        ' flattened session index.
                        AddColumn(fModulePlan(M), "Control_S" & CStr((C - 1) * CountS + S), Type.GetType("System.String"))
                        AddColumn(fModulePlan(M), "Weeks_S" & CStr((C - 1) * CountS + S), Type.GetType("System.Int32"))
                        AddColumn(fModulePlan(M), "Days_S" & CStr((C - 1) * CountS + S), Type.GetType("System.Int32"))
                    End If
                Next
            Next
            ' Expressions are rebuilt only after all of this table's new columns exist, so they
            ' can refer to them.
            CreateColumnsExpression(fModulePlan(M))
        Next
    End Sub

    ''' <summary>
    ''' Leaves existing session columns in place and only rebuilds every level's expressions.
    ''' </summary>
    Sub RemoveColumnsSession(ByVal OldCountSes As Integer)
        For M = 1 To CountLevel
            CreateColumnsExpression(fModulePlan(M))
        Next
    End Sub

    ''' <summary>
    ''' Sets Идентификатор and Цикл for this plan's top-level blocks of type CN_BLOCK_B1, then gives
    ''' their qualifying child parts identifiers derived from the parent's.
    ''' </summary>
    Sub DefaultBlockName()
        Dim Idelij As String = ""
        Dim Cikl As String = ""
        Dim DateSet As DataRow() = PlanDS.ПланыЦиклы.Select("КодПлана=" & MyPlanRow("Код") & " and ТипБлока=" & CN_BLOCK_B1)
        For Each dsBlock As DataRow In DateSet
            ' For OST 3.5 and up, outside EduSPO_NPO, the index comes from MyWS.NewIndexBlock for
            ' EduAsp or from the fixed mapping below. Otherwise MyWS.BlockIndexByDefault supplies
            ' it.
            If (OST >= 3.5) AndAlso (Not EduSPO_NPO) Then
                If EduAsp Then
                    Idelij = MyWS.NewIndexBlock(MyPlanRow, GetValueIsDBNull(dsBlock("СтарыйКод")))
                Else
                    Select Case GetValueIsDBNull(dsBlock("СтарыйКод"))
                        Case CN_NS_BASIC
                            Idelij = "Б1"
                        Case CN_NS_VAR, CN_NS_PRACT
                            Idelij = "Б2"
                        Case CN_NS_GIA
                            Idelij = "Б3"
                        ' In this branch EduAsp is already False, so this case yields "Б3".
                        Case CN_NS_GIA_BAK
                            Idelij = If(EduAsp, "Б4", "Б3")
                        Case CN_NS_FTD
                            Idelij = "ФТД"
                    End Select
                End If
            Else
                Idelij = MyWS.BlockIndexByDefault(GetValueIsDBNull(dsBlock("СтарыйКод")), MyPlanRow, Settings.MagM3)
            End If
            ' A zero СтарыйКод leaves Cikl empty, and then the block and its children are not
            ' changed.
            If (GetValueIsDBNull(dsBlock("СтарыйКод")) <> 0) Then
                Cikl = MyWS.BlockByDefault(GetValueIsDBNull(dsBlock("СтарыйКод")), MyPlanRow, Settings.MagM3)
            Else
                Cikl = ""
            End If
            If (Cikl <> "") Then
                dsBlock("Идентификатор") = Idelij
                dsBlock("Цикл") = Cikl

                'блок базовая часть - идентификатор
                Dim DR_B As DataRow() = PlanDS.ПланыЦиклы.Select("КодРодителя=" & dsBlock("Код") & " and ТипБлока=" & CN_BLOCK_B2 & " and IsNull(СтарыйКод,0)<>0")
                Dim i As Integer = 0
                While i < DR_B.Length
                    Dim dsBlock_In As DataRow = DR_B(i)
                    ' The suffix is ".О" only when OST is above 3.5, so OST 3.5 gets ".Б": a
                    ' parent "Б1" gives "Б1.О" or "Б1.Б". Only children with a nonzero СтарыйКод
                    ' are renamed.
                    dsBlock_In("Идентификатор") = dsBlock("Идентификатор") & If(OST > 3.5, ".О", ".Б")
                    dsBlock_In("Цикл") = MyWS.PartByDefault(CN_BLOCK_B2, MyPlanRow)
                    i = i + 1
                End While

                'блок часть В - идентификатор
                Dim DR_V As DataRow() = PlanDS.ПланыЦиклы.Select("КодРодителя=" & dsBlock("Код") & " and ТипБлока=" & CN_BLOCK_INS & " and IsNull(СтарыйКод,0)<>0")
                For i = 0 To DR_V.Length - 1
                    Dim dsBlock_In As DataRow = DR_V(i)
                    dsBlock_In("Идентификатор") = dsBlock("Идентификатор") & ".В"
                    dsBlock_In("Цикл") = MyWS.PartByDefault(CN_BLOCK_INS, MyPlanRow)
                Next

                ' The query covers the whole table, not only this plan. Any child row with a null
                ' or zero СтарыйКод triggers a forced renumbering, which replaces numbers that a
                ' normal run would keep, and this can happen once per processed block.
                Dim DR_NotEx = PlanDS.ПланыЦиклы.Select("IsNull(КодРодителя,0)<>0 and IsNull(СтарыйКод,0)=0")
                If DR_NotEx.Length > 0 Then ResetBlockNumIfNeed(True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Unless IsWithoutZE is set, it gives every block row the same maximum, taken from OOPItog or
    ''' 360 when that is null.
    ''' </summary>
    Sub UpdateMaxValueBlocks()
        If (Not IsWithoutZE) Then
            For Each dsBlock As dsSOLBEFEN.ПланыЦиклыRow In PlanDS.ПланыЦиклы.Select
                If (PlanParamRow.IsOOPItogNull()) Then
                    dsBlock.ЗЕТмакс = 360
                Else
                    dsBlock.ЗЕТмакс = PlanParamRow.OOPItog
                End If
                ' Only CN_BLOCK_B2 and CN_BLOCK_INS rows have their minimum reset to 0; other rows
                ' keep their ЗЕТмин.
                If (dsBlock.ТипБлока = CN_BLOCK_B2 Or dsBlock.ТипБлока = CN_BLOCK_INS) Then dsBlock.ЗЕТмин = 0
            Next
        End If
    End Sub


End Class
