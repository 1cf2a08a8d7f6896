' Moves selected plan rows one level deeper under a chosen parent module, carrying their
' descendants with them, then renumbers and refreshes the grid. The other members attach and
' detach grid event handlers, batch grid updates and re-expand detail views. RemoveHandler_Grid
' stores a fresh GUID for each view name in Item and returns it, and AddHandler_Grid reattaches
' only when it is handed that same token, so a nested detach/attach pair cannot reattach handlers
' early. AllGridBeginUpdates and AllGridEndUpdates use Upd_GUID in the same way, so only the
' outermost caller's end call closes the batch.
Imports SOLBEFEN.Global
Imports DevExpress.XtraGrid
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns

Partial Public Class CGDPlanModule

  ''' <summary>
  ''' Needs fSelectedRows to be filled first. Reads the parent from the level vLevelNum table, and
  ''' lv collects every IDPart whose block numbering is recalculated after the move, starting with
  ''' the parent's.
  ''' </summary>
  Public Sub CreateNewModule(ByVal vIDParent As Long, ByVal vLevelNum As Integer)
    Dim row As DataRow
    Dim row_plan As DataRow
    Dim row_new As DataRow
    Dim lv As List(Of Integer) = New List(Of Integer)
    row_plan = fModPlan.tablePlanModule(vLevelNum).Rows.Find(vIDParent)


    ' Leaves everything unchanged when the view one index lower is tagged with fRUP.CountLevel, so
    ' nothing is pushed below the deepest level.
    If FMainGrid.GridControl.Views(vLevelNum - 1).Tag = fRUP.CountLevel Then Exit Sub
    lv.Add(row_plan("IDPart"))

    fModPlan.tablePlanModule(vLevelNum + 1).Select("IDParent=" & vIDParent & " and IsNotEmpty=false")

    fModPlan.DeleteEmptyDiscPr(fModPlan.tablePlanModule(vLevelNum + 1), vIDParent, vLevelNum + 1)

    ' Constraint checks are suspended while rows are imported and deleted across the level tables,
    ' and the saved setting is restored after the loop.
    Dim bEnforceConstraints As Boolean = fRUP.myPlanDS.EnforceConstraints
    fRUP.myPlanDS.EnforceConstraints = False
    For Each row In fSelectedRows
      ' A selected row may already be deleted because it was moved earlier in this loop as a
      ' descendant of another selected row.
      If row.RowState <> DataRowState.Detached And row.RowState <> DataRowState.Deleted Then
        ' The parent is skipped if it is selected, so it cannot become its own child.
        If Not row("ID") = vIDParent Then

          ' The relation name carries the row's level. For example, a level 2 row uses
          ' "Children_2", and each child is moved depth-first before its own row is deleted.
          If (row.GetChildRows("Children_" & row.Item("LevelNum")).Length > 0) Then
            For Each child_row As DataRow In row.GetChildRows("Children_" & row.Item("LevelNum"))
              InportChildRows(child_row)
              child_row("LevelNum") += 1
              fModPlan.tablePlanModule(child_row("LevelNum")).ImportRow(child_row)
              Dim new_row As DataRow = fModPlan.tablePlanModule(child_row("LevelNum")).Rows.Find(child_row("ID"))
              fModPlan.UpdateRowTable_ПланыОбъекты(new_row)
              child_row.Delete()

            Next

          End If
          ' For example, with vLevelNum = 1 the row becomes a level 2 child of vIDParent.
          row("LevelNum") = vLevelNum + 1
          row("IDParent") = vIDParent
          If Not lv.Contains(row("IDPart")) Then lv.Add(row("IDPart"))

          Try
            ' If the parent's part is not a disciplines block, the moved row takes the parent's
            ' block and part. Any exception, such as the part not being found, is swallowed, and
            ' the row then keeps its own values.
            If fModPlan.RUP.PlanDS.ПланыЦиклы.Rows.Find(row_plan("IDPart"))("ТипБлока") <> TypeBlock.Дисциплины Then

              row("IDBlock") = row_plan("IDBlock")
              row("IDPart") = row_plan("IDPart")

            End If
          Catch ex As Exception

          End Try

          ' The values are copied into a detached row so the ID can still be read after
          ' row.Delete, because a deleted row's current values cannot be accessed.
          row_new = fModPlan.tablePlanModule(vLevelNum + 1).NewRow
          row_new.ItemArray = row.ItemArray
          fModPlan.tablePlanModule(vLevelNum + 1).ImportRow(row)
          row.Delete()
          row = fModPlan.tablePlanModule(vLevelNum + 1).Rows.Find(row_new("ID"))
          fModPlan.UpdateRowTable_ПланыОбъекты(row)

        End If
      End If
    Next
    fRUP.myPlanDS.EnforceConstraints = bEnforceConstraints
    ' After Nothing is assigned, the Array.Resize calls below leave fSelectedRows as an empty
    ' array rather than Nothing.
    fSelectedRows = Nothing

    fModPlan.AddNewEmptyRow(vIDParent, vLevelNum + 1, 2, 1, False, 0, 0)

    FMainGrid.RefreshData()

    ' Renumbers the parent's part and every part the moved rows came from.
    For Each item As Integer In lv
      fModPlan.UpdateNumberBlockObject(item, True, False, False, Nothing)
    Next

    fModPlan.UpdatePNumberObject()


    fModPlan.FillRowInfo(vIDParent, vLevelNum, False)
    fModPlan.SetIndexOfModAndDisc(1, False, False)

    Array.Resize(Me.fSelectedRows, 0)
    Array.Resize(Me.fSelectedRowHandle, 0)
    FocusAndExpend(vIDParent, vLevelNum)
  End Sub

  ''' <summary>
  ''' Recursive helper with the same per-child steps as the loop in CreateNewModule. Each
  ''' descendant's LevelNum is raised by one before ImportRow, so a level 3 child lands in
  ''' tablePlanModule(4).
  ''' </summary>
  Private Sub InportChildRows(ByVal row As DataRow)
    If (row.GetChildRows("Children_" & row.Item("LevelNum")).Length > 0) Then
      For Each child_row As DataRow In row.GetChildRows("Children_" & row.Item("LevelNum"))
        InportChildRows(child_row)
        child_row("LevelNum") += 1
        fModPlan.tablePlanModule(child_row("LevelNum")).ImportRow(child_row)
        Dim new_row As DataRow = fModPlan.tablePlanModule(child_row("LevelNum")).Rows.Find(child_row("ID"))
        fModPlan.UpdateRowTable_ПланыОбъекты(new_row)
        child_row.Delete()
      Next
    End If
  End Sub


#Region "Подключение-отключение обработчиков"

  ''' <summary>
  ''' Reattaches handlers only when sGUID matches the token stored by RemoveHandler_Grid, then
  ''' clears the token to mark the view as attached. Each handler is removed before it is added, so
  ''' a handler is never attached twice. Summary, draw and selection handlers apply only to the main
  ''' view, and isCalculate leaves the view's own summary handler alone.
  ''' </summary>
  Public Sub AddHandler_Grid(ByRef vGrid As DevExpress.XtraGrid.Views.Grid.GridView, ByVal sGUID As String, Optional ByVal isCalculate As Boolean = False)

    If Me.Item(vGrid.Name) = sGUID Then

      RemoveHandler FMainGrid.FocusedColumnChanged, AddressOf FMainGrid_FocusedColumnChanged
      AddHandler FMainGrid.FocusedColumnChanged, AddressOf FMainGrid_FocusedColumnChanged

      RemoveHandler FMainGridHeader.FocusedColumnChanged, AddressOf FMainGridHeader_FocusedColumnChanged
      AddHandler FMainGridHeader.FocusedColumnChanged, AddressOf FMainGridHeader_FocusedColumnChanged



      If vGrid.Equals(vGrid.GridControl.MainView) Then

        If Not isCalculate Then
          RemoveHandler vGrid.CustomSummaryCalculate, AddressOf CustomSummaryCalculate
          AddHandler vGrid.CustomSummaryCalculate, AddressOf CustomSummaryCalculate
        End If

        If Not VisHideItogi Then
          RemoveHandler FMainGridFooter.CustomSummaryCalculate, AddressOf CustomSummaryCalculate
          AddHandler FMainGridFooter.CustomSummaryCalculate, AddressOf CustomSummaryCalculate
        End If
        RemoveHandler vGrid.CustomDrawGroupRow, AddressOf CustomDrawGroupRow
        AddHandler vGrid.CustomDrawGroupRow, AddressOf CustomDrawGroupRow

        RemoveHandler vGrid.SelectionChanged, AddressOf FMainGrid_SelectionChanged
        AddHandler vGrid.SelectionChanged, AddressOf FMainGrid_SelectionChanged

      End If

      Me.Item(vGrid.Name) = ""


    End If


  End Sub

  ''' <summary>
  ''' A view missing from the dictionary gets an empty token. That reattaches nothing if the view is
  ''' still detached, because the empty token does not match the stored GUID.
  ''' </summary>
  Public Sub AddAllHandler_Grid(ByVal sGUIDL As SortedDictionary(Of String, String))

    For Each vGrid As DevExpress.XtraGrid.Views.Grid.GridView In Me.GridColl
      AddHandler_Grid(vGrid, If(sGUIDL.ContainsKey(vGrid.Name), sGUIDL.Item(vGrid.Name), ""), False)
    Next

  End Sub

  ''' <summary>
  ''' Detaches only a view that is currently attached (an empty token). An already-detached view
  ''' returns "", so the matching AddHandler_Grid call does nothing.
  ''' </summary>
  Public Function RemoveHandler_Grid(ByRef vGrid As DevExpress.XtraGrid.Views.Grid.GridView, Optional ByVal isCalculate As Boolean = False) As String

    If Me.Item(vGrid.Name) = "" Then

      RemoveHandler FMainGrid.FocusedColumnChanged, AddressOf FMainGrid_FocusedColumnChanged
      RemoveHandler FMainGridHeader.FocusedColumnChanged, AddressOf FMainGridHeader_FocusedColumnChanged

      If vGrid.Equals(vGrid.GridControl.MainView) Then

        If Not isCalculate Then
          RemoveHandler FMainGrid.CustomSummaryCalculate, AddressOf CustomSummaryCalculate
        End If

        If Not VisHideItogi Then
          RemoveHandler FMainGridFooter.CustomSummaryCalculate, AddressOf CustomSummaryCalculate
        End If
        RemoveHandler vGrid.CustomDrawGroupRow, AddressOf CustomDrawGroupRow

        RemoveHandler vGrid.SelectionChanged, AddressOf FMainGrid_SelectionChanged

      End If


      Me.Item(vGrid.Name) = System.Guid.NewGuid.ToString

      Return Me.Item(vGrid.Name)
    Else
      Return ""
    End If

  End Function

  ''' <summary>
  ''' The dictionary is keyed by view name, and SortedDictionary.Add throws on a duplicate name.
  ''' </summary>
  Public Function RemoveAllHandler_Grid(Optional ByVal isCalculate As Boolean = False) As SortedDictionary(Of String, String)

    Dim sGUIDL As SortedDictionary(Of String, String) = New SortedDictionary(Of String, String)

    For Each vGrid As DevExpress.XtraGrid.Views.Grid.GridView In Me.GridColl
      sGUIDL.Add(vGrid.Name, RemoveHandler_Grid(vGrid, isCalculate))
    Next

    Return sGUIDL

  End Function

#End Region

#Region "Lock - UnLock - Refresh"

  ''' <summary>
  ''' A nested call returns "", and that empty token cannot close the outer batch. BeginUpdate and
  ''' BeginDataUpdate are undone in reverse order by AllGridEndUpdates.
  ''' </summary>
  Public Function AllGridBeginUpdates() As String
    If Upd_GUID = "" Then

      For Each item As DevExpress.XtraGrid.Views.Grid.GridView In Me.GridColl
        item.BeginUpdate()
        item.BeginDataUpdate()

      Next

      Upd_GUID = System.Guid.NewGuid.ToString
      Return Upd_GUID
    Else
      Return ""
    End If
  End Function

  Public Sub AllGridEndUpdates(ByVal sGUID As String, Optional ByVal with_updchild As Boolean = False)
    If Upd_GUID = sGUID Then

      ' RefreshDetailView runs while the batch is still open. Its own AllGridBeginUpdates call
      ' returns "", so its inner end call is a no-op.
      If with_updchild Then RefreshDetailView()

      For Each item As DevExpress.XtraGrid.Views.Grid.GridView In Me.GridColl
        item.EndDataUpdate()
        item.EndUpdate()
      Next

      Upd_GUID = ""
    End If

  End Sub

  Public Sub AllGridRefresh()
    For Each item As DevExpress.XtraGrid.Views.Grid.GridView In Me.GridColl
      item.RefreshData()
    Next
  End Sub

#End Region

  Public Sub RefreshDetailView()
    Dim uGUID As String = AllGridBeginUpdates()
    RecursiveExpand(MainGrid)
    AllGridEndUpdates(uGUID)
  End Sub

  ''' <summary>
  ''' A row qualifies when IsCollapse is null or false and its type is Раздел or Дисциплина. At the
  ''' top level, a row is re-expanded only when its visible detail view exists but has no rows. Once
  ''' a row is re-expanded, every qualifying descendant is re-expanded too. Collapsing and then
  ''' expanding forces the detail view to be rebuilt.
  ''' </summary>
  Private Sub RecursiveExpand(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView, Optional ByVal is_child As Boolean = False)
    If grid Is Nothing Then grid = Me.MainGrid
    Dim drv As DataRow = Nothing
    Dim child_grid As DevExpress.XtraGrid.Views.Grid.GridView = Nothing
    Dim flg_exp As Boolean = False
    For i As Integer = 0 To grid.DataRowCount - 1
      drv = grid.GetDataRow(i)
      If (If(drv Is Nothing, False, If(drv.IsNull("IsCollapse"), True, Not CBool(drv("IsCollapse")))) AndAlso (drv.Item("TypeObject") = TypeObject.Раздел OrElse drv.Item("TypeObject") = TypeObject.Дисциплина)) Then
        flg_exp = False
        If is_child Then
          flg_exp = True
        Else
          child_grid = TryCast(grid.GetVisibleDetailView(i), DevExpress.XtraGrid.Views.Grid.GridView)
          If Not child_grid Is Nothing AndAlso child_grid.RowCount = 0 Then
            flg_exp = True
          End If
        End If

        If flg_exp Then
          grid.SetMasterRowExpanded(i, False)
          grid.SetMasterRowExpanded(i, True)
          child_grid = TryCast(grid.GetVisibleDetailView(i), DevExpress.XtraGrid.Views.Grid.GridView)
        End If
        If Not child_grid Is Nothing Then
          RecursiveExpand(child_grid, is_child Or flg_exp)
        End If

      End If

    Next
  End Sub

  ''' <summary>
  ''' The summary handler is attached only for this one recalculation, then detached again.
  ''' </summary>
  Public Sub UpdateTotalAndGroupSummaryItog()
    AddHandler MainGrid.CustomSummaryCalculate, AddressOf CustomSummaryCalculate
    AddHandler FMainGridFooter.CustomSummaryCalculate, AddressOf CustomSummaryCalculate
    MainGrid.UpdateGroupSummary()
    MainGridFooter.UpdateTotalSummary()
    RemoveHandler MainGrid.CustomSummaryCalculate, AddressOf CustomSummaryCalculate
    RemoveHandler FMainGridFooter.CustomSummaryCalculate, AddressOf CustomSummaryCalculate
  End Sub

  ''' <summary>
  ''' Takes no token, so each Lock needs a matching UnLock from the caller.
  ''' </summary>
  Public Sub Lock()
    For Each item As DevExpress.XtraGrid.Views.Grid.GridView In Me.GridColl
      item.BeginDataUpdate()

    Next
  End Sub

  Public Sub UnLock()
    For Each item As DevExpress.XtraGrid.Views.Grid.GridView In Me.GridColl
      item.EndDataUpdate()

    Next
  End Sub


  ''' <summary>
  ''' Runs once for each course from 1 to CountC, and makes no calls when CountC is below 1.
  ''' </summary>
  Public Sub VisibleCourse()

    For i As Integer = 1 To fModPlan.CountC
      VisibleCourseInGrid(i)
    Next
  End Sub

End Class
