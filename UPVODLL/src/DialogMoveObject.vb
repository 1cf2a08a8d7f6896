''' <summary>
''' A dialog for choosing a new parent for a plan row (SelectRow), shown as a DevExpress tree of
''' plan cycles and the plan lines below them. The constructor picks an object type and adds each
''' matching cycle that has no child cycles as a root through AddNewNode. AddNewNode recurses
''' through child cycles and then the СтрокиПлана_Уровень tables, with its depth limited by
''' CountLevelChild. ShowingEditor and the check-edit click handler keep a single node marked in the
''' IsSelect column, tracked by PrevCheckedRow and exposed as CheckedNode for the caller.
''' </summary>
Public Class DialogMoveObject

    Private PlanMod As CPlanModule
    Private SelectRow As DataRow
    Private SelectedRows As DataRow()

    ''' <summary>
    ''' Id of the node marked last in IsSelect; the click handler unmarks it before marking another
    ''' one. It starts at 0.
    ''' </summary>
    Private PrevCheckedRow As Integer = 0
    ''' <summary>
    ''' Node the user marked last, or Nothing if no node has been marked.
    ''' </summary>
    Public CheckedNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing

    Public Sub New(ByVal vPlanMod As CPlanModule, ByVal vSelectRow As DataRow, ByVal vSelectedRows As DataRow())

        ' Этот вызов является обязательным.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        PlanMod = vPlanMod
        SelectRow = vSelectRow
        SelectedRows = vSelectedRows

        Dim IsSelect As Boolean = RepositoryItemCheckEdit1.IsRadioButton
        Dim TypeObject As Integer = 0

        With TreeListMoveObj
            .BeginUpdate()
            .ClearNodes()

            ' The type comes from the cycle row found through SelectRow's IDPart key; if that key
            ' matches no cycle, the row's own TypeObject is used instead.
            Dim RowPart As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow = CType(PlanMod.RUP.PlanDS.ПланыЦиклы.Rows.Find(SelectRow("IDPart")), SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow)
            If Not RowPart Is Nothing Then
                TypeObject = RowPart("ТипОбъекта")
            Else
                TypeObject = SelectRow("TypeObject")
            End If

            ' For EduSPO_NPO plans, a part whose type is Дисциплина is replaced by the selected
            ' row's own type.
            If PlanMod.RUP.EduSPO_NPO And TypeObject = SOLBEFEN.Global.TypeObject.Дисциплина Then
                TypeObject = SelectRow("TypeObject")
            End If

            ' AND binds tighter than OR in DataTable expressions, so this matches cycles of the
            ' chosen type plus every specialization-level block, whatever its type.
            Dim RowsPlanCycle As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow() = _
                  PlanMod.RUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & SOLBEFEN.Global.ТипБлока.Цикл & " and ТипОбъекта=" & TypeObject & _
                  " or ТипБлока=" & SOLBEFEN.Global.ТипБлока.Блок_уровня_специализации, "Номер ASC")

            For i = 0 To RowsPlanCycle.Length - 1
                Dim RowPlanCycle As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow = RowsPlanCycle(i)
                Dim Rows As DataRow() = PlanMod.RUP.PlanDS.ПланыЦиклы.Select("КодРодителя = " & RowPlanCycle.Код & " AND ТипБлока=" & SOLBEFEN.Global.ТипБлока.Цикл)

                ' Only cycles without child cycles become roots. Nested cycles still show up,
                ' because AddNewNode recurses through them.
                If Rows.Length <= 0 Then
                    ' A practice row is offered such a cycle only when GetValueIsDBNull on
                    ' ElectDiscInBasePart is false, and only if the cycle has a matching variable
                    ' part or a specialization block. Its subtree is then limited to variable
                    ' parts.
                    If SelectRow("TypeObject") = SOLBEFEN.Global.TypeObject.ПрактикаИГИА And _
                       Not Main.GetValueIsDBNull(PlanMod.RUP.PlanParamRow("ElectDiscInBasePart")) Then
                        If PlanMod.RUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & RowPlanCycle.Код & _
                                                                " and (ТипБлока=" & SOLBEFEN.Global.ТипБлока.Вариативная_часть_цикла & _
                                                                " and ТипОбъекта=" & TypeObject & _
                                                                " or ТипБлока=" & SOLBEFEN.Global.ТипБлока.Блок_уровня_специализации & ")").Length > 0 Then
                            AddNewNode(Nothing, RowPlanCycle, PlanMod.RUP.PlanDS.ПланыЦиклы.TableName, , True)
                        End If
                    Else
                        AddNewNode(Nothing, RowPlanCycle, PlanMod.RUP.PlanDS.ПланыЦиклы.TableName, , False)
                    End If
                End If
            Next

            .EndUpdate()
            .ExpandAll()
        End With
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TreeListMoveObj_AfterExpand(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.NodeEventArgs) Handles TreeListMoveObj.AfterExpand
        e.Node.TreeList.TopVisibleNodeIndex = 0
    End Sub

    Private Sub TreeListMoveObj_NodeCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs) Handles TreeListMoveObj.NodeCellStyle
        ' Levels beyond 2 keep the default appearance.
        Select Case e.Node.Level
            Case 0
                e.Appearance.BackColor = Color.PaleTurquoise
                e.Appearance.Font = New Font("Tahoma", 10, FontStyle.Bold)
            Case 1
                e.Appearance.BackColor = Color.FromArgb(255, 227, 214, 255)
                e.Appearance.Font = New Font("Tahoma", 9, FontStyle.Bold)
            Case 2
                e.Appearance.BackColor = Color.FromArgb(255, 253, 240, 159)
                e.Appearance.Font = New Font("Tahoma", 9, FontStyle.Italic)
        End Select
    End Sub

    Private Sub TreeListMoveObj_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TreeListMoveObj.ShowingEditor
        Dim currChange As DevExpress.XtraTreeList.TreeList = TryCast(sender, DevExpress.XtraTreeList.TreeList)
        ' The condition reduces to Level=0 with child nodes: editing IsSelect is blocked only on
        ' top-level nodes that have children. Nested nodes and childless top-level nodes stay
        ' selectable.
        If currChange.FocusedColumn.FieldName = "IsSelect" And Not (currChange.FocusedNode.Level <> 0 Or (currChange.FocusedNode.Level = 0 And currChange.FocusedNode.Nodes.Count = 0)) Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' vLevelNum 0 means vRow is a ПланыЦиклы row keyed by Код. Higher values mean a row of
    ''' СтрокиПлана_Уровень{n} keyed by ID.
    ''' </summary>
    Private Sub AddNewNode(ByVal vParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode, _
                   ByVal vRow As DataRow, ByVal vTableName As String, Optional ByVal vLevelNum As Integer = 0, _
                   Optional ByVal isOnlyVariable As Boolean = False)

        With TreeListMoveObj

            Dim rows As DataRow()
            Dim currBaseNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
            Dim strFilter As String

            If vLevelNum = 0 Then
                ' The node starts checked (state 1) when its key equals SelectRow's current
                ' IDParent, so the row's present parent appears marked.
                currBaseNode = .AppendNode(New Object() {vRow("Код"), vRow("КодРодителя"), vTableName, vLevelNum, False, vRow("Идентификатор"), vRow("Цикл")}, vParentNode, CType(If(GetValueIsDBNull(SelectRow("IDParent")) = vRow("Код"), 1, 0), CheckState))
            Else
                currBaseNode = .AppendNode(New Object() {vRow("ID"), vRow("IDParent"), vTableName, vLevelNum, False, vRow("Index"), vRow("Name")}, vParentNode, CType(If(GetValueIsDBNull(SelectRow("IDParent")) = vRow("ID"), 1, 0), CheckState))
            End If

            If vLevelNum = 0 Then

                ' Child cycles recurse with vLevelNum still 0. With isOnlyVariable set, only
                ' variable-part blocks are followed.
                rows = PlanMod.RUP.PlanDS.Tables(vTableName).Select("КодРодителя=" & vRow("Код") & _
                                                                    If(isOnlyVariable, " and ТипБлока=" & SOLBEFEN.Global.ТипБлока.Вариативная_часть_цикла, ""), "Номер ASC")
            Else

                ' Plan lines descend only while the level is below a limit. For a practice or
                ' discipline the limit also leaves room for the subtree of the moved row. Example:
                ' with CountLevel 3 and one level of children under SelectRow, the limit is
                ' 3-1-1=1, so a level-1 node gets no children. Without children the limit is 2.
                If vLevelNum < If(SelectRow("TypeObject") = SOLBEFEN.Global.TypeObject.ПрактикаИГИА OrElse SelectRow("TypeObject") = SOLBEFEN.Global.TypeObject.Дисциплина, PlanMod.RUP.CountLevel - CountLevelChild(SelectRow) - 1, PlanMod.RUP.CountLevel - 1) Then
                    vLevelNum = vLevelNum + 1
                    vTableName = "СтрокиПлана_Уровень" & vLevelNum.ToString

                    If SelectRow("TypeObject") = SOLBEFEN.Global.TypeObject.ПрактикаИГИА Then
                        strFilter = "TypeObject=" & SOLBEFEN.Global.TypeObject.Дисциплина
                        If GetValueIsDBNull(PlanMod.RUP.PlanParamRow("FlagDVBinDVB")) Then
                            ' When GetValueIsDBNull on FlagDVBinDVB is true, practices also become
                            ' targets. The selected row itself is then excluded by ID.
                            strFilter = "ID<>" & SelectRow("ID") & " and (TypeObject=" & SOLBEFEN.Global.TypeObject.Дисциплина & " or TypeObject=" & SOLBEFEN.Global.TypeObject.ПрактикаИГИА & ")"
                        End If
                        rows = PlanMod.RUP.myPlanDS.Tables(vTableName).Select("IDParent=" & vRow("ID") & " and " & strFilter & " AND " & PlanMod.RUP.DefFilterOOPCode("IDProfil", 0), "Index ASC")
                    Else
                        ' Excluding SelectRow by ID also leaves out its whole subtree, since
                        ' recursion only passes through appended rows.
                        rows = PlanMod.RUP.myPlanDS.Tables(vTableName).Select("ID<>" & SelectRow("ID") & " and IDParent=" & vRow("ID") & " and (TypeObject=" & SOLBEFEN.Global.TypeObject.ПрактикаИГИА & " or TypeObject=" & SOLBEFEN.Global.TypeObject.Дисциплина & ") AND " & PlanMod.RUP.DefFilterOOPCode("IDProfil", 0), "Index ASC")
                    End If
                Else
                    ' The node stays in the tree, but as a leaf.
                    Exit Sub
                End If

            End If

            ' A cycle without child cycles switches to level-1 plan lines, which link to it
            ' through IDPart instead of IDParent. The filters are the same ones used at deeper
            ' levels.
            If rows.Length = 0 And vLevelNum = 0 Then
                vLevelNum = vLevelNum + 1
                vTableName = "СтрокиПлана_Уровень" & vLevelNum.ToString

                If SelectRow("TypeObject") = SOLBEFEN.Global.TypeObject.ПрактикаИГИА Then
                    strFilter = "TypeObject=" & SOLBEFEN.Global.TypeObject.Дисциплина
                    If GetValueIsDBNull(PlanMod.RUP.PlanParamRow("FlagDVBinDVB")) Then
                        strFilter = "ID<>" & SelectRow("ID") & " and (TypeObject=" & SOLBEFEN.Global.TypeObject.Дисциплина & " or TypeObject=" & SOLBEFEN.Global.TypeObject.ПрактикаИГИА & ")"
                    End If
                    rows = PlanMod.RUP.myPlanDS.Tables(vTableName).Select("IDPart=" & vRow("Код") & " and " & strFilter & " AND " & PlanMod.RUP.DefFilterOOPCode("IDProfil", 0), "Index ASC")
                Else
                    rows = PlanMod.RUP.myPlanDS.Tables(vTableName).Select("ID<>" & SelectRow("ID") & " and IDPart=" & vRow("Код") & " and (TypeObject=" & SOLBEFEN.Global.TypeObject.ПрактикаИГИА & " or TypeObject=" & SOLBEFEN.Global.TypeObject.Дисциплина & ") AND " & PlanMod.RUP.DefFilterOOPCode("IDProfil", 0), "Index ASC")
                End If

            End If

            Dim itemRow As DataRow
            For Each itemRow In rows
                AddNewNode(currBaseNode, itemRow, vTableName, vLevelNum, isOnlyVariable)
            Next


        End With

    End Sub

    ''' <summary>
    ''' Returns how many levels of descendants lie below vRow. A row with no children, or one
    ''' already at CountLevel, gives 0. Example: a row whose child has one grandchild gives 0 for
    ''' the grandchild, 1 for the child and 2 for the row.
    ''' </summary>
    Private Function CountLevelChild(ByVal vRow As DataRow) As Integer
        Dim maxCountLevel As Integer = 0
        Dim rows() As DataRow

        ' AndAlso keeps the level-table lookup from running when LevelNum+1 would exceed
        ' CountLevel.
        If Main.GetValueIsDBNull(vRow("LevelNum")) < PlanMod.RUP.CountLevel AndAlso _
            PlanMod(Main.GetValueIsDBNull(vRow("LevelNum")) + 1).Select("IDParent=" & vRow("ID")).Length <> 0 Then
            rows = PlanMod(Main.GetValueIsDBNull(vRow("LevelNum")) + 1).Select("IDParent=" & vRow("ID"))
            For Each r As DataRow In rows
                maxCountLevel = Math.Max(CountLevelChild(r) + 1, maxCountLevel)
            Next
            Return maxCountLevel
        Else
            Return maxCountLevel
        End If

    End Function

    Private Sub RepositoryItemCheckEdit1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RepositoryItemCheckEdit1.Click
        With TreeListMoveObj
            ' And binds tighter than Or. A nested node is accepted when it differs from the one
            ' marked last, and a childless top-level node is always accepted. This matches the
            ' nodes that ShowingEditor leaves editable.
            If TreeListMoveObj.FocusedNode.Level <> 0 And .FocusedNode.Id <> PrevCheckedRow Or _
               (TreeListMoveObj.FocusedNode.Level = 0 And TreeListMoveObj.FocusedNode.Nodes.Count = 0) Then
                ' The previous mark is cleared first, so at most one node shows IsSelect as true.
                ' This behaves like the radio-button repository item.
                .FindNodeByID(PrevCheckedRow)("IsSelect") = False
                PrevCheckedRow = .FocusedNode.Id
                CheckedNode = .FocusedNode
                .FocusedNode("IsSelect") = True
            End If
        End With
    End Sub
End Class
