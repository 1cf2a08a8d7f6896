' A user control that shows the rows of a curriculum plan as a checkable tree, nesting child rows
' under their parents and adding one column per control type that lists the semesters in which it
' occurs. FillData must run first, because it stores the plan object and the list of pre-checked
' row codes that every other method reads. When a node is checked, its direct children take the
' same state and the AfterCheckDisc callback receives the plan row. GetSelectedDisc collects
' checked, visible rows from the tree. SetFilter hides leaves that have no hours of a given work
' kind.
Imports SOLBEFEN.Global
Imports SOLBEFEN.dsSOLBEFEN
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

Public Class ucListDisc
    Public Delegate Sub CheckDisc(ByVal disc As ПланыСтрокиRow)
    ''' <summary>
    ''' Callback raised only when a node becomes checked, not when it is unchecked. It receives the
    ''' plan row found by the node's Код, which may be Nothing if no row matches. Leaving it Nothing
    ''' turns the notification off.
    ''' </summary>
    Public AfterCheckDisc As CheckDisc = Nothing
    Dim RUP As CRUP = Nothing
    Dim lDisc As List(Of ПланыСтрокиRow) = Nothing
    ''' <summary>
    ''' Background colour for nodes of type Discipline; modcolor is used for Module nodes.
    ''' </summary>
    Dim blockcolor As Color = Color.FromArgb(255, 255, 190, 162)
    Dim modcolor As Color = Color.Bisque
    ''' <summary>
    ''' Codes of the plan rows whose nodes start checked when the tree is built. FillData replaces
    ''' Nothing with an empty list.
    ''' </summary>
    Dim lstD As List(Of Integer) = Nothing
    ''' <summary>
    ''' Fonts are shared by every cell-style call and are released in the Disposed handler.
    ''' </summary>
    Dim fntBold As Font = New Font("Tahoma", 8, FontStyle.Bold)
    Dim fntRegular As Font = New Font("Tahoma", 8)
    Dim fntCode As Font = New Font("Times New Roman", 7)

    Public Sub New()
        
        ' Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()
        ' Добавьте все инициализации после вызова InitializeComponent().

    End Sub

    Public Property ShowTools() As Boolean
        Get
            Return Me.ToolStrip3.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.ToolStrip3.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Returns without touching the tree when RUP is Nothing, so any previous contents stay on
    ''' screen.
    ''' </summary>
    Public Sub FillData(ByRef RUP As CRUP, ByVal lstD As List(Of Integer), Optional ByVal IDProf As Integer = 0, Optional ByVal arrHide() As Integer = Nothing)
        With tList
            If RUP Is Nothing Then Exit Sub
            Me.RUP = RUP

            Me.lstD = lstD
            If Me.lstD Is Nothing Then
                Me.lstD = New List(Of Integer)
            End If

            .BeginUpdate()
            .ClearNodes()

            ' Each control type gets one hidden, fixed-width column keyed by ExtShortName. Its Tag
            ' holds the type code, which the tooltip handler reads. Columns that already exist are
            ' reused, so calling FillData again adds no duplicates.
            For Each ctrl As CControlType In RUP.Plan.ControlsColl
                If .Columns(ctrl.ExtShortName) Is Nothing Then
                    .Columns.AddField(ctrl.ExtShortName)
                    .Columns(ctrl.ExtShortName).Caption = ctrl.ExtShortName
                    .Columns(ctrl.ExtShortName).Tag = ctrl.Code
                    .Columns(ctrl.ExtShortName).Width = 30
                    .Columns(ctrl.ExtShortName).OptionsColumn.FixedWidth = True
                    .Columns(ctrl.ExtShortName).AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                    .Columns(ctrl.ExtShortName).AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                    .Columns(ctrl.ExtShortName).AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
                    .Columns(ctrl.ExtShortName).Visible = False
                End If
            Next

            ' Turns arrHide into a filter clause. For example, {2,5} gives "2,5", which becomes
            ' "AND ТипОбъекта NOT IN (2,5)". The same clause is passed down to filter child rows.
            Dim hf As String = ""
            If Not arrHide Is Nothing Then
                For Each n As Integer In arrHide
                    hf &= If(hf = "", "", ",") & n
                Next
            End If
            If hf <> "" Then
                hf = "AND ТипОбъекта NOT IN (" & hf & ")"
            End If

            ' Building nodes can make control columns visible, which may shift the discipline
            ' column. Its index is saved so it can be restored and the control columns placed
            ' right after it.
            Dim CurColumnIndex As Integer = tList.Columns("Дисциплина").VisibleIndex
            ' Top-level rows are those of this plan at nesting level 1 with a non-empty discipline
            ' name. They also pass the OOP filter for IDProf and the hidden-type clause, and are
            ' sorted by Порядок.
            Dim rwSt As ПланыСтрокиRow() = RUP.PlanDS.ПланыСтроки.Select("КодПлана=" & RUP.MyPlanRow.Код & " AND УровеньВложения=1 AND Дисциплина <> '' AND " & RUP.DefFilterOOPCode("КодООП", IDProf) & hf, "Порядок ASC")
            For Each rows As ПланыСтрокиRow In rwSt
                AddNewNode(Nothing, rows, hf)
            Next

            tList.Columns("Дисциплина").VisibleIndex = CurColumnIndex

            ' Visible control columns are numbered consecutively in ControlsColl order. If the
            ' discipline column is at 2, two visible controls get indexes 3 and 4.
            For Each ctrl As CControlType In RUP.Plan.ControlsColl
                If tList.Columns(ctrl.ExtShortName).Visible Then
                    CurColumnIndex += 1
                    .Columns(ctrl.ExtShortName).VisibleIndex = CurColumnIndex
                End If
            Next

            .EndUpdate()
            .ExpandAll()
        End With
    End Sub

    Private Sub AddNewNode(ByVal vParentNode As TreeListNode, ByVal vRow As ПланыСтрокиRow, ByVal hideType As String)
        ' AppendNode assigns the array values to columns by position, so this order must match the
        ' tree's column order.
        Dim tln As TreeListNode = tList.AppendNode(New Object() {vRow.Код, _
                                                                 GetValueIsDBNull(vRow![КодРодителя]), _
                                                                 vRow.КодБлока, _
                                                                 vRow.ТипОбъекта, _
                                                                 vRow.УровеньВложения, _
                                                                 vRow.СчитатьВПлане, _
                                                                 GetStrValueIsDBNull(vRow![ДисциплинаКод]), _
                                                                 vRow.Дисциплина}, vParentNode, CheckState.Unchecked)
        If Not Me.lstD Is Nothing Then
            If Me.lstD.Contains(vRow.Код) Then
                tln.Checked = True
            End If
        End If
        ' These cells are set only for nonzero values, so a zero leaves the cell blank.
        If GetValueIsDBNull(vRow!ЗЕТфакт) <> 0 Then
            tln.Item("ЗЕТфакт") = vRow.ЗЕТфакт
        End If
        If GetValueIsDBNull(vRow!ЧасовПоПлану) <> 0 Then
            tln.Item("ЧасовПоПлану") = vRow.ЧасовПоПлану
        End If
        If GetValueIsDBNull(vRow![КодКафедры]) <> 0 Then
            tln.Item("КодКафедры") = vRow.КодКафедры
        End If

        Dim vSelectStr As String = ""
        ' For each control type, the code builds a string with one semester symbol per occurrence.
        ' It uses hours rows of this object with a positive semester that are not reattested,
        ' sorted by course and then semester.
        For Each cCtrlType As CControlType In Me.RUP.Plan.ControlsColl
            vSelectStr = ""
            For Each rr As ПланыНовыеЧасыRow In RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & vRow.Код & " and " & _
                                                                                 "КодВидаРаботы=" & cCtrlType.Code & " and " & _
                                                                                 "IsNull(Семестр,0)>0 and " & _
                                                                                 "Переаттестовано=false", _
                                                                                 "Курс ASC, Семестр ASC")
                ' The absolute semester number is (course - 1) * CountI + semester. With CountI =
                ' 2, course 3, semester 1 gives 5. A Количество of 2 appends that semester's
                ' symbol twice.
                Dim rVCurs As Integer = (GetValueIsDBNull(rr!Курс) - 1) * Me.RUP.CountI + GetValueIsDBNull(rr!Семестр)
                For i As Integer = 1 To GetValueIsDBNull(rr!Количество)
                    vSelectStr &= GetStrImestrNum(rVCurs)
                Next
            Next
            tln.Item(cCtrlType.ExtShortName) = vSelectStr
            ' A control column is shown as soon as any node has a value for it. Nothing here hides
            ' it again.
            If vSelectStr <> "" And Not tList.Columns(cCtrlType.ExtShortName).Visible Then tList.Columns(cCtrlType.ExtShortName).Visible = True
        Next

        ' Children are the rows whose parent is this row, at a level deeper than 1, with a
        ' non-empty name. They are filtered by the same hidden types and added recursively to any
        ' depth.
        Dim drs() As DataRow = RUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & vRow!Код & " AND УровеньВложения>1 AND Дисциплина <> '' " & hideType)
        For Each dr As DataRow In drs
            AddNewNode(tln, dr, hideType)
        Next
    End Sub

    ''' <summary>
    ''' Checks only the direct children whose block has ТипБлока 3. Other children keep their
    ''' current state.
    ''' </summary>
    Private Sub ChackedVPart(ByVal ParentNode As TreeListNode)
        For Each cNode As TreeListNode In ParentNode.Nodes()
            Dim row As ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(cNode.Item("КодБлока")))
            If (Not row Is Nothing) AndAlso row.ТипБлока = 3 Then cNode.Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Only direct children are changed, not deeper descendants.
    ''' </summary>
    Private Sub ChangeChecked(ByVal ParentNode As TreeListNode, ByVal isChecked As Boolean)
        For Each cNode As TreeListNode In ParentNode.Nodes()
            cNode.Checked = isChecked
        Next
    End Sub

    ''' <summary>
    ''' Pushes the new check state to the node's direct children before calling the callback.
    ''' </summary>
    Private Sub tList_AfterCheckNode(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.NodeEventArgs) Handles tList.AfterCheckNode
        Me.ChangeChecked(e.Node, e.Node.Checked)
        If e.Node.Checked AndAlso Not Me.AfterCheckDisc Is Nothing Then Me.AfterCheckDisc(Me.RUP.PlanDS.ПланыСтроки.FindByКод(e.Node.Item("Код")))
    End Sub

    ''' <summary>
    ''' Modules and disciplines are drawn bold on their own colours. Other rows get OldLace, or
    ''' white when their row's kind is Предметы. The code column always uses the small font.
    ''' </summary>
    Private Sub tList_NodeCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs) Handles tList.NodeCellStyle
        Select Case e.Node.Item("ТипОбъекта")
            Case TypeObject.Module
                e.Appearance.BackColor = modcolor
                e.Appearance.Font = fntBold
            Case TypeObject.Discipline
                e.Appearance.BackColor = blockcolor
                e.Appearance.Font = fntBold
            Case Else
                e.Appearance.BackColor = Color.OldLace
                ' The row is looked up by code for every cell painted.
                If RUP.PlanDS.ПланыСтроки.FindByКод(e.Node.Item("Код")).ВидОбъекта = TypeObjectKind.Предметы Then
                    e.Appearance.BackColor = Color.White
                End If
                e.Appearance.Font = fntRegular
        End Select
        If e.Column.FieldName = "ДисциплинаКод" Then
            e.Appearance.Font = fntCode
        End If
    End Sub

    Private Sub ucListDisc_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        fntBold.Dispose()
        fntRegular.Dispose()
        fntCode.Dispose()
    End Sub

    ''' <summary>
    ''' Rebuilds lDisc on each call. The depth-first walk adds a parent before its children, in tree
    ''' order.
    ''' </summary>
    Public Function GetSelectedDisc() As List(Of ПланыСтрокиRow)
        lDisc = New List(Of ПланыСтрокиRow)
        Call ViewChildNodes(Nothing)
        Return lDisc
    End Function

    Private Sub ViewChildNodes(ByVal pn As TreeListNode)
        Dim tns As TreeListNodes = Nothing
        If pn Is Nothing Then
            tns = tList.Nodes
        Else
            tns = pn.Nodes
        End If

        For Each tn As TreeListNode In tns
            ' Hidden nodes are skipped even when checked, but their children are still visited.
            If tn.Visible AndAlso tn.Checked Then
                Dim rw As ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(tn.Item("Код"))
                If Not rw Is Nothing Then lDisc.Add(rw)
            End If
            Call ViewChildNodes(tn)
        Next
    End Sub

    ''' <summary>
    ''' Checks top-level nodes and their direct children. Deeper levels are only reached through the
    ''' tree's own check handling, if it runs.
    ''' </summary>
    Private Sub tsbSlctAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSlctAll.Click
        For Each cNode As TreeListNode In Me.tList.Nodes
            cNode.Checked = True
            Me.ChangeChecked(cNode, True)
        Next
    End Sub

    ''' <summary>
    ''' Checks top-level nodes whose block has type 3, plus their type-3 children. This applies only
    ''' when the top node's block row is found. Nothing is unchecked.
    ''' </summary>
    Private Sub tsbSlctVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSlctVar.Click
        For Each cNode As TreeListNode In Me.tList.Nodes
            Dim row As ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(cNode.Item("КодБлока")))
            If Not row Is Nothing Then
                If (row.ТипБлока = 3) Then
                    cNode.Checked = True
                End If
                ChackedVPart(cNode)
            End If
            
        Next

    End Sub

    Private Sub tsbRemAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRemAll.Click
        For Each cNode As TreeListNode In Me.tList.Nodes
            cNode.Checked = False
            Me.ChangeChecked(cNode, False)
        Next
    End Sub

    ''' <summary>
    ''' Children take the parent's new state rather than being inverted one by one. For example, a
    ''' checked parent with an unchecked child leaves both unchecked.
    ''' </summary>
    Private Sub tsbInverSlct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbInverSlct.Click
        For Each cNode As TreeListNode In Me.tList.Nodes
            cNode.Checked = Not cNode.Checked
            Me.ChangeChecked(cNode, cNode.Checked)
        Next
    End Sub

    ''' <summary>
    ''' Over a column header that has a Tag, the tooltip shows the name of the control type whose
    ''' code is stored in that Tag.
    ''' </summary>
    Private Sub ToolTipController1_GetActiveObjectInfo(ByVal sender As Object, ByVal e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController1.GetActiveObjectInfo
        If e.SelectedControl.Equals(tList) Then
            Dim hi As TreeListHitInfo = tList.CalcHitInfo(e.ControlMousePosition)

            If hi.HitInfoType = HitInfoType.Column AndAlso Not hi.Column.Tag Is Nothing Then
                e.Info = New DevExpress.Utils.ToolTipControlInfo(CObj(hi.Column), RUP.Plan(CInt(hi.Column.Tag)).Name)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts checked, visible nodes in the subtree, or in the whole tree when tn is Nothing. It
    ''' also descends into hidden nodes. The count is returned boxed as Object.
    ''' </summary>
    Private ReadOnly Property CountChecked(ByVal tn As TreeListNode) As Object
        Get
            Dim cc As Integer = 0
            If tn Is Nothing Then
                For Each n As TreeListNode In tList.Nodes
                    If n.Checked AndAlso n.Visible Then cc += 1
                    cc += Me.CountChecked(n)
                Next
            Else
                For Each n As TreeListNode In tn.Nodes
                    If n.Checked AndAlso n.Visible Then cc += 1
                    cc += Me.CountChecked(n)
                Next
            End If
            Return cc
        End Get
    End Property

    ''' <summary>
    ''' A Nothing argument is ignored, so the current visibility is left as it is.
    ''' </summary>
    Public Sub SetFilter(ByVal Ctrl As SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow)
        If Ctrl Is Nothing Then Exit Sub

        tList.BeginInit()
        Call FilterNodes(Ctrl)
        tList.EndInit()
    End Sub

    ''' <summary>
    ''' Works bottom-up: children are evaluated first, so a parent's visibility can depend on them.
    ''' </summary>
    Private Sub FilterNodes(ByVal Ctrl As SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow, Optional ByVal tn As TreeListNode = Nothing)
        If Not tn Is Nothing Then
            If tn.HasChildren Then tn.Visible = True
        End If
        For Each n As TreeListNode In If(tn Is Nothing, tList.Nodes, tn.Nodes)
            Call FilterNodes(Ctrl, n)
        Next

        If Not tn Is Nothing Then
            If tn.HasChildren Then
                tn.Visible = HasVisible(tn)
            Else
                ' A leaf stays visible only if it has a non-reattested hours row of the chosen
                ' work kind with hours type 1.
                tn.Visible = If(Ctrl Is Nothing, True, RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта = " & tn.Item("Код").ToString & " AND КодВидаРаботы = " & Ctrl.Код & " AND ISNULL(Переаттестовано, 0) = 0 AND КодТипаЧасов = " & 1).Length > 0)
            End If
            ' Hidden nodes are unchecked so they cannot stay selected while out of view.
            If tn.Visible = False Then tn.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True on the first visible direct child. With none, the function ends and returns the
    ''' default False.
    ''' </summary>
    Private Function HasVisible(ByVal tn As TreeListNode) As Boolean
        For Each n As TreeListNode In tn.Nodes
            If n.Visible Then Return True
        Next
    End Function
End Class
