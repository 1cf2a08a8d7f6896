' Fills the TlPSCmpt tree (and TlCmpt, for the overloads that take plan rows) from the plan
' dataset. It adds the top-level competencies of one activity type, their indicator children, and
' the PS, OTF, TF and XF branches linked to them through ПланыКомпетенцииПрофСтандарты rows.
' CreateChildNodesPSCmpt drives the walk and relies on FindOTFInd, which either reports that an
' OTF is already covered or appends OTF nodes itself through the tag-driven AddNewNode overload.
' That overload builds missing ancestors recursively, so one XF request can create its TF, OTF and
' PS parents in turn. Each node appended from an object array takes a fresh value of the shared
' KeyNode counter as its Key and its parent's Key as the second column, and FindNode later locates
' nodes by their ID and IDParent columns and their string Tag. AddNewOTFNode, AddNewTFNode and
' AddNewXFNode form a separate top-down chain that lists the links under a given node and uses
' lists of codes already shown to keep out duplicates.
Imports SOLBEFEN

Partial Public Class CGDCmpt


#Region "Комтенции"
#Region "переменные и свойства"
    ''' <summary>
    ''' Appends to tl, under rootnode, one node for each top-level competency of activity type
    ''' vID_VD that has a link to a PS of the active OOP, followed by that competency's PS nodes and
    ''' its indicator children. A competency with no such link gets no node at all.
    ''' </summary>
    Private Sub CreateChildNodesPSCmpt(ByVal tl As DevExpress.XtraTreeList.TreeList, ByVal rootnode As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal vID_VD As Integer, ByVal isAllCmptVisible As Boolean)
        myPlanMod.RUP.AddColumnSortPS()

        Dim param = myPlanMod.RUP.DefFilterOOPCode("КодООП", 0)
        Dim filterPS As String = ""


        Dim filterCmpt As String = ""
        Dim filtStr, strFilterOOP As String

        Dim rowsCmptPs() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow
        Dim AddNode As Boolean
        filtStr = "IsNull([КодООП],0)=" & GetValueIsDBNull(myPlanMod.RUP.MyPlanRow("КодАктивногоООП")) & " and IsNull(КодПС,0)<>0"

        Dim arr2 As DataRow() = myPlanMod.RUP.PlanDS.ПланыПрофСтандарты.Select(filtStr)
        Dim i As Integer
        Dim row As dsSOLBEFEN.ПланыПрофСтандартыRow
        For i = 0 To arr2.Length - 1 ' Сгенерировать список ПС
            row = arr2(i)
            If row.RowState = DataRowState.Deleted Or row.RowState = DataRowState.Detached Then Continue For
            filterPS = filterPS & If(filterPS <> "", ", ", "") & row.КодПС
        Next i
        If filterPS <> "" Then filterPS = " AND КодПС IN (" + filterPS + ")"
        filterCmpt = ""
        ' Restricts the competency search to the activity type. Because of the IsNull wrapper, a
        ' vID_VD of 0 matches competencies whose КодВидаДеятельности is null or 0.
        param = param & " and IsNull(КодВидаДеятельности,0)=" & vID_VD
        If filterCmpt <> "" Then filterCmpt = " OR Код IN (" & filterCmpt & ")"
        Dim arrWF() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow
        ' Only root competencies (those without КодРодителя) are taken, in Номер order, so the
        ' node order under rootnode follows the competency numbers.
        arrWF = myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя is null and" & param + filterCmpt, "Номер ASC")
        AddNode = False ' Дерева компетенций
        For Each rowcmpt In arrWF
            If rowcmpt.RowState = DataRowState.Deleted Or rowcmpt.RowState = DataRowState.Detached Then Continue For
            filterPS = ""
            ' условия отображения ПС 
            strFilterOOP = myPlanMod.RUP.DefFilterOOPCode("КодООП", 0)
            ' The PS filter takes the form " And (КодПС = 3 OR КодПС = 8)". If the active OOP has
            ' no live PS rows, it stays empty and the select below takes every link of the
            ' competency.
            Dim arrPSAct As DataRow() = myPlanMod.RUP.PlanDS.ПланыПрофСтандарты.Select(strFilterOOP & " and IsNull(КодПС,0)<>0")
            For Each rRowAct As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow In arrPSAct
                If rRowAct.RowState = DataRowState.Deleted Or rRowAct.RowState = DataRowState.Detached Then Continue For
                filterPS = filterPS & If(filterPS <> "", " OR ", " And (") & "КодПС = " & rRowAct.КодПС
            Next
            If filterPS <> "" Then
                filterPS = filterPS & ")"
            End If
            ' Sorting by НомерВГруппе and then by the OTF, TF and XF ciphers fixes the order in
            ' which distinct PS codes are met below, and so the order of the PS nodes.
            rowsCmptPs = myPlanMod.RUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции = " & rowcmpt.Код & filterPS,
                                "НомерВГруппе ASC, ШифрОТФ ASC, ШифрТФ ASC, ТипХФ ASC")

            ' AddNode stays False only if every competency is skipped here.
            If rowsCmptPs.Length = 0 Then Continue For
            AddNode = True
            KeyNode += 1
            ' KeyNode is incremented before each append, so every node gets a new Key. The array
            ' order (Key, parent Key, ID, IDParent, activity type, cipher, name, type, note,
            ' IsOrphoError, number) maps by position onto the tree columns and is repeated by
            ' every other append in this class.
            Dim Indnode = tl.AppendNode(New Object() {KeyNode, If(rootnode Is Nothing, 0, rootnode("Key")),
                                                              rowcmpt.Код, rowcmpt("КодРодителя"), rowcmpt("КодВидаДеятельности"), rowcmpt.ШифрКомпетенции,
                                                              rowcmpt("Наименование"), rowcmpt("Тип"),
                                                              rowcmpt("Примечание"),
                                                              rowcmpt("IsOrphoError"), rowcmpt("Номер")}, rootnode)
            ' The {Cmpt} tag is what the PS case of AddNewNode looks for when the competency row
            ' has no parent code.
            Indnode.Tag = "{Cmpt}"
            Dim listPS As New List(Of Integer)
            For Each cmptPs As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow In rowsCmptPs
                ' listPS keeps each PS once per competency, since several link rows (for different
                ' OTFs, TFs or XFs) can name the same PS.
                If listPS.Contains(cmptPs.КодПС) Then Continue For
                listPS.Add(cmptPs.КодПС)
                filtStr = ""
                Dim mas2() As DataRow = myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & rowcmpt.Код, "Номер ASC")

                For Each rowChild As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In mas2
                    filtStr = filtStr & If(filtStr <> "", " OR ", " And (") & "КодКомпетенции = " & rowChild.Код
                Next
                If filtStr <> "" Then
                    filtStr = filtStr & ")"
                End If
                ' FindOTFInd may itself append OTF nodes, together with their PS parent, under
                ' this competency. A plain PS node is added here only when it returns False.
                If FindOTFInd(cmptPs.КодПС, cmptPs.КодКомпетенции) = False Then
                    AddNewNode(cmptPs.КодПС, rowcmpt.Код, cmptPs, "{PS}")
                End If
            Next
            Dim mas As DataRow() = myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & rowcmpt.Код, "Номер ASC")
            For Each rowChild As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In mas

                If rowChild.RowState = DataRowState.Deleted Or rowChild.RowState = DataRowState.Detached Then Continue For
                ' Any link of the indicator, to any PS, is enough for it to get a node.
                Dim arrTFInd() = myPlanMod.RUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции = " & rowChild.Код)
                If arrTFInd.Length = 0 Then Continue For
                KeyNode += 1
                ' Indicator nodes hang under the competency node, read the plain Шифр column and
                ' are tagged {Indicator}, which is the tag the PS case of AddNewNode expects for
                ' rows that have a parent code.
                Dim IndsNode = tl.AppendNode(New Object() {KeyNode, Indnode("Key"),
                                                           rowChild.Код, rowChild("КодРодителя"), rowChild("КодВидаДеятельности"), rowChild("Шифр"),
                                                           rowChild("Наименование"), rowChild("Тип"),
                                                           rowChild("Примечание"),
                                                            rowChild("IsOrphoError"),
                                                           rowChild("Номер")}, Indnode)
                IndsNode.Tag = "{Indicator}"
                listPS = New List(Of Integer)
                ' The candidate PS codes come from the parent competency's links, which are
                ' filtered to the active OOP. listPS is reset so that each PS is tried once per
                ' indicator.
                For Each ind In rowsCmptPs
                    If listPS.Contains(ind.КодПС) Then Continue For
                    listPS.Add(ind.КодПС)

                    If FindOTFInd(ind.КодПС, rowChild.Код) = True Then Continue For
                    ' A PS node goes under the indicator only if the indicator has its own link to
                    ' that PS and FindOTFInd returned False for it.
                    Dim cmptPsRows = myPlanMod.RUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции = " & rowChild.Код & " and КодПС=" & ind.КодПС)
                    If cmptPsRows.Length > 0 Then
                        AddNewNode(ind.КодПС, rowChild.Код, ind, "{PS}")
                    End If
                Next
            Next
        Next
        ' The node lookup runs in TlPSCmpt whatever tree was passed as tl, and it is skipped when
        ' vID_VD is 0.
        If AddNode = False And vID_VD <> 0 Then 'удаляем, если у ВД нет содержания по ОДобренным ПС
            Dim nodeVD As DevExpress.XtraTreeList.Nodes.TreeListNode = FindNode(TlPSCmpt, "ID", vID_VD, "{VD}")
            If nodeVD IsNot Nothing Then
                TlPSCmpt.DeleteNode(nodeVD)
            End If
        End If
    End Sub
    ' Добавляет вид деятельности в дерево "Компетенции"(TlCmpt)
    Public Function AddNewNode(ByVal parent_node As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal vRow As SOLBEFEN.dsSOLBEFEN.ВидыДеятельностиRow) As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' Returns Nothing for a missing row without touching KeyNode. Otherwise the new empty node
        ' is handed to FillCmptNode, with the fresh KeyNode passed twice.
        If vRow Is Nothing Then Return Nothing
        KeyNode += 1
        Return FillCmptNode(TlCmpt, TlCmpt.AppendNode("", parent_node), KeyNode, vRow, KeyNode)
    End Function
    ' добавляет компетенции и индикаторы в дерево "Компетенции"(TlCmpt)
    Public Sub AddNewNode(ByVal parent_node As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal vRow As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow, ByVal vTag As String)
        ' The parent Key column is 0 for a root node. The tag passed in lets later FindNode calls
        ' tell competencies apart from indicators.
        If vRow Is Nothing Then Exit Sub
        KeyNode += 1
        Dim newNode = TlCmpt.AppendNode(New Object() {KeyNode, If(parent_node Is Nothing, 0, parent_node("Key")),
                                                          vRow.Код, vRow("КодРодителя"), vRow("КодВидаДеятельности"), vRow("Шифр"),
                                                                      vRow("Наименование"), vRow("Тип"),
                                                                       vRow("Примечание"),
                                                                        vRow("IsOrphoError"), vRow("Номер")}, parent_node)
        newNode.Tag = vTag
    End Sub
    ' добавляет компетенции и индикаторы в дерево "Участие ПС в развитии компетенции"(TlPSCmpt)
    Public Function AddNewNode(ByVal vID As Integer, ByVal vIDCmpt As Integer, ByVal vCmptPSrow As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow, ByVal vTag As String) As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim vNodeParent As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Dim vNodeNew As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Select Case vTag
            Case "{PS}"  'Профессиональный стандарт

                Dim vPS As SOLBEFEN.dsSOLBEFEN.псСтандартыRow = RUP.PlanDS.псСтандарты.FindByКод(vID)
                Dim vCmptRow As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = RUP.PlanDS.ПланыКомпетенции.FindByКод(vIDCmpt)
                ' The parent is the node whose ID equals vIDCmpt, with the expected tag chosen by
                ' whether the competency row has a parent code.
                vNodeParent = FindNode(TlPSCmpt, "ID", vIDCmpt, If(vCmptRow.IsКодРодителяNull, "{Cmpt}", "{Indicator}"))
                If vNodeParent IsNot Nothing AndAlso vPS IsNot Nothing Then
                    KeyNode += 1
                    ' PS nodes take IDParent from the link row and KeyNode as their number. The
                    ' OTF, TF and XF cases find their parent by both ID and IDParent, so the same
                    ' PS appears separately under each competency.
                    vNodeNew = TlPSCmpt.AppendNode(New Object() {KeyNode, vNodeParent("Key"), vID, vCmptPSrow.КодКомпетенции, DBNull.Value, vPS("НомерВГруппе"),
                                                  vPS("НаименованиеСтандарта"), "", "", False, KeyNode}, vNodeParent)
                    vNodeNew.Tag = vTag
                End If
            Case "{OTF}" ' обобщённая трудоая функция
                Dim vOTF As SOLBEFEN.dsSOLBEFEN.псОбобщенныеФункцииRow = RUP.PlanDS.псОбобщенныеФункции.FindByКод(vID)
                Dim vPS As SOLBEFEN.dsSOLBEFEN.псСтандартыRow = vOTF.псСтандартыRow
                ' Looks for the PS node under the same competency; if it is absent, the method
                ' recurses with the {PS} tag.
                vNodeParent = FindNode(TlPSCmpt, "ID", vPS.Код, "IDParent", vIDCmpt, "{PS}")
                If vNodeParent Is Nothing Then ' если ветки ПС нет, то создаём её
                    vNodeParent = AddNewNode(vPS.Код, vIDCmpt, vCmptPSrow, "{PS}")
                End If
                If vNodeParent IsNot Nothing Then
                    KeyNode += 1
                    vNodeNew = TlPSCmpt.AppendNode(New Object() {KeyNode, vNodeParent("Key"), vID, vCmptPSrow.КодКомпетенции, DBNull.Value, vOTF("Шифр"),
                                                  vOTF("ОбобщеннаяФункция"), "", "", False, KeyNode}, vNodeParent)
                    vNodeNew.Tag = vTag
                End If
            Case "{TF}" ' трудовая функция
                Dim vTF As SOLBEFEN.dsSOLBEFEN.псФункцииRow = RUP.PlanDS.псФункции.FindByКод(vID)
                Dim vOTF As SOLBEFEN.dsSOLBEFEN.псОбобщенныеФункцииRow = vTF.псОбобщенныеФункцииRow
                vNodeParent = FindNode(TlPSCmpt, "ID", vOTF.Код, "IDParent", vIDCmpt, "{OTF}")
                If vNodeParent Is Nothing Then ' если ветки ОТФ нет, то создаём её
                    vNodeParent = AddNewNode(vOTF.Код, vIDCmpt, vCmptPSrow, "{OTF}")
                End If
                If vNodeParent IsNot Nothing Then
                    KeyNode += 1
                    vNodeNew = TlPSCmpt.AppendNode(New Object() {KeyNode, vNodeParent("Key"), vID, vCmptPSrow.КодКомпетенции, DBNull.Value, vTF("Шифр"),
                                                  vTF("Функция"), "", "", False, KeyNode}, vNodeParent)
                    vNodeNew.Tag = vTag
                End If
            Case "{XF}"  'Характеристика функций
                Dim vXF As SOLBEFEN.dsSOLBEFEN.псХарактеристикиФункцийRow = RUP.PlanDS.псХарактеристикиФункций.FindByКод(vID)
                Dim vTF As SOLBEFEN.dsSOLBEFEN.псФункцииRow = vXF.псФункцииRow
                ' Example: an {XF} call for competency 12 with an empty subtree recurses through
                ' {TF}, {OTF} and {PS}. It then appends the PS, OTF, TF and XF nodes in that order
                ' and raises KeyNode by 4; if the competency node itself is missing, nothing is
                ' appended.
                vNodeParent = FindNode(TlPSCmpt, "ID", vTF.Код, "IDParent", vIDCmpt, "{TF}")
                If vNodeParent Is Nothing Then ' если ветки ТФ нет, то создаём её
                    vNodeParent = AddNewNode(vTF.Код, vIDCmpt, vCmptPSrow, "{TF}")
                End If
                If vNodeParent IsNot Nothing Then
                    KeyNode += 1
                    vNodeNew = TlPSCmpt.AppendNode(New Object() {KeyNode, vNodeParent("Key"), vID, vCmptPSrow.КодКомпетенции, DBNull.Value, vXF("Шифр"),
                                                  vXF("Название"), "", "", False, KeyNode}, vNodeParent)
                    vNodeNew.Tag = vTag
                End If
        End Select
        Return vNodeNew
    End Function
    ''' <summary>
    ''' Appends under parent_node one OTF node for each distinct OTF among the competency's links
    ''' that belongs to the PS of vPSRow, with its TF and XF nodes below it.
    ''' </summary>
    Public Sub AddNewOTFNode(ByVal parent_node As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal vPSRow As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow, ByVal vCmptRow As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow, ByVal vTag As String, ByRef vListOTF As List(Of Integer))
        If parent_node Is Nothing OrElse vPSRow Is Nothing OrElse vCmptRow Is Nothing Then Exit Sub
        Dim filtOTF As String = ""
        Dim arrOTF As DataRow() = myPlanMod.RUP.PlanDS.псОбобщенныеФункции.Select("КодСтандарта=" & vPSRow.КодПС)
        For Each rOTF As SOLBEFEN.dsSOLBEFEN.псОбобщенныеФункцииRow In arrOTF ' Сгенерировать список ОТФ
            If rOTF.RowState = DataRowState.Deleted Or rOTF.RowState = DataRowState.Detached Then Continue For
            ' Builds a filter like " And (КодОТФ = 4 OR КодОТФ = 9)". When the PS has no live OTF
            ' rows the filter stays empty, and the select below then takes every link of the
            ' competency.
            filtOTF = filtOTF & If(filtOTF <> "", " OR ", " And (") & "КодОТФ = " & rOTF.Код
        Next
        If filtOTF <> "" Then
            filtOTF = filtOTF & ")"
        End If
        Dim indexOTF As Integer = 0
        Dim nodeOTF As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Dim dictOTF As New Dictionary(Of Integer, DevExpress.XtraTreeList.Nodes.TreeListNode)
        ' vListTF is shared by all OTFs in this call, so a TF code is shown at most once per call.
        Dim vListTF As New List(Of Integer)
        ' For an indicator whose link row names an OTF, the links of its parent competency are
        ' read instead of its own.
        Dim rowsCmptPs As DataRow() = myPlanMod.RUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции = " &
                                                                    If(vCmptRow.IsКодРодителяNull = False AndAlso vPSRow.IsКодОТФNull = False, vCmptRow.КодРодителя, vCmptRow.Код) & filtOTF, "ШифрОТФ ASC")
        For Each ОТФCmptPs As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow In rowsCmptPs
            ' vListOTF is passed ByRef and only grows, so an OTF already shown by an earlier call
            ' is not appended again. Its TFs are processed only under a node appended in this call.
            If Not vListOTF.Contains(ОТФCmptPs.КодОТФ) Then
                KeyNode += 1
                ' indexOTF numbers the OTF nodes 1, 2, 3 and so on within this call and fills the
                ' last column, whereas KeyNode is shared across all appends.
                indexOTF = indexOTF + 1
                ' The ID column of an OTF node holds the code of the vPSRow link row, not the OTF
                ' code.
                nodeOTF = TlPSCmpt.AppendNode(New Object() {KeyNode, parent_node("Key"),
                                                            vPSRow.Код, vCmptRow.Код, DBNull.Value, ОТФCmptPs.псОбобщенныеФункцииRow("Шифр"),
                                                            ОТФCmptPs.псОбобщенныеФункцииRow("ОбобщеннаяФункция"), "", "", False, indexOTF}, parent_node)
                nodeOTF.Tag = vTag
                vListOTF.Add(ОТФCmptPs.КодОТФ)
                ' dictOTF remembers the nodes made in this call, so later links to the same OTF
                ' add their TFs under the same node.
                dictOTF(ОТФCmptPs.КодОТФ) = nodeOTF
            Else
                dictOTF.TryGetValue(ОТФCmptPs.КодОТФ, nodeOTF)
            End If
            AddNewTFNode(nodeOTF, ОТФCmptPs, vCmptRow, "{TF}", vListTF)
        Next
    End Sub
    ''' <summary>
    ''' Appends under an OTF node one TF node for each distinct TF of that OTF linked to the
    ''' competency, each followed by its XF nodes.
    ''' </summary>
    Public Sub AddNewTFNode(ByVal parent_node As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal vOTFRow As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow, ByVal vCmptRow As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow, ByVal vTag As String, ByRef vListTF As List(Of Integer))
        If parent_node Is Nothing OrElse vOTFRow Is Nothing OrElse vCmptRow Is Nothing Then Exit Sub
        Dim filtTF As String = ""
        Dim arrTF As DataRow() = myPlanMod.RUP.PlanDS.псФункции.Select("КодОбщФункции=" & vOTFRow.КодОТФ)
        For Each rTF As SOLBEFEN.dsSOLBEFEN.псФункцииRow In arrTF ' Сгенерировать список ТФ
            If rTF.RowState = DataRowState.Deleted Or rTF.RowState = DataRowState.Detached Then Continue For
            filtTF = filtTF & If(filtTF <> "", " OR ", " And (") & "КодТФ = " & rTF.Код
        Next
        If filtTF <> "" Then
            filtTF = filtTF & ")"
        End If
        Dim indexTF As Integer = 0
        Dim nodeTF As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' Applies the same parent-competency substitution as AddNewOTFNode, but keyed on whether
        ' the link row has a TF code.
        Dim arrTFInd() As DataRow = myPlanMod.RUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции = " &
                                                    If(vCmptRow.IsКодРодителяNull = False AndAlso vOTFRow.IsКодТФNull = False, vCmptRow.КодРодителя, vCmptRow.Код) & filtTF, "ШифрТФ ASC")
        For Each TFCmptPs As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow In arrTFInd
            ' vListTF arrives ByRef from AddNewOTFNode and grows here, so the skip also covers TFs
            ' already placed under an earlier OTF in the same call.
            If vListTF.Contains(TFCmptPs.КодТФ) Then Continue For
            KeyNode += 1
            indexTF = indexTF + 1
            nodeTF = TlPSCmpt.AppendNode(New Object() {KeyNode, parent_node("Key"),
                                                        vOTFRow.Код, vCmptRow.Код, DBNull.Value, TFCmptPs.псФункцииRow("Шифр"),
                                                        TFCmptPs.псФункцииRow("Функция"), "", "", False, indexTF}, parent_node)
            nodeTF.Tag = vTag
            vListTF.Add(TFCmptPs.КодТФ)
            AddNewXFNode(nodeTF, TFCmptPs, vCmptRow, "{XF}")
        Next
    End Sub
    ''' <summary>
    ''' Appends one XF node for each link of the competency whose XF belongs to the TF of vTFRow, in
    ''' ТипХФ order. No duplicate check and no parent-competency substitution are done here.
    ''' </summary>
    Public Sub AddNewXFNode(ByVal parent_node As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal vTFRow As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow, ByVal vCmptRow As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow, ByVal vTag As String)
        If parent_node Is Nothing OrElse vTFRow Is Nothing OrElse vCmptRow Is Nothing Then Exit Sub
        Dim filtXF As String = ""
        Dim arrXF As DataRow() = myPlanMod.RUP.PlanDS.псХарактеристикиФункций.Select("КодФункции=" & vTFRow.КодТФ)
        For Each rXF As SOLBEFEN.dsSOLBEFEN.псХарактеристикиФункцийRow In arrXF ' Сгенерировать список ХФ
            If rXF.RowState = DataRowState.Deleted Or rXF.RowState = DataRowState.Detached Then Continue For
            filtXF = filtXF & If(filtXF <> "", " OR ", " And (") & "КодХФ = " & rXF.Код
        Next
        If filtXF <> "" Then
            filtXF = filtXF & ")"
        End If
        Dim indexXF As Integer = 0
        Dim nodeXF As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' If the TF has no live XF rows, filtXF is empty and every link of the competency is
        ' selected.
        Dim arrXFInd() As DataRow = myPlanMod.RUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции = " & vCmptRow.Код & filtXF, "ТипХФ ASC")
        For Each XFCmptPs As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow In arrXFInd
            KeyNode += 1
            indexXF = indexXF + 1
            nodeXF = TlPSCmpt.AppendNode(New Object() {KeyNode, parent_node("Key"),
                                                        vTFRow.Код, vCmptRow.Код, DBNull.Value, XFCmptPs.псХарактеристикиФункцийRow("Шифр"),
                                                        XFCmptPs.псХарактеристикиФункцийRow("Название"), "", "", False, indexXF}, parent_node)
            nodeXF.Tag = vTag
        Next
    End Sub

    ''' <summary>
    ''' Returns True when at least one OTF of PS vIdPS that has any link is covered: linked to an
    ''' indicator of vIdCmpt, accepted by FindTFInd, or appended as OTF nodes under vIdCmpt. The
    ''' loop does not stop at the first hit, so every OTF of the PS is visited and may add nodes.
    ''' </summary>
    Private Function FindOTFInd(vIdPS As Integer, vIdCmpt As Integer) As Boolean
        Dim filtTF As String = ""
        ' Builds a filter like " And (КодКомпетенции = 21 OR КодКомпетенции = 22)" from the child
        ' indicators. For a competency with no children it stays empty and the first test below is
        ' skipped.
        Dim mas2() As DataRow = myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & vIdCmpt, "Номер ASC")

        For Each rowChild As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In mas2
            filtTF = filtTF & If(filtTF <> "", " OR ", " And (") & "КодКомпетенции = " & rowChild.Код
        Next
        If filtTF <> "" Then
            filtTF = filtTF & ")"
        End If
        FindOTFInd = False
        Dim arrOTF As DataRow() = myPlanMod.RUP.PlanDS.псОбобщенныеФункции.Select("КодСтандарта=" & vIdPS, "Шифр ASC")
        For Each rowsOTF As SOLBEFEN.dsSOLBEFEN.псОбобщенныеФункцииRow In arrOTF
            Dim arr = myPlanMod.RUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодОТФ = " & rowsOTF.Код)
            ' An OTF that no link row refers to is ignored and leaves the result unchanged.
            If arr.Length = 0 Then Continue For
            ' A link from this OTF to a child indicator sets the result to True without adding any
            ' node here.
            If filtTF <> "" AndAlso myPlanMod.RUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодОТФ = " & rowsOTF.Код & filtTF).Length > 0 Then
                FindOTFInd = True
            ElseIf FindTFInd(rowsOTF.Код, vIdCmpt) = True Then
                FindOTFInd = True
            Else
                ' Each link of this OTF to the competency appends an OTF node through AddNewNode,
                ' which first creates the PS node if it is missing. Example: if PS 5 has OTF 10
                ' linked only to childless competency 7 and FindTFInd returns False, one PS node
                ' and one OTF node are added under 7 and the result is True.
                For Each TFCmptPs As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow In myPlanMod.RUP.PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодОТФ = " & rowsOTF.Код & " and КодКомпетенции=" & vIdCmpt, "ШифрОТФ")
                    AddNewNode(rowsOTF.Код, vIdCmpt, TFCmptPs, "{OTF}")
                    FindOTFInd = True
                Next
            End If
        Next
    End Function
#End Region
#End Region
End Class
