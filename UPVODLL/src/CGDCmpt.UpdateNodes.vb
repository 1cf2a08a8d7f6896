' Builds and refreshes the DevExpress tree lists of this partial class from the plan dataset in
' myPlanMod.RUP.PlanDS. On the disciplines tab, FillDataForDisc rebuilds TlDisc from the top down:
' CreateNodes adds top-level blocks, CreateBlockNodes recurses through parts, and CreateChildNodes
' adds plan rows level by level. On the competence tree, UpdateChildNode and UpdateNodeCmpt delete
' a node's children and rebuild them from child competences and discipline links, while FillNode,
' UpdateIndexNode and UpdateNumberChildNode write row values into existing nodes. Every appended
' node takes the next value of the shared KeyNode counter, which CreateNodes resets to 0.
' FindTFInd and FindXFInd search ПланыКомпетенцииПрофСтандарты links and append nodes through
' AddNewNode.
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraGrid.Columns
Imports System.Data.SqlClient
Imports SOLBEFEN.dsSOLBEFEN
Imports SOLBEFEN.[Global]
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Columns
Imports DRANOLOR
Imports DevExpress.XtraEditors
Imports System.Collections.Generic

Partial Public Class CGDCmpt

#Region "ПРОВЕРКА"
    ''' <summary>
    ''' Returns True if at least one function under vIdOTF is linked to vIdCmpt or to one of its
    ''' child competences. It checks a child-competence link on the function first, then one on the
    ''' function's characteristics through FindXFInd, and only then appends "{TF}" nodes for direct
    ''' links to vIdCmpt. Functions that have no profile-standard links at all are skipped.
    ''' </summary>
    Private Function FindTFInd(ByVal vIdOTF As Integer, ByVal vIdCmpt As Integer) As Boolean
        Dim defFilter As String = ""
        Dim f As Boolean
        Dim Rows() As DataRow = myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & vIdCmpt, "Номер ASC")
        Dim k As Integer
        Dim row As ПланыКомпетенцииRow
        'Проверка среди всех компетенций 
        For k = 0 To Rows.Length - 1
            row = CType(Rows(k), ПланыКомпетенцииRow)
            ' With child competences 7 and 9, the filter becomes " And (КодКомпетенции = 7 OR
            ' КодКомпетенции = 9)". It stays empty when there are no children, and that case is
            ' guarded before use.
            defFilter &= If(defFilter = "", " And (", " OR ") & "КодКомпетенции = " & row.Код
        Next
        If defFilter <> "" Then defFilter &= ")"
        f = False
        Dim Rows1() As DataRow = myPlanMod.RUP.PlanDS.псФункции.Select("КодОбщФункции=" & vIdOTF, "Шифр ASC")
        For k = 0 To Rows1.Length - 1
            Dim row1 As псФункцииRow = CType(Rows1(k), псФункцииRow)
            'Проверка среди ТФ характеристике ОТФ
            'Для этого проверяем есть ли для данной ТФ хар-ки в связях с проф стандартами и если есть, то проверяем связана ли данная ТФ с
            'выбранной копетенцией. Если нет, то проверяем есть ли связи данной ТФ с этой компетенцие вообще и добавляем новые связи
            If myPlanMod.RUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодТФ = " & row1.Код).Length <> 0 Then
                ' The empty-filter check matters because an empty defFilter appended here would
                ' match every competence.
                If defFilter <> "" AndAlso _
                    myPlanMod.RUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодТФ = " & row1.Код & defFilter).Length > 0 Then
                    f = True
                ElseIf FindXFInd(row1.Код, vIdCmpt) Then
                    f = True
                Else
                    ' No child competence matched, so direct links of this function to vIdCmpt
                    ' itself are shown as new "{TF}" nodes.
                    Dim Rows2() As DataRow = _
                        myPlanMod.RUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодТФ = " & row1.Код & " and КодКомпетенции=" & vIdCmpt, "ШифрТФ")
                    For l As Integer = 0 To Rows2.Length - 1
                        Dim row2 As ПланыКомпетенцииПрофСтандартыRow = CType(Rows2(l), ПланыКомпетенцииПрофСтандартыRow)
                        AddNewNode(row1.Код, vIdCmpt, row2, "{TF}")
                        f = True
                    Next
                End If
            End If
        Next
        Return f
    End Function
    ''' <summary>
    ''' Same contract as FindTFInd, one level lower. It returns True as soon as any characteristic
    ''' of function vIdTF links to a child of vIdCmpt, and adds no nodes in that case. Otherwise it
    ''' appends a "{XF}" node for every direct characteristic link to vIdCmpt.
    ''' </summary>
    Private Function FindXFInd(ByVal vIdTF As Integer, ByVal vIdCmpt As Integer) As Boolean
        Dim defFilter As String = ""
        Dim f As Boolean
        Dim Rows() As DataRow = myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & vIdCmpt, "Номер ASC")
        Dim k As Integer
        Dim row As ПланыКомпетенцииRow
        For k = 0 To Rows.Length - 1
            row = CType(Rows(k), ПланыКомпетенцииRow)
            defFilter &= If(defFilter = "", " And (", " OR ") & "КодКомпетенции = " & row.Код
        Next
        If defFilter <> "" Then defFilter &= ")"
        f = False
        ' With no child competences this search is skipped, so only the direct-link branch below
        ' can set the result.
        If defFilter <> "" Then
            'проверка среди пк выбранной ТФ. Для этого при наличии пк у ТФ проверяем связаны ли именно с выбранной компетенцией. И если нет, то добавляем 
            Dim Rows1() As DataRow = myPlanMod.RUP.PlanDS.псХарактеристикиФункций.Select("КодФункции=" & vIdTF, "Тип ASC")
            For k = 0 To Rows1.Length - 1
                Dim row1 As псХарактеристикиФункцийRow = CType(Rows1(k), псХарактеристикиФункцийRow)
                If myPlanMod.RUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодХФ = " & row1.Код & defFilter).Length > 0 Then
                    f = True
                    Exit For
                End If
            Next
        End If
        ' The characteristics are queried a second time here because the first loop may have
        ' exited early or may not have run at all.
        If Not f Then
            Dim Rows1() As DataRow = myPlanMod.RUP.PlanDS.псХарактеристикиФункций.Select("КодФункции=" & vIdTF, "Тип ASC")
            For k = 0 To Rows1.Length - 1
                Dim row1 As псХарактеристикиФункцийRow = CType(Rows1(k), псХарактеристикиФункцийRow)
                ''Проверяем есть ли для данной хар-ки в связях с проф стандартами и если есть, то проверяем связана ли данная характеристика с 
                ''выбранной копетенцией. Если нет, то проверяем есть ли связи данной ТФ с этой компетенцие вообще и добавляем новые связи
                Dim Rows2() As DataRow = _
                        myPlanMod.RUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодХФ = " & row1.Код & " and КодКомпетенции=" & vIdCmpt, "КодХФ")
                For l As Integer = 0 To Rows2.Length - 1
                    Dim row2 As ПланыКомпетенцииПрофСтандартыRow = CType(Rows2(l), ПланыКомпетенцииПрофСтандартыRow)
                    AddNewNode(row1.Код, vIdCmpt, row2, "{XF}")
                    f = True
                Next
            Next
        End If
        Return f
    End Function
#End Region

#Region "ОБНОВЛЕНИЕ ДАННЫХ УЗЛА"
    ''' <summary>
    ''' Copies the display fields of a competence row into an existing node by column name. The
    ''' node's children and its ID are left unchanged.
    ''' </summary>
    Public Sub FillNode(ByVal vNode As TreeListNode, ByVal vRow As ПланыКомпетенцииRow)
        'Процедура обновляет данные Узла Дерева
        If vNode Is Nothing Or vRow Is Nothing Then Exit Sub
        vNode("IDParent") = vRow("КодРодителя")
        vNode("КодВидаДеятельности") = vRow("КодВидаДеятельности")
        vNode("ШифрКомпетенции") = vRow("Шифр")
        vNode("Наименование") = vRow("Наименование")
        vNode("Тип") = vRow("Тип")
        vNode("Примечание") = vRow("Примечание")
        vNode("IsOrphoError") = vRow("IsOrphoError")
        vNode("Номер") = vRow("Номер")
    End Sub
    ''' <summary>
    ''' Only the direct children of vNode are updated, not deeper levels. A child whose ID has no
    ''' matching competence row keeps its old code.
    ''' </summary>
    Public Sub UpdateIndexNode(ByVal vNode As TreeListNode)
        'Процедура обновляет для всех вложенных только индекс компетенции
        Dim nodes As New List(Of TreeListNode)
        For Each nd As TreeListNode In vNode.Nodes
            nodes.Add(nd)
        Next
        For Each nd As TreeListNode In nodes
            Dim row As ПланыКомпетенцииRow = RUP.PlanDS.ПланыКомпетенции.FindByКод(nd("ID"))
            If Not row Is Nothing Then
                nd("ШифрКомпетенции") = row("Шифр")
            End If
        Next
    End Sub
    Public Sub UpdateChildNode(ByVal Tl As TreeList, ByVal vNode As TreeListNode)
        'Процедура обновляет все дочерние узлы
        Dim nodes As New List(Of TreeListNode)
        If vNode Is Nothing Then Exit Sub
        ' A "{VD}" node's children are fully rebuilt from the activity-kind code. Any other node
        ' goes through UpdateNodeCmpt.
        If vNode.Tag = "{VD}" Then
            ' The children are copied to a list before deletion, because deleting while
            ' enumerating vNode.Nodes would change the collection being iterated.
            For Each nd As TreeListNode In vNode.Nodes
                nodes.Add(nd)
            Next
            For Each nd As TreeListNode In nodes
                Tl.DeleteNode(nd)
            Next
            CreateChildNodesCmpt(Tl, vNode, GetValueIsDBNull(vNode("КодВидаДеятельности")), RUP.ShowAllCmpt)
        Else
            UpdateNodeCmpt(Tl, vNode)
        End If
    End Sub
    ''' <summary>
    ''' Replaces all children of vNode: first child competences (for "{Cmpt}" nodes only), then
    ''' discipline links of this competence. Code numbers them in one sequence, so two child
    ''' competences followed by three disciplines get 1–5.
    ''' </summary>
    Private Sub UpdateNodeCmpt(ByVal Tl As TreeList, ByVal vNode As TreeListNode)
        Dim nodes As New List(Of TreeListNode), myObj As TreeListNode
        Dim Code As Integer = 0

        Tl.BeginUnboundLoad()
        For Each nd As TreeListNode In vNode.Nodes
            nodes.Add(nd)
        Next
        For Each myObj In nodes
            Tl.DeleteNode(myObj)
        Next
        If vNode.Tag = "{Cmpt}" Then 'Обработка Проверок по Компетентности 
            Dim Rows() As DataRow = myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & vNode("ID"), "Номер ASC")
            Dim i As Integer
            For i = 0 To Rows.Length - 1
                Dim row As ПланыКомпетенцииRow = CType(Rows(i), ПланыКомпетенцииRow)
                If row.RowState <> DataRowState.Deleted And row.RowState <> DataRowState.Detached Then
                    KeyNode += 1
                    Code += 1
                    Dim tmp As TreeListNode = FillCmptNode(Tl, Tl.AppendNode("", vNode), KeyNode, row, Code)
                    ' With TypeWorkIndicator 2, each child competence is rebuilt recursively,
                    ' giving the full subtree instead of one level.
                    If RUP.TypeWorkIndicator = 2 Then
                        UpdateNodeCmpt(Tl, tmp)
                    End If
                End If
            Next
        End If
        Dim tmpDiscId As String = ""
        Dim Rows2() As DataRow = myPlanMod.RUP.PlanDS.ПланыСтроки.Select(myPlanMod.RUP.DefFilterOOPCode("КодООП", 0) & " and Дисциплина<>''")
        Dim j As Integer
        For j = 0 To Rows2.Length - 1
            Dim rd As ПланыСтрокиRow = CType(Rows2(j), ПланыСтрокиRow)
            If rd.RowState <> DataRowState.Deleted And rd.RowState <> DataRowState.Detached Then
                ' This collects the plan rows that have a discipline, e.g. " And (КодСтроки = 5 OR
                ' КодСтроки = 8)". If none qualify, the filter is empty and discipline links are
                ' not limited by row.
                tmpDiscId &= If(tmpDiscId = "", " And (", " OR ") & "КодСтроки = " & rd.Код
            End If
        Next
        If tmpDiscId <> "" Then tmpDiscId &= ")"

        Dim rows3() As ПланыКомпетенцииДисциплиныRow = _
            CType(myPlanMod.RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции = " & vNode("ID") & tmpDiscId & _
                                                                                               " and " & myPlanMod.RUP.DefFilterOOPCode("КодПрофиля", 0), "Порядок ASC"), ПланыКомпетенцииДисциплиныRow())
        For Each row As ПланыКомпетенцииДисциплиныRow In rows3
            KeyNode += 1
            Code += 1
            FillCmptNode(Tl, Tl.AppendNode("", vNode), KeyNode, row, Code)
        Next
        Tl.EndUnboundLoad()
    End Sub
    ''' <summary>
    ''' Renumbers the children of vParentNode (the roots of TlCmpt when it is Nothing) above the
    ''' current maximum Номер, skipping "{Indicator}" nodes. With a maximum of 4 and three other
    ''' children, they get 5, 6 and 7. Only the node values change, not the rows.
    ''' </summary>
    Public Sub UpdateNumberChildNode(ByVal vParentNode As TreeListNode)
        Dim maxNum As Integer = GetValueIsDBNull(myPlanMod.RUP.PlanDS.ПланыКомпетенции.Compute("Max(Номер)", If(vParentNode IsNot Nothing, "КодРодителя=" & vParentNode("ID"), "")))
        Dim nodes As New List(Of TreeListNode)
        For Each nd As TreeListNode In If(vParentNode Is Nothing, TlCmpt.Nodes, vParentNode.Nodes)
            nodes.Add(nd)
        Next
        For Each nd As TreeListNode In nodes
            If Not nd.Tag = "{Indicator}" Then
                maxNum += 1
                nd("Номер") = maxNum
            End If
        Next
    End Sub
#End Region

#Region "РАБОТА С ЭЛЕМЕНТАМИ TREELIST на вкладке ДИСЦИПЛИНЫ"
    ''' <summary>
    ''' ExpandAll must run before CollapseDVB so the saved collapsed state of VB rows wins. The
    ''' update flag is cleared only after CreateChildNodes has used it to refill competence lists.
    ''' </summary>
    Public Sub FillDataForDisc()
        TlDisc.BeginInit()
        TlDisc.ClearNodes()
        CreateNodes(TlDisc)
        TlDisc.EndInit()
        TlDisc.ExpandAll()
        CollapseDVB()
        ChangeVisiblePartColumnInTList()
        myPlanMod.RUP.needToUpdatePlan_Competence = False
    End Sub
    Private Sub CreateNodes(ByVal tl As TreeList)
        tl.BeginUnboundLoad()
        Dim rootnode As TreeListNode = Nothing
        ' Only root cycles of the current plan with ТипБлока 1 or 4 become blocks. The value array
        ' is positional and must match the tree's column order.
        Dim rows As DataRow() = myPlanMod.RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & myPlanMod.RUP.MyPlanRow.Код & " and КодРодителя is null and (ТипБлока=" & 1 & " or ТипБлока=" & 4 & ")", "Номер ASC")
        Dim Node As TreeListNode
        ' Reset so keys restart at 1 on every rebuild. Child nodes store their parent's key in the
        ' second position.
        KeyNode = 0
        For Each RowDs As DataRow In rows
            KeyNode += 1
            Node = tl.AppendNode(New Object() {KeyNode, 0, RowDs("Код"), RowDs("КодРодителя"), DBNull.Value, DBNull.Value, 0, RowDs("Идентификатор"), DBNull.Value, RowDs("Цикл")}, rootnode)
            Node.Tag = "{Block}"
            CreateBlockNodes(tl, Node, CType(RowDs("Код"), Integer))
            UpdateBlockNode(tl, Node, True, True)
        Next
        tl.EndUnboundLoad()
    End Sub
    Private Sub CreateBlockNodes(ByVal tl As TreeList, ByVal rootnode As TreeListNode, ByVal vIDParent As Integer)
        Dim rowsPart As DataRow() = myPlanMod.RUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & vIDParent, "Номер ASC")
        Dim Node As TreeListNode
        ' A cycle with no sub-cycles is a leaf part, so the plan rows of level 1 are attached
        ' directly under it.
        If rowsPart.Length = 0 Then CreateChildNodes(tl, rootnode, vIDParent, 1)
        For Each partRow As DataRow In rowsPart
            KeyNode += 1
            Node = tl.AppendNode(New Object() {KeyNode, rootnode("Key"), partRow("Код"), partRow("КодРодителя"), DBNull.Value, partRow("КодРодителя"), 0, partRow("Идентификатор"), DBNull.Value, partRow("Цикл")}, rootnode)
            Node.Tag = "{Part}"
            CreateBlockNodes(tl, Node, CType(partRow("Код"), Integer))
            UpdateBlockNode(tl, Node, False, True)
        Next
    End Sub
    Private Sub CreateChildNodes(ByVal tl As TreeList, ByVal rootnode As TreeListNode, ByVal vIDParent As Integer, ByVal vLevelNum As Integer)
        Dim filter As String = ""
        ' Sorting depends on the whole ПланыСтроки table: if any discipline row has no Номер (null
        ' or 0), all levels are sorted by Index, otherwise by Number then VidObject.
        If myPlanMod.RUP.PlanDS.ПланыСтроки.Select("IsNull(Номер,0)=0 And Дисциплина <>''").Length > 0 Then
            filter = "Index ASC"
        Else
            filter = "Number ASC, VidObject ASC"
        End If
        ' Level 1 rows are found by their part, deeper levels by their parent row. Only non-empty
        ' rows in the current profile are shown.
        Dim rows As DataRow() = myPlanMod(vLevelNum).Select(If(vLevelNum = 1, "IDPart=", "IDParent=") & vIDParent & " And " & myPlanMod.RUP.DefFilterOOPCode("IDProfil", 0) & " And IsNotEmpty=true", filter)
        Dim Node As TreeListNode
        For Each RowDs As DataRow In rows
            KeyNode += 1
            If myPlanMod.RUP.needToUpdatePlan_Competence Then
                myPlanMod.FillCmptList(RowDs, RowDs("LevelNum"), False)
            End If

            Dim ZelObu As String = ""
            ' ZelObu stays empty when the row has no counterpart in ПланыСтроки.
            If Not myPlanMod.RUP.PlanDS.ПланыСтроки.FindByКод(RowDs("ID")) Is Nothing Then
                ZelObu = GetStrValueIsDBNull(myPlanMod.RUP.PlanDS.ПланыСтроки.FindByКод(RowDs("ID"))("ЦелиОсвоения"))
            End If

            ' Spaces are removed from the index, so "A 01" is shown as "A01".
            Node = tl.AppendNode(New Object() {KeyNode, rootnode("Key"), RowDs("ID"), RowDs("IDParent"), RowDs("IDPart"), RowDs("IDBlock"), RowDs("LevelNum"), If(GetStrValueIsDBNull(RowDs("Index")).Contains(" "), GetStrValueIsDBNull(RowDs("Index")).Replace(" ", ""), GetStrValueIsDBNull(RowDs("Index"))), RowDs("IDPart"), RowDs("Name"), ZelObu, RowDs("Cmpt"), RowDs("Kaf")}, rootnode)

            Select Case RowDs("TypeObject")
                Case TypeObject.VB
                    Node.Tag = "{VB}"
                Case TypeObject.Discipline
                    Node.Tag = "{Module}"
                Case TypeObject.ERR
                    Node.Tag = "{Control}"
                Case Else
                    ' Rows with no recognised TypeObject become "{AltO}" only when VidObject is
                    ' Undefine, and get an empty tag otherwise.
                    If RowDs("VidObject") = VidObject.Undefine Then
                        Node.Tag = "{AltO}"
                    Else
                        Node.Tag = ""
                    End If
            End Select
            ' Recursion stops at PDes.RUP.CountLevel. With a value of 3, levels 1, 2 and 3 are
            ' built.
            If vLevelNum < PDes.RUP.CountLevel Then
                CreateChildNodes(tl, Node, RowDs("ID"), vLevelNum + 1)
            End If
        Next
    End Sub
    Public Sub ChangeVisiblePartColumnInTList()
        'Изменение видимости колонки "Часть/Профиль"
        If PDes.DPlanModule.ColumnsColl("IDPart").IsVisible Then
            TlDisc.Columns("PartName").VisibleIndex = 1
            TlDisc.ColumnPanelRowHeight = 40
        Else
            TlDisc.Columns("PartName").Visible = False
            TlDisc.ColumnPanelRowHeight = -1
        End If
    End Sub
    Public Sub CollapseDVB()
        'Свертывание Видов работ и Практик при установленном флаге в таблице Планы
        If GetValueIsDBNull(RUP.PlanParamRow("CollapseBlkInOtherTab")) Then
            Dim rows As DataRow() = RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & TypeObject.VB)
            For Each rowDs As ПланыСтрокиRow In rows
                ' The node is looked up by ID, and a VB row with no node in TlDisc is skipped.
                Dim Node As TreeListNode = TlDisc.FindNodeByFieldValue("ID", rowDs.Код)

                If Not Node Is Nothing Then
                    Node.Expanded = Not GetValueIsDBNull(rowDs("Свернуть"))
                End If

            Next
        End If
    End Sub
#End Region
End Class
