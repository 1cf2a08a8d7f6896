' Builds the competence-code text shown in tree-list nodes and controls how the competence grid
' and trees expand, collapse and show object nodes. UpdateBlockNode gathers competence codes from
' plan rows under a block, removes duplicates, sorts them by a numeric key and writes the joined
' text into the node's "Cmpt" field, then climbs to the parent node. UpdateNode copies a row's
' stored "Cmpt" value and climbs the same way, switching to UpdateBlockNode once it reaches a
' block. Double-clicking a discipline node opens a competence dialog and then calls UpdateNode.
' The FindNode overloads search a tree depth-first by field values and node Tag, and the card
' dialogs set RUP update flags when closed with OK.
Imports SOLBEFEN.Global

Partial Public Class CGDCmpt
    ''' <summary>
    ''' Any exception in the body is swallowed by the outer Catch, so a failure leaves this node's
    ''' "Cmpt" as it was and stops the walk up the tree.
    ''' </summary>
    Private Sub UpdateBlockNode(ByVal Tl As DevExpress.XtraTreeList.TreeList, ByVal vNode As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal IsMainBlock As Boolean, Optional ByVal isNotAllUpdate As Boolean = False)
        Try
            Dim S As String = ""
            Dim Sl() As String
            Dim IdxNum() As Integer
            Dim Num As Integer = 0
            Dim vRs() As DataRow
            Dim flagGIA As Boolean = False
            ' Sl (codes) and IdxNum (sort keys) are parallel arrays. Each starts with one empty
            ' slot at index 0, which the first added code fills because Num is still 0 then.
            ReDim Sl(Num)
            ReDim IdxNum(Num)
            ' This filter fragment from DefFilterOOPCode on "КодООП" is added with And to every
            ' plan-row selection below.
            Dim flt_str = " And " & myPlanMod.RUP.DefFilterOOPCode("КодООП", 0)
            Try
                ' If no cycle has this ID, indexing the Nothing result throws, and the empty Catch
                ' leaves flagGIA False.
                flagGIA = (CType(myPlanMod.RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(vNode("ID"))), DataRow)("ТипОбъекта") = TypeObject.fGIA)
            Catch ex As Exception

            End Try
            ' In indicator mode 2 with OptionVisibleBlockCmpt 2, blocks show no codes, but the
            ' parent walk below still runs.
            If (RUP.TypeWorkIndicator = 2 And OptionVisibleBlockCmpt = 2) Then
                vNode("Cmpt") = ""
            Else
                If IsMainBlock Then
                    ' A main block takes its rows from its child blocks. For example, children
                    ' with Код 5 and 7 give "(КодБлока=5 Or КодБлока=7) And …". With no children,
                    ' the node's own ID is used.
                    Dim vRows1() As DataRow = myPlanMod.RUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & vNode("ID"))
                    Dim where_block_str As String = ""
                    If vRows1.Length > 0 Then
                        For Each vRow1 As DataRow In vRows1
                            where_block_str += If(where_block_str <> "", " Or ", "") & "КодБлока=" & vRow1("Код")
                        Next
                        vRs = myPlanMod.RUP.PlanDS.ПланыСтроки.Select("(" & where_block_str & ")" & flt_str)
                    Else
                        vRs = myPlanMod.RUP.PlanDS.ПланыСтроки.Select("КодБлока=" & vNode("ID") & flt_str)
                    End If
                Else
                    vRs = myPlanMod.RUP.PlanDS.ПланыСтроки.Select("КодБлока=" & vNode("ID") & flt_str)
                End If
                Dim Row As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = Nothing
                Dim flagCmpt As Boolean = False
                For Each vRow As DataRow In vRs
                    Dim vRows() As DataRow
                    ' Each plan row's competence links are narrowed by the profile filter from
                    ' DefFilterOOPCode on "КодПрофиля".
                    vRows = myPlanMod.RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & vRow("Код") & " And " & myPlanMod.RUP.DefFilterOOPCode("КодПрофиля", 0))
                    For Each vr As DataRow In vRows
                        Row = myPlanMod.RUP.PlanDS.ПланыКомпетенции.FindByКод(GetValueIsDBNull(vr("КодКомпетенции")))
                        If Not Row Is Nothing Then
                            ' Because And binds tighter than Or, this reads: mode 2 and (detail
                            ' view off, or OptionVisibleBlockCmpt 1, or (GIA block and
                            ' IsVisibleGIAOnlyCmpt)). In that case a child row is replaced by its
                            ' parent competence, and the link is skipped if the parent is missing.
                            If RUP.TypeWorkIndicator = 2 And ((Not IsDetailViewCmpt Or OptionVisibleBlockCmpt = 1) Or flagGIA And IsVisibleGIAOnlyCmpt) Then
                                If Not Row.IsКодРодителяNull Then
                                    Row = myPlanMod.RUP.PlanDS.ПланыКомпетенции.FindByКод(Row.КодРодителя)
                                    If Row Is Nothing Then Continue For
                                End If
                            End If
                            flagCmpt = True
                            ' An entry counts as a duplicate only when both its key and its code
                            ' match. Codes are compared case-insensitively, using Шифр, or
                            ' ШифрКомпетенции when Шифр is empty.
                            For nn = 0 To IdxNum.Length - 1
                                If Sl(nn) IsNot Nothing Then
                                    Dim Num1 As Integer = 0
                                    If Not Row.IsКодРодителяNull Then
                                        Dim Row1 = RUP.PlanDS.ПланыКомпетенции.FindByКод(Row.КодРодителя)
                                        If Not Row1 Is Nothing Then
                                            ' A child's key is parent Номер × 1000 + its own
                                            ' Номер, so parent 3 and child 12 give 3012. A
                                            ' top-level row uses its own Номер. If the parent row
                                            ' is missing, the key stays 0.
                                            Num1 = GetValueIsDBNull(Row1("Номер")) * 1000 + GetValueIsDBNull(Row("Номер"))
                                        End If
                                    Else
                                        Num1 = CInt(GetValueIsDBNull(Row("Номер")))
                                    End If
                                    If IdxNum(nn) = Num1 Then
                                        If Sl(nn).ToUpper = If(GetStrValueIsDBNull(Row("Шифр")) = "", GetStrValueIsDBNull(Row("ШифрКомпетенции")).ToString.ToUpper, GetStrValueIsDBNull(Row("Шифр")).ToString.ToUpper) Then
                                            flagCmpt = False
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                            If flagCmpt Then
                                ' ReDim Preserve grows both arrays to Num+1 entries and keeps the
                                ' codes and keys already collected.
                                ReDim Preserve Sl(Num)
                                ReDim Preserve IdxNum(Num)
                                Sl(Num) = If(GetStrValueIsDBNull(Row("Шифр")) = "", GetStrValueIsDBNull(Row("ШифрКомпетенции")), GetStrValueIsDBNull(Row("Шифр")))
                                If Not Row.IsКодРодителяNull Then
                                    Dim Row1 = RUP.PlanDS.ПланыКомпетенции.FindByКод(Row.КодРодителя)
                                    If Not Row1 Is Nothing Then
                                        ' If the parent row is missing, this slot keeps the 0 that
                                        ' ReDim Preserve gave it.
                                        IdxNum(Num) = GetValueIsDBNull(Row1("Номер")) * 1000 + GetValueIsDBNull(Row("Номер"))
                                    End If
                                Else
                                    IdxNum(Num) = CInt(GetValueIsDBNull(Row("Номер")))
                                End If
                                Num += 1
                            End If
                        End If
                    Next
                Next
                ' Sorting Sl by IdxNum orders the codes by key. For example, keys [3012, 1] with
                ' codes [X, Y] become Y; X. If nothing was added, Sl holds one Nothing and the
                ' joined text is empty.
                Array.Sort(IdxNum, Sl)
                S = String.Join("; ", Sl)
                vNode("Cmpt") = S
            End If

            ' The parent is found by matching its "Key" field to this node's "KeyParent".
            Dim vNodeParent = Tl.FindNodeByFieldValue("Key", vNode("KeyParent"))
            ' isNotAllUpdate affects only this first step. The recursive call uses the default
            ' False, so once climbing starts it continues to the root.
            If vNodeParent Is Nothing Or isNotAllUpdate Then Exit Sub
            ' The parent is handled as a main block unless this node is at level 1: level 1 gives
            ' 0 (False), any other level gives 1 (True).
            UpdateBlockNode(Tl, vNodeParent, If(vNode("LevelNum") = 1, 0, 1))
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The table for the node's LevelNum is searched by its primary key. If no row is found, the
    ''' node is left unchanged and no parent is visited.
    ''' </summary>
    Private Sub UpdateNode(ByVal Tl As DevExpress.XtraTreeList.TreeList, ByVal vNode As DevExpress.XtraTreeList.Nodes.TreeListNode)
        Dim vRow As DataRow = myPlanMod(vNode("LevelNum")).Rows.Find(vNode("ID"))
        If Not vRow Is Nothing Then
            vNode("Cmpt") = vRow("Cmpt")
            Dim vNodeParent = Tl.FindNodeByFieldValue("Key", vNode("KeyParent"))
            If Not vNodeParent Is Nothing Then
                ' Above level 1, parents are non-block rows, so their stored "Cmpt" is copied. A
                ' level-1 node's parent is a block, which UpdateBlockNode recomputes with
                ' IsMainBlock False.
                If vNode("LevelNum") > 1 Then
                    UpdateNode(Tl, vNodeParent)
                Else
                    UpdateBlockNode(Tl, vNodeParent, If(vNode("LevelNum") = 1, 0, 1))
                End If
            End If
        End If
    End Sub
    Public Sub FillDataCmptPS(Optional ByVal flagPrint As Boolean = False)
        ' On screen both FillTree arguments are True. When printing, the CmptPS_HideEmpty and
        ' CmptPS_OnlyVisible print settings decide them.
        CmptPS.FillTree(If(flagPrint, RUP.Settings.Print.CmptPS_HideEmpty, True), If(flagPrint, RUP.Settings.Print.CmptPS_OnlyVisible, True))
    End Sub
    ''' <summary>
    ''' With vis 0 or 1, Collapsed is set (0 collapses, 1 expands). Any other value, including the
    ''' default -1, keeps the current state and applies it again.
    ''' </summary>
    Public Sub ShowCmptDiscList(Optional ByVal vis As Integer = -1)
        If vis = 1 Or vis = 0 Then
            Collapsed = (vis = 0)
        End If
        Select Case RUP.TypeWorkIndicator
            Case 0
                ' BeginUpdate and EndUpdate bracket each branch so the control redraws only once
                ' after all rows or nodes change.
                GridList.BeginUpdate()
                If Collapsed Then
                    GridList.CollapseAllDetails()
                Else
                    ' Each master row is expanded by index, from 0 to DataRowCount-1.
                    For i As Integer = 0 To GridList.DataRowCount - 1
                        GridList.SetMasterRowExpanded(i, True)
                    Next
                End If
                GridList.EndUpdate()
            Case 2
                TlCmpt.BeginUpdate()
                ' In mode 2, collapsing closes indicator nodes at every depth. CollapsedNode
                ' handles descendants, and this loop handles top-level nodes.
                If Collapsed Then
                    For Each vNode As DevExpress.XtraTreeList.Nodes.TreeListNode In TlCmpt.Nodes
                        CollapsedNode(vNode)
                        If vNode.Tag = "{Indicator}" Then vNode.Expanded = False
                    Next
                Else
                    TlCmpt.ExpandAll()
                End If
                TlCmpt.EndUpdate()
            Case 1
                TlCmpt.BeginUpdate()
                ' In mode 1, collapsing also hides top-level object nodes, and expanding makes
                ' every object node visible again at all depths.
                If Collapsed Then
                    For Each vNode As DevExpress.XtraTreeList.Nodes.TreeListNode In TlCmpt.Nodes
                        CollapsedNode(vNode)
                        If vNode.Tag = "{Object}" Then vNode.Visible = False
                    Next
                Else
                    TlCmpt.ExpandAll()
                    For Each vNode As DevExpress.XtraTreeList.Nodes.TreeListNode In TlCmpt.Nodes
                        If vNode.Tag = "{Object}" Then vNode.Visible = True
                        VisibleNode(vNode)
                    Next
                End If
                TlCmpt.EndUpdate()
        End Select
    End Sub
    ''' <summary>
    ''' Recurses depth-first, handling a node's children before the node itself. An object node is
    ''' hidden only when its direct parent is not an indicator node, so objects under indicators
    ''' stay visible.
    ''' </summary>
    Private Sub CollapsedNode(ByVal parent_node As DevExpress.XtraTreeList.Nodes.TreeListNode)
        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In parent_node.Nodes
            CollapsedNode(node)
            If node.Tag = "{Indicator}" Then node.Expanded = False
            If node.Tag = "{Object}" And GetStrValueIsDBNull(parent_node.Tag) <> "{Indicator}" Then node.Visible = False
        Next
    End Sub
    Private Sub VisibleNode(ByVal parent_node As DevExpress.XtraTreeList.Nodes.TreeListNode)
        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In parent_node.Nodes
            If node.Tag = "{Object}" Then node.Visible = True
            VisibleNode(node)
        Next
    End Sub
    ''' <summary>
    ''' Searches depth-first in pre-order and returns the first node whose field equals the value
    ''' (after GetValueIsDBNull) and whose Tag equals type. Returns Nothing when no node matches.
    ''' </summary>
    Public Function FindNode(ByVal tl As DevExpress.XtraTreeList.TreeList, ByVal field_name As String, ByVal value As Object, ByVal type As String) As DevExpress.XtraTreeList.Nodes.TreeListNode
        FindNode = Nothing
        Dim find_node As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode
        For Each node In tl.Nodes
            If node(field_name) = GetValueIsDBNull(value) AndAlso node.Tag = type Then
                Return node
            End If
            find_node = FindChildNode(node, field_name, value, type)
            If Not find_node Is Nothing Then
                Return find_node
            End If
        Next node
        Return Nothing
    End Function

    ''' <summary>
    ''' Applies the same match rule to every descendant of parent_node, checking each child before
    ''' that child's own subtree.
    ''' </summary>
    Private Function FindChildNode(ByVal parent_node As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal field_name As String, ByVal value As Object, ByVal type As String) As DevExpress.XtraTreeList.Nodes.TreeListNode
        FindChildNode = Nothing
        Dim find_node As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode
        For Each node In parent_node.Nodes
            If node(field_name) = GetValueIsDBNull(value) AndAlso node.Tag = type Then
                Return node
            End If
            find_node = FindChildNode(node, field_name, value, type)
            If Not find_node Is Nothing Then
                Return find_node
            End If
        Next node
        Return Nothing
    End Function

    ''' <summary>
    ''' Same search as the single-field overload, but both field values must match along with the
    ''' Tag.
    ''' </summary>
    Public Function FindNode(ByVal tl As DevExpress.XtraTreeList.TreeList, ByVal field_name As String, ByVal value As Object, ByVal field_name2 As String, ByVal value2 As Object, ByVal type As String) As DevExpress.XtraTreeList.Nodes.TreeListNode
        FindNode = Nothing
        Dim find_node As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode
        For Each node In tl.Nodes
            If node(field_name) = GetValueIsDBNull(value) AndAlso node(field_name2) = GetValueIsDBNull(value2) AndAlso node.Tag = type Then
                Return node
            End If
            find_node = FindChildNode(node, field_name, value, field_name2, value2, type)
            If Not find_node Is Nothing Then
                Return find_node
            End If
        Next node
        Return Nothing
    End Function

    ''' <summary>
    ''' Recursive descendant search for the two-field overload, in the same order as the
    ''' single-field one.
    ''' </summary>
    Private Function FindChildNode(ByVal parent_node As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal field_name As String, ByVal value As Object, ByVal field_name2 As String, ByVal value2 As Object, ByVal type As String) As DevExpress.XtraTreeList.Nodes.TreeListNode
        FindChildNode = Nothing
        Dim find_node As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode
        For Each node In parent_node.Nodes
            If node(field_name) = GetValueIsDBNull(value) AndAlso node(field_name2) = GetValueIsDBNull(value2) AndAlso node.Tag = type Then
                Return node
            End If
            find_node = FindChildNode(node, field_name, value, field_name2, value2, type)
            If Not find_node Is Nothing Then
                Return find_node
            End If
        Next node
        Return Nothing
    End Function
    Public Sub ShowHideCmptNote()
        ' Mode 0 shows the note column in the grid, and modes 1 and 2 show it in the tree. Any
        ' other mode changes nothing.
        Dim flag As Boolean = myPlanMod.RUP.PlanParamRow.ShowCmptNote
        Select Case RUP.TypeWorkIndicator
            Case 0
                GridList.Columns("Примечание").Visible = flag
            Case 1, 2
                TlCmpt.Columns("Примечание").Visible = flag
            Case Else
                Exit Sub
        End Select
    End Sub
    Public Sub ShowSpecIndicator()

    End Sub
    Private Sub fTreeListDisc_DoubleClick(sender As Object, e As EventArgs) Handles fTreeListDisc.DoubleClick
        Dim Tl As DevExpress.XtraTreeList.TreeList = TryCast(sender, DevExpress.XtraTreeList.TreeList)
        Dim vNode = Tl.FocusedNode
        If vNode Is Nothing Then Exit Sub
        ' Block, part and VB nodes are structural rows and have no competence card, so
        ' double-clicking them does nothing.
        If vNode.Tag = "{Block}" Or vNode.Tag = "{Part}" Or vNode.Tag = "{VB}" Then
            Exit Sub
        End If
        ' A row with a common lock (LockType.ltCommonLock) in ПланыСтрокиЗапрет cannot be edited,
        ' so a warning is shown and no dialog opens.
        Dim Rows = myPlanMod.RUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & GetValueIsDBNull(vNode("ID")) & " and КодЗапрета=" & LockType.ltCommonLock)
        If Rows.Length > 0 Then
            MsgBox("Данную строку запрещено редактировать.", MsgBoxStyle.Exclamation, "Сообщение")
            Exit Sub
        End If
        CmptCard(vNode("ID"), vNode("LevelNum"), vNode("Name"))
        ' The node is refreshed whether the dialog returned OK or was cancelled.
        UpdateNode(Tl, vNode)
    End Sub
    ''' <summary>
    ''' Opens the competence dialog for a plan row at the given level. OK marks both the
    ''' distribution and list competence views for update.
    ''' </summary>
    Public Sub CmptCard(ByVal vID As Integer, ByVal vLevelNum As Integer, ByVal vName As String)
        Dim frm As New DialogCompetence(myPlanMod, vID, vLevelNum) With {.Text = "Формируемые компетенции",
                                                                        .sName = vName}
        If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            myPlanMod.RUP.needToUpdateCmpt_DistrCmpt = True
            myPlanMod.RUP.needToUpdateCmpt_ListCmpt = True
        End If
        ' Dispose is called explicitly because a form shown with ShowDialog is not disposed when
        ' it closes.
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Opens the competence card for a single competence. OK marks only the distribution view for
    ''' update.
    ''' </summary>
    Public Sub CmptCard(ByVal vID As Integer, ByVal vName As String)
        Dim frm As New DialogCompetence(myPlanMod, vID) With { _
                                                                        .Text = "Карточка компетенции", _
                                                                        .sName = vName}
        If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            myPlanMod.RUP.needToUpdateCmpt_DistrCmpt = True
        End If
        frm.Dispose()
    End Sub

    Public Sub CmptPSCard(ByVal vID As Integer)

        ' The form receives the workspace and the competence row found by vID, and OK marks the
        ' distribution view for update.
        Dim frm As New DRANOLOR.frmPSInfo(myPlanMod.RUP.MyWS, myPlanMod.RUP.PlanDS.ПланыКомпетенции.FindByКод(vID)) With { _
                                                                        .Text = "Карточка компетенции"}
        If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            myPlanMod.RUP.needToUpdateCmpt_DistrCmpt = True
        End If
        frm.Dispose()
    End Sub
End Class
