' Builds the competence part of a DevExpress TreeList for one activity kind from the plan's typed
' dataset. The tree holds top-level competences, their indicators, and the discipline links under
' them. CreateChildNodesCmpt picks and orders rows with DataTable.Select expressions and LINQ,
' skipping deleted or detached rows, and passes each row to FillCmptNode, which fills the columns
' and a Tag giving the node kind. Each node gets its Key from the shared KeyNode counter, bumped
' before each fill, and a child's KeyParent is read back from its parent's Key, so a parent must
' be filled before its children are appended.
Imports System.Data.SqlClient
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraRichEdit.API.Native
Imports SOLBEFEN

Partial Public Class CGDCmpt

#Region "Деревья компетенций"
    Private Sub CreateChildNodesCmpt(ByVal tl As TreeList, ByVal rootnode As TreeListNode, ByVal vID_VD As Integer,
                                     ByVal isAllCmptVisible As Boolean)
        ' filter is a Select expression from DefFilterOOPCode over КодООП. It is first used
        ' negated, to find competences that fail it, and is then narrowed to the activity kind.
        Dim filter As String = myPlanMod.RUP.DefFilterOOPCode("КодООП", 0)

        ' Collects the Код of live plan rows that belong to the active OOP (a null КодООП is
        ' compared as 0) and have a non-empty Дисциплина, giving a clause like " AND КодСтроки IN
        ' (12, 15)". If no row qualifies, the clause stays empty and the link lookup below is not
        ' limited by row.
        Dim str_flt_kod_stroki As String = ""
        Dim rows As DataRow()
        rows = myPlanMod.RUP.PlanDS.ПланыСтроки.Select("IsNull([КодООП],0)=" & GetValueIsDBNull(myPlanMod.RUP.MyPlanRow("КодАктивногоООП")) &
                                                       " and Дисциплина<>''")
        For Each planstr_row As dsSOLBEFEN.ПланыСтрокиRow In rows
            If Not (planstr_row.RowState = DataRowState.Deleted Or planstr_row.RowState = DataRowState.Detached) Then
                str_flt_kod_stroki += If(str_flt_kod_stroki <> "", ", ", "") & planstr_row.Код
            End If
        Next
        If str_flt_kod_stroki <> "" Then str_flt_kod_stroki = " AND КодСтроки IN (" & str_flt_kod_stroki & ")"

        ' Among top-level competences of this kind that fail the filter, keeps the code of each
        ' one that has at least one discipline link to those rows. These codes are added back
        ' below.
        Dim str_flt_kod_cmp As String = ""
        'Проверка, проходят ли компетенции фильтр
        Dim rows_Cmpt As DataRow()
        rows_Cmpt = myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select(
            "NOT (" & filter & ") and IsNull(КодВидаДеятельности,0)=" & vID_VD & " and КодРодителя is null")
        For Each planProf_row As dsSOLBEFEN.ПланыКомпетенцииRow In rows_Cmpt
            If Not (planProf_row.RowState = DataRowState.Deleted Or planProf_row.RowState = DataRowState.Detached) Then
                Dim cmpt_row = planProf_row
                Dim rowsCmptDisc As DataRow() =
                         myPlanMod.RUP.PlanDS.ПланыКомпетенцииДисциплины.Select(
                             "КодКомпетенции = " & cmpt_row.Код & str_flt_kod_stroki)
                If rowsCmptDisc.Length > 0 Then
                    str_flt_kod_cmp += If(str_flt_kod_cmp <> "", ", ", "") & cmpt_row.Код
                End If
            End If
        Next
        ' From here on, filter also requires the activity kind; a null kind matches only vID_VD =
        ' 0.
        filter = filter & " and IsNull(КодВидаДеятельности,0)=" & vID_VD

        Dim ПланыКомпетенции_filter As String = ""
        ' Example: with linked codes 4 and 9 the clause is " OR Код IN (4, 9)". AND binds tighter
        ' than OR in DataTable expressions, so these competences are included whatever the OOP
        ' filter says.
        If str_flt_kod_cmp <> "" Then ПланыКомпетенции_filter = " OR Код IN (" & str_flt_kod_cmp & ")"

        Dim rows_PlanProfs As dsSOLBEFEN.ПланыКомпетенцииRow() =
                CType(myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select(
                    "КодРодителя is null and" & filter & ПланыКомпетенции_filter,
                    "Номер ASC"), dsSOLBEFEN.ПланыКомпетенцииRow())
        For Each planProf_row As dsSOLBEFEN.ПланыКомпетенцииRow In rows_PlanProfs
            If Not (planProf_row.RowState = DataRowState.Deleted Or planProf_row.RowState = DataRowState.Detached) Then
                'Добавляем в дерево Компетенции
                Dim cmpt_node As TreeListNode
                ' KeyNode only grows across calls, so keys stay unique in the whole tree; it must
                ' be bumped before FillCmptNode reads it.
                KeyNode += 1
                cmpt_node = FillCmptNode(tl, tl.AppendNode("", rootnode), KeyNode, planProf_row, 0)

                ' Добавляем в дерево Комп-ии, привязанные к родительской Комп-ии
                Dim rows_CmptChild() As DataRow =
                        myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & planProf_row.Код, "Номер ASC")
                ' Rows whose КодРодителя is this competence, sorted by Номер, become indicator
                ' nodes; they are not filtered by OOP or activity kind.
                For Each cmptr_row As dsSOLBEFEN.ПланыКомпетенцииRow In rows_CmptChild
                    If Not (cmptr_row.RowState = DataRowState.Deleted Or cmptr_row.RowState = DataRowState.Detached) Then
                        'Добавляем в дерево Компетенции
                        Dim cmptr_node As TreeListNode
                        KeyNode += 1
                        cmptr_node = FillCmptNode(tl, tl.AppendNode("", cmpt_node), KeyNode, cmptr_row, 0)

                        ' Добавляем в дерево ООП Комп-ии, привязанные к Комп-ии
                        If RUP.TypeWorkIndicator = CRUP.TypeWorksIndicator.Competence Then
                            ' In competence mode, discipline links hang under each indicator.
                            ' row_i holds the codes of live plan rows whose КодООП passes
                            ' DefFilterOOPCodeBool.
                            Dim row_i As Integer() = (From it In myPlanMod.RUP.PlanDS.ПланыСтроки
                                                      Where
                                                          it.RowState <> DataRowState.Deleted AndAlso it.RowState <> DataRowState.Detached AndAlso
                                                          myPlanMod.RUP.DefFilterOOPCodeBool(
                                                              GetValueIsDBNull(it("КодООП")), 0)
                                                      Select it.Код).ToArray
                            ' Gets this indicator's links to those rows, ordered by Порядок.
                            Dim rowsCmptDisc = (From it As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In
                                                    myPlanMod.RUP.PlanDS.ПланыКомпетенцииДисциплины
                                                Where it.RowState <> DataRowState.Deleted AndAlso it.КодКомпетенции = cmptr_row.Код _
                                                    AndAlso row_i.Contains(it.КодСтроки) _
                                                Order By it("Порядок")).ToArray

                            ' num counts only the links actually shown, so the first displayed
                            ' link gets 1 even if earlier ones were skipped.
                            Dim num As Integer = 0
                            For Each cmptd_row In rowsCmptDisc
                                Dim row_o As dsSOLBEFEN.ПланыСтрокиRow = cmptd_row.ПланыСтрокиRow
                                Dim row_p As dsSOLBEFEN.ПланыСтрокиRow = myPlanMod.RUP.PlanDS.ПланыСтроки.FindByКод(
                                     GetValueIsDBNull(row_o("КодРодителя")))
                                ' The empty Then branch skips a link in two cases. The first is
                                ' when its plan row is a block, unless both that row's Свернуть
                                ' flag and the plan parameter CollapseBlkInOtherTab are set. The
                                ' second is when its parent row is a block with both set. So a
                                ' block appears only when collapsed, and rows inside a collapsed
                                ' block give way to it.
                                If (
                                    row_o IsNot Nothing AndAlso row_o("ТипОбъекта") = SOLBEFEN.[Global].TypeObject.Block AndAlso
                                    Not (GetValueIsDBNull(row_o("Свернуть")) AndAlso
                                         GetValueIsDBNull(myPlanMod.RUP.PlanParamRow("CollapseBlkInOtherTab")))) OrElse
                                    (row_p IsNot Nothing AndAlso row_p("ТипОбъекта") = SOLBEFEN.[Global].TypeObject.Block AndAlso
                                     GetValueIsDBNull(row_p("Свернуть")) AndAlso
                                     GetValueIsDBNull(myPlanMod.RUP.PlanParamRow("CollapseBlkInOtherTab"))) Then
                                Else

                                    KeyNode += 1
                                    num += 1
                                    FillCmptNode(tl, tl.AppendNode("", cmptr_node), KeyNode, cmptd_row, num)
                                End If
                            Next
                        End If

                    End If
                Next

                ' In indicator mode, discipline links hang directly under the competence and are
                ' numbered after its indicators. num starts at the highest Номер among its
                ' children, so with indicators 1 to 3 the first link shown gets 4.
                If RUP.TypeWorkIndicator = CRUP.TypeWorksIndicator.Indicator Then
                    Dim num As Integer = GetValueIsDBNull(
                        myPlanMod.RUP.PlanDS.ПланыКомпетенции.Compute(
                            "Max(Номер)", "КодРодителя=" & planProf_row.Код))

                    ' Rebuilds the row clause in OR form, e.g. " And (КодСтроки = 5 OR КодСтроки =
                    ' 7)". Here the rows are those passing the OOP filter rather than those of the
                    ' active OOP. Both rows and the clause are overwritten for each competence;
                    ' the earlier selection no longer needs them.
                    str_flt_kod_stroki = ""
                    rows = myPlanMod.RUP.PlanDS.ПланыСтроки.Select(myPlanMod.RUP.DefFilterOOPCode("КодООП", 0) & " and Дисциплина<>''")
                    For Each planstr_row As dsSOLBEFEN.ПланыСтрокиRow In rows
                        If Not (planstr_row.RowState = DataRowState.Deleted Or planstr_row.RowState = DataRowState.Detached) Then
                            str_flt_kod_stroki += If(str_flt_kod_stroki <> "", " OR ", " And (") & "КодСтроки = " & planstr_row.Код
                        End If
                    Next
                    If str_flt_kod_stroki <> "" Then str_flt_kod_stroki += ")"

                    ' Links are also filtered on КодПрофиля through DefFilterOOPCode and sorted by
                    ' Порядок.
                    Dim rowsCmptDisc As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow() =
                             CType(
                                 myPlanMod.RUP.PlanDS.ПланыКомпетенцииДисциплины.Select(
                                     "КодКомпетенции = " & planProf_row.Код & str_flt_kod_stroki & " and " &
                                     myPlanMod.RUP.DefFilterOOPCode("КодПрофиля", 0), "Порядок ASC"),
                                 dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow())
                    For Each cmptd_row In rowsCmptDisc
                        Dim row_o As dsSOLBEFEN.ПланыСтрокиRow = cmptd_row.ПланыСтрокиRow
                        Dim row_p As dsSOLBEFEN.ПланыСтрокиRow = myPlanMod.RUP.PlanDS.ПланыСтроки.FindByКод(
                            GetValueIsDBNull(row_o("КодРодителя")))
                        ' Same block rule as in competence mode.
                        If (
                            row_o IsNot Nothing AndAlso row_o("ТипОбъекта") = SOLBEFEN.[Global].TypeObject.Block AndAlso
                            Not (GetValueIsDBNull(row_o("Свернуть")) AndAlso
                                 GetValueIsDBNull(myPlanMod.RUP.PlanParamRow("CollapseBlkInOtherTab")))) OrElse
                            (row_p IsNot Nothing AndAlso row_p("ТипОбъекта") = SOLBEFEN.[Global].TypeObject.Block AndAlso
                             GetValueIsDBNull(row_p("Свернуть")) AndAlso
                             GetValueIsDBNull(myPlanMod.RUP.PlanParamRow("CollapseBlkInOtherTab"))) Then
                        Else

                            KeyNode += 1
                            num += 1
                            ' Unlike competence mode, these nodes are appended to cmpt_node, as
                            ' siblings of the indicators.
                            FillCmptNode(tl, tl.AppendNode("", cmpt_node), KeyNode, cmptd_row, num)
                        End If
                    Next
                End If
            End If
        Next
    End Sub

#End Region

#Region "Функции заполнения деревьев"
    ''' <summary>
    ''' Writes one row object into node tn and returns that same node. Column positions are looked
    ''' up by field name on each call, so the TreeList must have all thirteen named columns. The
    ''' node kind follows the runtime type of node_obj; any other type leaves tn unchanged.
    ''' </summary>
    Private Function FillCmptNode(ByVal tl As TreeList, ByVal tn As TreeListNode, ByVal KeyNode As Integer,
                                  ByVal node_obj As Object, Optional ByVal num As Integer = 0) As TreeListNode
        Dim ColKeyIndex As Integer = tl.Columns("Key").AbsoluteIndex
        Dim ColKeyParentIndex As Integer = tl.Columns("KeyParent").AbsoluteIndex
        Dim ColIDIndex As Integer = tl.Columns("ID").AbsoluteIndex
        Dim ColIDParentIndex As Integer = tl.Columns("IDParent").AbsoluteIndex
        Dim ColКодВидаДеятельностиIndex As Integer = tl.Columns("КодВидаДеятельности").AbsoluteIndex
        Dim ColШифр As Integer = tl.Columns("ШифрКомпетенции").AbsoluteIndex
        Dim ColНаименование As Integer = tl.Columns("Наименование").AbsoluteIndex
        Dim ColПромежуточныйИндикатор As Integer = tl.Columns("ПромежуточныйИндикатор").AbsoluteIndex
        Dim ColКритерииОценивания As Integer = tl.Columns("КритерииОценивания").AbsoluteIndex
        Dim ColТип As Integer = tl.Columns("Тип").AbsoluteIndex
        Dim ColПримечание As Integer = tl.Columns("Примечание").AbsoluteIndex
        Dim ColIsOrphoError As Integer = tl.Columns("IsOrphoError").AbsoluteIndex
        Dim ColНомер As Integer = tl.Columns("Номер").AbsoluteIndex

        If TypeOf node_obj Is dsSOLBEFEN.ПланыКомпетенцииRow Then
            Dim cmpt_row As dsSOLBEFEN.ПланыКомпетенцииRow = TryCast(node_obj, dsSOLBEFEN.ПланыКомпетенцииRow)
            ' A competence row with no КодРодителя is a top-level competence; any other is an
            ' indicator. The Tag records which.
            tn.Tag = If(cmpt_row.IsКодРодителяNull, "{Cmpt}", "{Indicator}")
            If cmpt_row.IsКодРодителяNull Then
                tn.SetValue(ColKeyIndex, KeyNode)
                ' KeyParent copies the parent's Key column, which holds a value only if the parent
                ' was filled first. A node with no parent gets 0.
                tn.SetValue(ColKeyParentIndex, If(tn.ParentNode Is Nothing, 0, tn.ParentNode("Key")))
                tn.SetValue(ColIDIndex, cmpt_row.Код)
                tn.SetValue(ColIDParentIndex, cmpt_row("КодРодителя"))
                tn.SetValue(ColКодВидаДеятельностиIndex, cmpt_row("КодВидаДеятельности"))
                ' Top-level competences show ШифрКомпетенции in the code column and leave the
                ' indicator and criteria columns blank.
                tn.SetValue(ColШифр, If(cmpt_row.IsКодРодителяNull, cmpt_row("ШифрКомпетенции"), cmpt_row("Шифр")))
                tn.SetValue(ColНаименование, cmpt_row("Наименование"))
                tn.SetValue(ColПромежуточныйИндикатор, "")
                tn.SetValue(ColКритерииОценивания, "")
                tn.SetValue(ColТип, cmpt_row("Тип"))
                tn.SetValue(ColПримечание, cmpt_row("Примечание"))
                tn.SetValue(ColIsOrphoError, cmpt_row("IsOrphoError"))
                tn.SetValue(ColНомер, cmpt_row("Номер"))
            Else
                tn.SetValue(ColKeyIndex, KeyNode)
                tn.SetValue(ColKeyParentIndex, If(tn.ParentNode Is Nothing, 0, tn.ParentNode("Key")))
                tn.SetValue(ColIDIndex, cmpt_row.Код)
                tn.SetValue(ColIDParentIndex, cmpt_row("КодРодителя"))
                tn.SetValue(ColКодВидаДеятельностиIndex, cmpt_row("КодВидаДеятельности"))
                ' Indicators show their own Шифр and fill in the indicator and criteria text.
                tn.SetValue(ColШифр, cmpt_row("Шифр"))
                tn.SetValue(ColНаименование, cmpt_row("Наименование"))
                tn.SetValue(ColПромежуточныйИндикатор, cmpt_row("ПромежуточныйИндикатор"))
                tn.SetValue(ColКритерииОценивания, cmpt_row("КритерииОценивания"))
                tn.SetValue(ColТип, cmpt_row("Тип"))
                tn.SetValue(ColПримечание, cmpt_row("Примечание"))
                tn.SetValue(ColIsOrphoError, cmpt_row("IsOrphoError"))
                tn.SetValue(ColНомер, cmpt_row("Номер"))
            End If
        ElseIf TypeOf node_obj Is dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow Then
            Dim cmptd_row As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = TryCast(node_obj, dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow)
            ' For a discipline link, ID is the link's Код and IDParent is its competence. The code
            ' and name come from the linked plan row, and Номер takes num, the display sequence
            ' from the caller.
            tn.Tag = "{Object}"

            tn.SetValue(ColKeyIndex, KeyNode)
            tn.SetValue(ColKeyParentIndex, If(tn.ParentNode Is Nothing, 0, tn.ParentNode("Key")))
            tn.SetValue(ColIDIndex, cmptd_row.Код)
            tn.SetValue(ColIDParentIndex, cmptd_row("КодКомпетенции"))
            tn.SetValue(ColКодВидаДеятельностиIndex, "")
            tn.SetValue(ColШифр, cmptd_row.ПланыСтрокиRow("ДисциплинаКод"))
            tn.SetValue(ColНаименование, cmptd_row.ПланыСтрокиRow("Дисциплина"))
            tn.SetValue(ColПромежуточныйИндикатор, "")
            tn.SetValue(ColКритерииОценивания, "")
            tn.SetValue(ColТип, "")
            tn.SetValue(ColПримечание, "")
            tn.SetValue(ColIsOrphoError, False)
            tn.SetValue(ColНомер, num)
        ElseIf TypeOf node_obj Is dsSOLBEFEN.ПланыВидыДеятельностиRow Then
            Dim vd_row As dsSOLBEFEN.ПланыВидыДеятельностиRow = TryCast(node_obj, dsSOLBEFEN.ПланыВидыДеятельностиRow)
            ' For an activity-kind node, KeyParent is always 0 and IDParent holds the OOP code.
            ' The code column carries a caption prefix chosen by RUP.OST and RUP.EduSPO_NPO.
            tn.Tag = "{VD}"
            tn.SetValue(ColKeyIndex, KeyNode)
            tn.SetValue(ColKeyParentIndex, 0)
            tn.SetValue(ColIDIndex, vd_row("КодВидаДеятельности"))
            tn.SetValue(ColIDParentIndex, vd_row("КодООП"))
            tn.SetValue(ColКодВидаДеятельностиIndex, vd_row("КодВидаДеятельности"))
            tn.SetValue(ColШифр, If(RUP.OST = 3.75 OrElse RUP.EduSPO_NPO, "Тип задач проф. деятельности: ", "Вид деятельности: "))
            tn.SetValue(ColНаименование, vd_row.ВидыДеятельностиRow.Наименование)
            tn.SetValue(ColПромежуточныйИндикатор, "")
            tn.SetValue(ColКритерииОценивания, "")
            tn.SetValue(ColТип, "")
            tn.SetValue(ColПримечание, "")
            tn.SetValue(ColIsOrphoError, False)
            tn.SetValue(ColНомер, num)
        End If
        ' Returning tn lets the caller fill a freshly appended node in one step and keep it as the
        ' parent for the next level.
        Return tn
    End Function

#End Region

End Class
