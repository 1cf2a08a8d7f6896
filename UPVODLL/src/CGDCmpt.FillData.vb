' Fills the competency views of the plan editor from the plan dataset, either as a master-detail
' grid (`GridList` with detail `GridObject`) or as tree lists (`TlCmpt`, `TlPSCmpt`), depending on
' `RUP.TypeWorkIndicator`. The grid path builds a `DataView` row filter from the active program's
' discipline rows and selected activity types, then `ApplyDiscFilter` restricts the detail rows to
' visible discipline lines. Both tree paths go through `CreateNodesCmpt`, which first places
' competencies with no activity type and then adds one group node per activity type. It increments
' the shared `KeyNode` counter for each group node.
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Data
Imports SOLBEFEN.Global
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraEditors.Repository

Partial Public Class CGDCmpt

#Region "Свойства"

#End Region 'Свойства

#Region "Источники данных"

#End Region 'Источники данных

#Region "Заполнение данными"
    ''' <summary>
    ''' In grid mode the focus handler is detached while the data source is rebuilt, so it does not
    ''' fire for intermediate rows, and it is reattached only after `FocusedHandle` has been
    ''' restored.
    ''' </summary>
    Public Sub FillDataForList(ByVal isAllCmptVisible)

        If RUP.TypeWorkIndicator = 0 Then
            RemoveHandler fGridList.FocusedRowChanged, AddressOf fGridList_FocusedRowChanged
            Dim dv As New DataView(myPlanMod.RUP.PlanDS.ПланыКомпетенции, "", "Номер ASC", DataViewRowState.CurrentRows)

            Dim Selection As String = myPlanMod.RUP.DefFilterOOPCode("КодООП", 0)
            GridList.GridControl.DataSource = Nothing
            Dim strs As String = ""

            ' Collects the codes of live discipline rows of the active program, e.g. rows 5 and 7
            ' give " AND КодСтроки IN (5, 7)" for the link lookup below.
            For Each rr As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In myPlanMod.RUP.PlanDS.ПланыСтроки.Select("IsNull([КодООП],0)=" & GetValueIsDBNull(myPlanMod.RUP.MyPlanRow("КодАктивногоООП")) & " and Дисциплина<>''")
                If rr.RowState = DataRowState.Deleted Or rr.RowState = DataRowState.Detached Then Continue For
                strs &= If(strs <> "", ", ", "") & rr.Код
            Next

            If strs <> "" Then strs = " AND КодСтроки IN (" & strs & ")"

            ' When not all competencies are shown, keeps those with no activity type or with an
            ' activity type marked `IsSelect` for the active program.
            If Not isAllCmptVisible Then
                Selection &= " and (IsNull([КодВидаДеятельности],0)=0"

                For Each r As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow In myPlanMod.RUP.PlanDS.ПланыВидыДеятельности.Select("IsNull([КодООП],0)=" & GetValueIsDBNull(myPlanMod.RUP.MyPlanRow("КодАктивногоООП")) & " and IsSelect=true")
                    Selection &= " or IsNull([КодВидаДеятельности],0)=" & r.КодВидаДеятельности
                Next
                Selection &= ")"
            End If

            Dim isVidSel As String = ""

            ' Top-level competencies excluded by `Selection` are added back by code if any
            ' discipline row of the active program links to them. An empty `strs` skips this,
            ' because the lookup would then not be limited to those rows.
            If strs <> "" Then
                For Each r As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow In myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select("NOT (" & Selection & ") and КодРодителя is null")
                    If r.RowState = DataRowState.Deleted Or r.RowState = DataRowState.Detached Then Continue For

                    Dim DiscRow() As DataRow = myPlanMod.RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции = " & r.Код & strs)
                    If DiscRow.Length > 0 Then
                        isVidSel &= If(isVidSel <> "", ", ", "") & r.Код
                    End If
                Next

                If isVidSel <> "" Then isVidSel = " OR Код IN (" & isVidSel & ")"
            End If

            ' Only root competencies (no `КодРодителя`) are listed; their disciplines appear
            ' through the detail level registered on the next line.
            dv.RowFilter = "(" & Selection & isVidSel & ") and КодРодителя is null"
            Me.GridList.GridControl.DataSource = dv

            GridList.GridControl.LevelTree.Nodes.Add("FK_ПланыКомпетенцииДисциплины_ПланыНовыеКомпетенции", Me.GridObject)

            ApplyDiscFilter()
            Me.GridList.ExpandAllGroups()

            Me.ShowCmptDiscList(-1)
            Me.GridList.FocusedRowHandle = Me.FocusedHandle
            AddHandler fGridList.FocusedRowChanged, AddressOf fGridList_FocusedRowChanged
        Else
            FillDataForTreeList(isAllCmptVisible, True)
        End If
    End Sub
    Public Sub FillDataForPSCmpt(ByVal isAllCmptVisible)
        If myPlanMod.RUP.PlanDS.ПланыПрофСтандарты.Rows.Count = 0 Then Exit Sub

        TlPSCmpt.BeginInit()
        TlPSCmpt.ClearNodes()
        CreateNodesCmpt(TlPSCmpt, CBool(isAllCmptVisible), 1)
        TlPSCmpt.EndInit()
        TlPSCmpt.ExpandAll()
    End Sub

    ''' <summary>
    ''' Builds an OR filter on `КодСтроки` for the detail view. A block row is shown only when it is
    ''' collapsed and `CollapseBlkInOtherTab` is set. A child of a collapsed block is hidden exactly
    ''' when that setting is set. Every other row is shown.
    ''' </summary>
    Public Sub ApplyDiscFilter()
        Dim strs As String = ""

        For Each cr As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In myPlanMod.RUP.PlanDS.ПланыСтроки.Select(myPlanMod.RUP.DefFilterOOPCode("КодООП", 0) & " and Дисциплина<>''")
            If cr.RowState <> DataRowState.Deleted AndAlso _
            cr.RowState <> DataRowState.Detached Then
                Dim hide As Boolean
                Dim crR As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = myPlanMod.RUP.PlanDS.ПланыСтроки.FindByКод(GetValueIsDBNull(cr("КодРодителя")))

                If cr("ТипОбъекта") = TypeObject.Блок AndAlso Not (CBool(GetValueIsDBNull(cr("Свернуть"))) AndAlso CBool(GetValueIsDBNull(myPlanMod.RUP.PlanParamRow("CollapseBlkInOtherTab")))) Then
                    hide = True
                Else
                    If Not (crR Is Nothing) AndAlso crR("ТипОбъекта") = TypeObject.Блок AndAlso CBool(GetValueIsDBNull(crR("Свернуть"))) Then
                        hide = CBool(GetValueIsDBNull(myPlanMod.RUP.PlanParamRow("CollapseBlkInOtherTab")))
                    Else
                        hide = False
                    End If
                End If

                If Not hide Then strs &= If(strs <> "", " OR ", "") & "КодСтроки = " & cr.Код
            End If
        Next
        ' A contradictory condition, so an empty set of rows shows no detail rows rather than all
        ' of them.
        If strs = "" Then strs = "КодСтроки Is Null AND КодСтроки Is Not Null"

        Dim col As GridColumn = GridObject.Columns("КодПрофиля")
        Dim col2 As GridColumn = GridObject.Columns("КодСтроки")
        Dim ci As DevExpress.XtraGrid.Columns.ColumnFilterInfo
        ci = Nothing
        If Not col2 Is Nothing Then
            ci = New DevExpress.XtraGrid.Columns.ColumnFilterInfo(strs)
            col2.FilterInfo = ci
        End If
        If Not col Is Nothing Then
            ci = New DevExpress.XtraGrid.Columns.ColumnFilterInfo(myPlanMod.RUP.DefFilterOOPCode("КодПрофиля", 0))
            col.FilterInfo = ci
        End If
    End Sub

    ''' <summary>
    ''' Orders groups by the smallest `Номер` inside each group when `Номер` is not itself a
    ''' grouping column; the sort is bound to the first sort column, which is assumed to be the
    ''' grouped one.
    ''' </summary>
    Public Sub SetGroupSettings()
        ResetNumCmpt(False)
        Dim gsi As GridSummaryItem = Me.GridList.GroupSummary.Add(SummaryItemType.Min, _
                     "Номер", GridList.Columns("Номер"), String.Empty)
        If (Me.GridList.Columns("Номер").GroupIndex < 0) And (Me.GridList.GroupCount > 0) Then
            Me.GridList.GroupSummarySortInfo.Add(gsi, ColumnSortOrder.Ascending, Me.GridList.SortInfo(0).Column)
        End If
        Me.GridList.OptionsBehavior.AllowFixedGroups = DefaultBoolean.True
        GridList.RefreshData()
    End Sub

    Public Sub FillDataForTreeList(ByVal isAllCmptVisible As Boolean, Optional ByVal isExpendNode As Boolean = True)

        TlCmpt.BeginInit()
        TlCmpt.ClearNodes()
        Me.CreateNodesCmpt(TlCmpt, isAllCmptVisible, 0)
        TlCmpt.EndInit()

        TlCmpt.ExpandAll()
    End Sub

    ''' <summary>
    ''' `vTypeChild` 0 fills the competency tree and 1 fills the professional-standard tree. The
    ''' first child call, with a `Nothing` parent and type 0, places competencies that have no
    ''' activity type at root level.
    ''' </summary>
    Private Sub CreateNodesCmpt(ByVal tl As TreeList, ByVal isAllCmptVisible As Boolean, ByVal vTypeChild As Integer)
        Dim rootN, tnOK As TreeListNode
        tl.BeginUnboundLoad()
        rootN = Nothing : tnOK = Nothing
        Dim ddrr As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow() = CType(myPlanMod.RUP.PlanDS.ПланыВидыДеятельности.Select("КодВидаДеятельности is not null AND IsNull([КодООП],0)=" & GetValueIsDBNull(myPlanMod.RUP.MyPlanRow("КодАктивногоООП")) & If(isAllCmptVisible, "", " AND IsSelect=true"), "КодВидаДеятельности ASC"), SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow())
        Dim iMaxNumOK As Integer
        Select Case vTypeChild
            Case 0
                CreateChildNodesCmpt(tl, tnOK, 0, isAllCmptVisible)
            Case 1
                CreateChildNodesPSCmpt(tl, tnOK, 0, isAllCmptVisible)
        End Select

        ' Group nodes are numbered after the highest number among unassigned root competencies,
        ' e.g. with a maximum of 4 the first activity group gets 5 and the next gets 6.
        iMaxNumOK = GetValueIsDBNull(myPlanMod.RUP.PlanDS.ПланыКомпетенции.Compute("Max(Номер)", "КодРодителя is null and IsNull(КодВидаДеятельности,0)=0"))

        ' Activity types are visited in order of the highest `Номер` among their root
        ' competencies, so groups follow the competency numbering rather than the type code.
        For Each VD As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow In ddrr.OrderBy(Function(it) GetValueIsDBNull(myPlanMod.RUP.PlanDS.ПланыКомпетенции.Compute("Max(Номер)", "КодРодителя is null and IsNull(КодВидаДеятельности,0)=" & it.КодВидаДеятельности)))
            If myPlanMod.RUP.PlanDS.ПланыКомпетенции.Select("КодРодителя is null and IsNull(КодВидаДеятельности,0)=" & VD("КодВидаДеятельности")).Length = 0 Then Continue For

            KeyNode += 1
            iMaxNumOK += 1

            Select Case vTypeChild
                Case 0
                    tnOK = FillCmptNode(tl, tl.AppendNode("", rootN), KeyNode, VD, iMaxNumOK)
                    CreateChildNodesCmpt(tl, tnOK, CInt(VD("КодВидаДеятельности")), isAllCmptVisible)
                Case 1
                    ' The value array must match the column order of `TlPSCmpt`; the `"{VD}"` tag
                    ' marks the node as an activity-type group rather than a competency.
                    tnOK = tl.AppendNode(New Object() {KeyNode, 0, VD("КодВидаДеятельности"), VD("КодООП"), VD("КодВидаДеятельности"), If(RUP.OST = 3.75, "Тип задач проф. деятельности: ", "Вид деятельности: "), VD.ВидыДеятельностиRow.Наименование, "", "", False, iMaxNumOK}, rootN)
                    tnOK.Tag = "{VD}"
                    CreateChildNodesPSCmpt(tl, tnOK, CInt(VD("КодВидаДеятельности")), isAllCmptVisible)
            End Select
            ' A group node whose child builder added nothing is removed, so no empty activity
            ' groups remain in the tree.
            If tnOK.Nodes.Count = 0 Then tl.DeleteNode(tnOK)
        Next
        tl.EndUnboundLoad()
    End Sub
#End Region 'Заполнение данными

End Class
